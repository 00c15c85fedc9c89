' Lets the user pick a SQL Server, either local or over the network, and then open an existing
' database or attach an .mdf file as a new one. The server name and port fields are filled in
' first, and the database list is loaded from the server's master database. On OK, the form builds
' the shared ConnectionString, sets CurrentDatabase and CurrentServer, and opens the shared SQL
' object. OpenType then decides what happens next: a version and license check followed by the
' login form, or an update run.
Imports ZENTAVIO.AlriVio
Imports System.Data.SqlClient
Imports System.IO

Public Class OpenDBForm
    Enum OpenTypes
        OpenDB
        UpgradeDB
    End Enum
    ''' <summary>
    ''' Defaults to OpenDB, so callers set OpenType before showing the form only when they want the
    ''' upgrade path at the end of OKButton_Click.
    ''' </summary>
    Private _OpenType As OpenTypes = OpenTypes.OpenDB

    Property OpenType() As OpenTypes
        Get
            Return _OpenType
        End Get
        Set(ByVal value As OpenTypes)
            _OpenType = value
        End Set
    End Property
    ''' <summary>
    ''' Transparancy is read as a percentage, so a setting of 80 gives an Opacity of 0.8.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        Me.OKButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.BrowseButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100.0
    End Sub

    Private Sub ConnectionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            ' Setting the minimum and maximum to the current size stops the user from resizing the
            ' form.
            .MaximumSize = .Size
            .MinimumSize = .Size
            SetbuttonBackColor()
            Call SetFormIcon(Me)
        End With
    End Sub

    ''' <summary>
    ''' Stored defaults are applied last, so a saved server name or port replaces "Localhost" or the
    ''' blank name, whichever radio button is checked.
    ''' </summary>
    Private Sub LocalRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocalRadioButton.CheckedChanged
        If LocalRadioButton.Checked = True Then
            ServerNameVTextbox.Text = "Localhost"
            PortVTextbox.Text = "1433"
        Else
            ServerNameVTextbox.Text = ""
            PortVTextbox.Text = "1433"
        End If
        If MySettings.DefaultServerName.Trim <> "" Then ServerNameVTextbox.Text = MySettings.DefaultServerName
        If MySettings.DefaultPort.Trim <> "" Then PortVTextbox.Text = MySettings.DefaultPort
    End Sub

    Private Sub DatabaseComboBox_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseComboBox.DropDown
        ' The reachability check runs only in network mode. A False ping shows a warning and
        ' stops, but an exception from Ping is swallowed and the listing goes ahead anyway.
        If LocalRadioButton.Checked = False Then
            Try
                If My.Computer.Network.Ping(ServerNameVTextbox.Text) Then

                Else
                    MessageBox.ShowCannotConectWarning()
                    Exit Sub
                End If

            Catch ex As Exception

            End Try
        End If
        PleaseWaitLabel.Visible = True
        Me.Cursor = Cursors.WaitCursor
        ' The list is cleared on every drop-down, so opening it again reloads the names instead of
        ' adding duplicates.
        DatabaseComboBox.Items.Clear()
        Try
            Dim SQL = New Query
            SQL.UseEncryption = True
            SQL.EncryptedUserName = MySettings.UserName
            SQL.EncryptedPassword = MySettings.Password
            If LocalRadioButton.Checked = False Then
                ' In network mode the data source is "server,port", for example "db01,1433". Local
                ' mode uses the server name alone and ignores the port. The list is read through
                ' master because the target database has not been chosen yet.
                SQL.ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim & "," & PortVTextbox.Text.Trim).Replace("@dbname", "master")
            Else
                SQL.ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@dbname", "master")
            End If
            Try
                SQL.Open()
                DatabaseComboBox.Items.AddRange(SQL.GetAllDatabase)

            Catch er As Exception
                MsgBox(er.Message)
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
                SQL.Dispose()
                Exit Sub
            End Try
            SQL.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
        Me.Cursor = Cursors.Default
        PleaseWaitLabel.Visible = False
    End Sub

    Private Sub DatabaseComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseComboBox.SelectedIndexChanged

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub NetworkRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NetworkRadioButton.CheckedChanged
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' Checks run in order: server name, port, then either the .mdf path (create new) or the
        ' database name (open). The first empty field gets the focus, and the method stops there.
        If ServerNameVTextbox.Text.Trim = "" Then
            MessageBox.ShowServerNameWarning()
            ServerNameVTextbox.Focus()
            Exit Sub
        End If
        If PortVTextbox.Text.Trim = "" Then
            MessageBox.ShowPortWarning()
            PortVTextbox.Focus()
            Exit Sub
        End If
        If CreateNewRadioButton.Checked = True Then
            If LocationVTextbox.Text.Trim = "" Then
                MessageBox.ShowLocationFileWarning()
                LocationVTextbox.Focus()
                Exit Sub
            End If
        Else
            If DatabaseComboBox.Text.Trim = "" Then
                MessageBox.ShowDatabaseWarning()
                DatabaseComboBox.Focus()
                Exit Sub
            End If
        End If
        Dim strConnect As String = ""
        If OpenRadioButton.Checked = True Then
            ' A throwaway Query tests the chosen database first. If it cannot open, the shared
            ' ConnectionString is left unchanged.
            Dim TestSQL As New Query
            TestSQL.UseEncryption = True
            TestSQL.EncryptedUserName = MySettings.UserName
            TestSQL.EncryptedPassword = MySettings.Password
            If LocalRadioButton.Checked = False Then
                TestSQL.ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim & "," & PortVTextbox.Text.Trim).Replace("@dbname", DatabaseComboBox.Text.Trim)
            Else
                TestSQL.ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@dbname", DatabaseComboBox.Text.Trim)
            End If
            Try
                TestSQL.Open()
            Catch er As Exception
                MsgBox(er.Message)
                TestSQL.Dispose()
                Exit Sub
            End Try
            TestSQL.Dispose()
            If LocalRadioButton.Checked = False Then
                ' ConnectionString is assigned only after the test connection succeeded.
                ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim & "," & PortVTextbox.Text.Trim).Replace("@dbname", DatabaseComboBox.Text.Trim)
            Else
                ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@dbname", DatabaseComboBox.Text.Trim)
            End If
        Else
            If LocalRadioButton.Checked = False Then
                ' The attach script is sent to master, since the new database does not exist on
                ' the server yet.
                strConnect = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim & "," & PortVTextbox.Text.Trim).Replace("@dbname", "master")
            Else
                strConnect = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@dbname", "master")
            End If
            Dim fi As New FileInfo(LocationVTextbox.Text.Trim)
            ' The database name is the file name with its extension text removed, for example
            ' "Sales.mdf" becomes "Sales".
            Dim str As String = My.Resources.AttachScript.Replace("@dbname", fi.Name.Replace(fi.Extension, ""))
            str = str.Replace("@mdfpath", LocationVTextbox.Text.Trim)
            ' The log file is looked for next to the .mdf, first as "<name>_log.ldf" and then as
            ' "<name>.ldf". For C:\Data\Sales.mdf that is C:\Data\Sales_log.ldf, then
            ' C:\Data\Sales.ldf. If neither exists, the method stops before contacting the server.
            Dim LogFilePath As String = LocationVTextbox.Text.Trim.Replace(fi.Name, fi.Name.Replace(fi.Extension, "") + "_log.ldf")
            If My.Computer.FileSystem.FileExists(LogFilePath) = False Then
                LogFilePath = LocationVTextbox.Text.Trim.Replace(fi.Name, fi.Name.Replace(fi.Extension, "") + ".ldf")
                If My.Computer.FileSystem.FileExists(LogFilePath) = False Then
                    MessageBox.ShowLogFileWarning()
                    Exit Sub
                Else
                    str = str.Replace("@ldfpath", LogFilePath)
                End If
            Else
                str = str.Replace("@ldfpath", LogFilePath)
            End If

            ' Using closes the connection even when the catch leaves through Exit Sub. On failure,
            ' ConnectionString and CurrentDatabase keep their old values.
            Using cn As New SqlConnection(strConnect)
                Dim Cmd As SqlCommand
                Try
                    cn.Open()
                    Cmd = New SqlCommand(str, cn)
                    Cmd.ExecuteNonQuery()

                Catch ex As Exception
                    MsgBox(ex.Message)
                    Exit Sub
                End Try
            End Using
            If LocalRadioButton.Checked = False Then
                ' After a successful attach, the connection string points at the newly attached
                ' database instead of master.
                ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim & "," & PortVTextbox.Text.Trim).Replace("@dbname", fi.Name.Replace(fi.Extension, ""))
            Else
                ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@dbname", fi.Name.Replace(fi.Extension, ""))
            End If
            CurrentDatabase = fi.Name.Replace(fi.Extension, "")
        End If
        If OpenRadioButton.Checked = True Then CurrentDatabase = DatabaseComboBox.Text.Trim
        CurrentServer = ServerNameVTextbox.Text

        ' The shared SQL object is switched to the chosen database only at this point, after one
        ' of the two branches has succeeded.
        SQL.ConnectionString = ConnectionString
        SQL.Open()
        If _OpenType = OpenTypes.OpenDB Then

            ' When the version check fails, the dialog returns Cancel and the login form is not
            ' shown.
            If CheckDatabaseVersion(True) Then
                ' With no License rows the shared connection is closed, but the form still returns
                ' OK and shows the login form.
                Dim lst As List(Of ZENTAVIO.License) = SQL.SelectTable(Of ZENTAVIO.License)(Nothing)
                If lst.Count = 0 Then
                    SQL.Close()
                End If
                Me.DialogResult = Windows.Forms.DialogResult.OK
                LoginForm.Show()
                Me.Close()
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If
        ElseIf _OpenType = OpenTypes.UpgradeDB Then
            ' In upgrade mode CheckUpdate runs between Open and Close on the shared SQL object,
            ' and the dialog returns OK without showing the login form.
            SQL.Open()
            CheckUpdate()
            SQL.Close()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        ' Only .mdf files are offered. The chosen path goes into LocationVTextbox, which the
        ' attach branch of OKButton_Click reads, and the dialog is disposed after use.
        Dim ofd As New OpenFileDialog
        With ofd

            .AddExtension = True
            .AutoUpgradeEnabled = True
            .FilterIndex = 1

            .Filter = "SQL Server Database Files (*.mdf) | *.mdf"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                LocationVTextbox.Text = .FileName
            End If
            .Dispose()
        End With
    End Sub
End Class
