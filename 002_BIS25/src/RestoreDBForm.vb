' Restores a database from a password-protected zip backup onto a SQL Server, either into a new
' database file or over an existing database picked from a list. OKButton_Click validates the
' inputs, builds a master connection string from DefaultConnectionString, and extracts the backup
' beside the archive. It then restores with direct SQL commands or through DesktopQuery.Restore.
' After a restore the extracted file is deleted, ConnectionString is pointed at the restored
' database, and CheckDatabaseVersion decides between closing with OK and showing LoginForm, or
' closing with Cancel. DatabaseComboBox_DropDown fills the list over the same kind of master
' connection.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports DevExpress.Compression
Imports System.IO

Public Class RestoreDBForm

    ''' <summary>
    ''' Applies MainForm.ThemeColor to all four buttons and sets Opacity from the stored percentage,
    ''' so a setting of 85 gives 0.85.
    ''' </summary>
    Sub SetbuttonBackColor()
        OKButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        BrowseBackupButton.BackColor = MainForm.ThemeColor
        Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100

    End Sub

    Private Sub ConnectionForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Pinning both limits to the designed size keeps the user from resizing the form.
        MaximumSize = Size
        MinimumSize = Size

        SetbuttonBackColor()
        SetFormIcon(Me)
    End Sub

    Private Sub LocalRadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles LocalRadioButton.CheckedChanged
        ' The port is reset to 1433 either way, and a non-blank DefaultServerName then overrides
        ' the server name chosen here for both local and network.
        If LocalRadioButton.Checked = True Then
            ServerNameVTextbox.Text = "Localhost"
            PortVTextbox.Text = "1433"
        Else
            ServerNameVTextbox.Text = ""
            PortVTextbox.Text = "1433"
        End If

        If ZENTAVIO.AlriVio.MySettings.DefaultServerName.Trim <> "" Then
            ServerNameVTextbox.Text = ZENTAVIO.AlriVio.MySettings.DefaultServerName
        End If


    End Sub

    Private Sub DatabaseComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)


    End Sub

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub NetworkRadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles NetworkRadioButton.CheckedChanged

    End Sub
    ''' <summary>
    ''' Does nothing when the file is absent, so both the success and error paths of OKButton_Click
    ''' can call it without checking first.
    ''' </summary>
    Private Sub DeleteFile(ByVal Filename As String)
        If IO.File.Exists(Filename) Then
            IO.File.Delete(Filename)
        End If
    End Sub
    ''' <summary>
    ''' Extracts every entry into the archive's own folder and returns the path of the last entry
    ''' written. An archive with no entries returns an empty string. Extraction errors propagate to
    ''' OKButton_Click, which shows them and stops.
    ''' </summary>
    Private Function UnzipArchive(pathToZipArchive As String) As String
        Dim pathToExtractedArchive As String = ""
        Using zip As ZipArchive = ZipArchive.Read(pathToZipArchive)
            Dim directory As String = System.IO.Path.GetDirectoryName(pathToZipArchive) + "\"
            ' Encryption type and password are set before any Extract call so that they apply to
            ' every item.
            zip.EncryptionType = EncryptionType.Aes128
            zip.Password = BackUpPassword
            For Each item As ZipItem In zip

                item.Extract(directory)

                pathToExtractedArchive = directory + item.Name
            Next
            zip.Dispose()
        End Using

        Return pathToExtractedArchive
    End Function
    Private Sub OKButton_Click(sender As System.Object, e As System.EventArgs) Handles OKButton.Click
        ' Checks run in this order and stop at the first blank field, focusing it. Only one of
        ' location and database is required, depending on CreateNewRadioButton.
        If BackupPathVTextbox.Text.Trim = "" Then
            MessageBox.ShowDataBackupWarning()
            BackupPathVTextbox.Focus()
            Exit Sub
        End If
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
        If CreateNewRadioButton.Checked Then
            If LocationVTextbox.Text.Trim = "" Then
                MessageBox.ShowLocationFileWarning()
                LocationVTextbox.Focus()
                Exit Sub
            End If
        Else
            If DatabaseComboBox.SelectedIndex = -1 Then
                MessageBox.ShowDatabaseWarning()
                DatabaseComboBox.Focus()
                Exit Sub
            End If
        End If
        Cursor = Cursors.WaitCursor
        Dim MasterConnectionString As String = ""

        ' For a network server the port is appended after a comma, so "srv01" and "1433" give a
        ' data source of "srv01,1433". For local the port box is ignored.
        If LocalRadioButton.Checked = False Then
            MasterConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim() + "," + PortVTextbox.Text.Trim).Replace("@dbname", "master")
        Else
            MasterConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@dbname", "master")
        End If


        ' Both queries use SqlParameters. The @path value added for the file list stays on the
        ' command and is reused by the RESTORE.
        Dim RestoreQuery As String = "RESTORE DATABASE @dbname FROM  DISK = @path WITH  FILE = 1,  MOVE @loginame TO @destpath_mdf,  MOVE @loginame_log TO @destpath_ldf,  NOUNLOAD,  REPLACE,  STATS = 10"
        Dim FileListQuery As String = "RESTORE FILELISTONLY FROM DISK = @path"

        Dim UnzipPath As String = ""
        Try
            UnzipPath = UnzipArchive(BackupPathVTextbox.Text)
        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox(ex.Message)
            Exit Sub
        End Try

        If CreateNewRadioButton.Checked Then


            ' The stored user name and password are encrypted; PrepareConnection puts them in plain,
            ' as CreateDBForm does, before the connection to master opens.
            SQL.ConnectionString = MasterConnectionString
            SQL.PrepareConnection()
            Using cn As New SqlConnection(SQL.ConnectionString)
                Try
                    cn.Open()
                    ' With "D:\Data\Shop.mdf", FI.Name is "Shop.mdf" and the extension is ".mdf",
                    ' so the database is named "Shop" and the script's @path becomes
                    ' "D:\Data\Shop".
                    Dim FI As New FileInfo(LocationVTextbox.Text.Trim)
                    Dim scriptCR As String = My.Resources.CreateDBScript.Replace("@dbname", FI.Name.Replace(FI.Extension, ""))
                    scriptCR = scriptCR.Replace("@path", LocationVTextbox.Text.Trim.Replace(FI.Extension, ""))
                    Dim SqlCMD As New SqlCommand(scriptCR, cn)

                    SqlCMD.ExecuteNonQuery()
                    scriptCR = FileListQuery
                    SqlCMD.CommandText = scriptCR
                    SqlCMD.Parameters.AddWithValue("@path", UnzipPath.Trim)
                    Dim DR As SqlDataReader

                    ' RESTORE FILELISTONLY returns one row per file in the backup. Only the first
                    ' row is read, and its first column, the logical file name, feeds both MOVE
                    ' clauses.
                    DR = SqlCMD.ExecuteReader
                    DR.Read()

                    scriptCR = RestoreQuery
                    SqlCMD.Parameters.AddWithValue("@dbname", FI.Name.Replace(FI.Extension, ""))
                    SqlCMD.Parameters.AddWithValue("@destpath_mdf", LocationVTextbox.Text.Trim.Replace(FI.Extension, "") + ".mdf")
                    SqlCMD.Parameters.AddWithValue("@destpath_ldf", LocationVTextbox.Text.Trim.Replace(FI.Extension, "") + "_log.ldf")
                    ' The log's logical name is expected to be the data file's logical name plus
                    ' "_log". In the example the files go to "D:\Data\Shop.mdf" and
                    ' "D:\Data\Shop_log.ldf".
                    SqlCMD.Parameters.AddWithValue("@loginame", DR(0).ToString)
                    SqlCMD.Parameters.AddWithValue("@loginame_log", DR(0).ToString + "_log")

                    ' The reader must be closed before the same connection runs another command;
                    ' its values were already copied into parameters.
                    DR.Close()

                    SqlCMD.CommandText = scriptCR
                    SqlCMD.ExecuteNonQuery()
                    DeleteFile(UnzipPath)
                    If LocalRadioButton.Checked = False Then
                        ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim + "," + PortVTextbox.Text.Trim).Replace("@dbname", FI.Name.Replace(FI.Extension, ""))
                    Else
                        ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@dbname", FI.Name.Replace(FI.Extension, ""))
                    End If
                    SQL.ConnectionString = ConnectionString
                    ' SQL.ConnectionString now targets the restored database, and the version
                    ' check decides between OK with LoginForm shown and Cancel.
                    If CheckDatabaseVersion(True) Then
                        LoginForm.Show()
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                        Me.Close()
                    End If


                Catch ex As Exception
                    ' Any failure in creating or restoring removes the extracted backup and leaves
                    ' the form open for another try.
                    DeleteFile(UnzipPath)

                    MsgBox(ex.Message)
                End Try
            End Using
        Else
            Try
                Dim DQ As New DesktopQuery

                DQ.UseEncryption = True
                DQ.EncryptedUserName = ZENTAVIO.AlriVio.MySettings.UserName
                DQ.EncryptedPassword = ZENTAVIO.AlriVio.MySettings.Password
                DQ.ConnectionString = MasterConnectionString
                ' The third argument is passed as False. Only a True result deletes the extracted
                ' file, points ConnectionString at the chosen database and closes the form.
                If DQ.Restore(DatabaseComboBox.Text.Trim, UnzipPath.Trim, False) Then
                    DeleteFile(UnzipPath)
                    If LocalRadioButton.Checked = False Then
                        ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim + "," + PortVTextbox.Text.Trim).Replace("@dbname", DatabaseComboBox.Text)
                    Else
                        ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@dbname", DatabaseComboBox.Text)
                    End If

                    If CheckDatabaseVersion(True) Then
                        LoginForm.Show()
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                        Me.Close()
                    End If
                End If

            Catch ex As Exception
                DeleteFile(UnzipPath)
                MsgBox(ex.Message)
            End Try

        End If

        ' Runs on every path that reaches the end, including after Close, so the wait cursor set
        ' before extraction is cleared.
        Cursor = Cursors.Default
    End Sub

    Private Sub BrowseButton_Click(sender As System.Object, e As System.EventArgs) Handles BrowseButton.Click
        ' Choosing a target file also selects CreateNewRadioButton, so OKButton_Click takes the
        ' new-database branch.
        Dim SaveDialog As New SaveFileDialog
        SaveDialog.AddExtension = True
        SaveDialog.AutoUpgradeEnabled = True
        SaveDialog.FilterIndex = 1
        SaveDialog.Filter = "SQL Server Database Files (*.mdf) | *.mdf"
        If SaveDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            LocationVTextbox.Text = SaveDialog.FileName
            CreateNewRadioButton.Checked = True
        End If
        SaveDialog.Dispose()
    End Sub

    Private Sub DatabaseComboBox_DropDown(sender As System.Object, e As System.EventArgs) Handles DatabaseComboBox.DropDown
        ' A failed ping warns and cancels the listing, but an exception from Ping is swallowed, so
        ' the listing still proceeds.
        If LocalRadioButton.Checked = False Then
            Try

                If My.Computer.Network.Ping(ServerNameVTextbox.Text) = True Then
                Else
                    MessageBox.ShowCannotConectWarning()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
        ' Opening the list switches the mode to restoring over an existing database.
        OpenRadioButton.Checked = True

        Cursor = Cursors.WaitCursor
        DatabaseComboBox.Items.Clear()

        Dim DQ As New ZENTAVIO.AlriVio.Query
        DQ.UseEncryption = True
        DQ.EncryptedUserName = ZENTAVIO.AlriVio.MySettings.UserName
        DQ.EncryptedPassword = ZENTAVIO.AlriVio.MySettings.Password

        If LocalRadioButton.Checked = False Then
            DQ.ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim + "," + PortVTextbox.Text.Trim).Replace("@dbname", "master")
        Else
            DQ.ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@dbname", "master")
        End If


        ' Errors while connecting or listing are shown, the query object is disposed and the
        ' cursor restored. The list is left empty, since it was cleared above.
        Try
            DQ.Open()
            DatabaseComboBox.Items.AddRange(DQ.GetAllDatabase)
        Catch ex As Exception
            MsgBox(ex.Message)
            DQ.Dispose()
            Cursor = Cursors.Default
            Exit Sub
        End Try
        DQ.Dispose()

        Cursor = Cursors.Default
    End Sub

    Private Sub DatabaseComboBox_SelectedIndexChanged_1(sender As System.Object, e As System.EventArgs) Handles DatabaseComboBox.SelectedIndexChanged

    End Sub

    Private Sub BrowseBackupButton_Click(sender As System.Object, e As System.EventArgs) Handles BrowseBackupButton.Click
        ' Only the chosen path is stored here; UnzipArchive reads the file later, when OK is
        ' pressed.
        Dim SaveDialog As New OpenFileDialog
        SaveDialog.AddExtension = True
        SaveDialog.AutoUpgradeEnabled = True
        SaveDialog.FilterIndex = 1
        SaveDialog.Filter = "MSP File (*.mps) | *.mps"
        If SaveDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            BackupPathVTextbox.Text = SaveDialog.FileName
        End If
        SaveDialog.Dispose()
    End Sub
End Class
