' Collects a server, a port and a target .mdf path, then creates and seeds a SQL Server database
' at that path. OKButton_Click checks the inputs and connects to master using
' DefaultConnectionString with its @datasource and @dbname placeholders filled in. It then creates
' the database with its data and log files, reconnects to the new database and runs the table and
' stored procedure scripts. Finally it writes default and license/version data inside a
' transaction. The radio buttons and BrowseButton only prefill inputs, and the dialog result tells
' the caller whether creation finished.
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio

Partial Public Class CreateDBForm

    ''' <summary>
    ''' Transparancy is read as a percentage, so a setting of 80 gives an opacity of 0.8.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        OKButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor

        Me.Opacity = MySettings.Transparancy / 100.0
    End Sub

#Region "GUI"
    Private Sub ConnectionForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Setting the minimum and maximum to the current size stops the user from resizing the
        ' form.
        MaximumSize = Size
        MinimumSize = Size
        SetbuttonBackColor()
        SetFormIcon(Me)

    End Sub

    ''' <summary>
    ''' Local mode fills Localhost and 1433, while network mode clears the server name. In both
    ''' modes, saved defaults that are not blank replace these values.
    ''' </summary>
    Private Sub LocalRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LocalRadioButton.CheckedChanged
        If LocalRadioButton.Checked Then
            ServerNameVTextbox.Text = "Localhost"
            PortVTextbox.Text = "1433"
        Else
            ServerNameVTextbox.Text = ""
            PortVTextbox.Text = "1433"
        End If

        If Not MySettings.DefaultServerName.Trim = "" Then
            ServerNameVTextbox.Text = MySettings.DefaultServerName
        End If
        If Not MySettings.DefaultPort.Trim = "" Then
            PortVTextbox.Text = MySettings.DefaultPort
        End If

    End Sub

    Private Sub DatabaseComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub NetworkRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NetworkRadioButton.CheckedChanged
    End Sub

    ''' <summary>
    ''' Each blank field is reported and focused in turn, so only the first missing value is flagged
    ''' on each click.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKButton.Click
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

        If LocationVTextbox.Text.Trim = "" Then
            MessageBox.ShowLocationFileWarning()
            LocationVTextbox.Focus()
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor

        Dim ConnectionString = DefaultConnectionString
        Dim FileInfo As New System.IO.FileInfo(LocationVTextbox.Text.Trim)

        ' Network mode passes "server,port" as the data source, which SqlClient reads as host and
        ' TCP port, so "db01" and "1433" become "db01,1433". Local mode ignores the port.
        If Not LocalRadioButton.Checked Then
            ConnectionString = ConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim + "," + PortVTextbox.Text.Trim).Replace("@dbname", "master")
        Else
            ConnectionString = ConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@dbname", "master")
        End If

        SQL.ConnectionString = ConnectionString
        SQL.PrepareConnection()
        ' A trailing backslash is ensured so the log path can be joined. For example,
        ' C:\Data\Shop.mdf gives a database named Shop and a log at C:\Data\Shop_log.ldf.
        Dim CurrentDirectory As String = FileInfo.DirectoryName
        If Not Strings.Right(CurrentDirectory, 1) = "\" Then
            CurrentDirectory = CurrentDirectory + "\"
        End If
        SetStatusLoading()

        Dim isCreateDone As Boolean = SQL.CreateDatabase(System.IO.Path.GetFileNameWithoutExtension(FileInfo.Name), FileInfo.FullName, CurrentDirectory + System.IO.Path.GetFileNameWithoutExtension(FileInfo.Name) + "_log.ldf")
        If isCreateDone Then
            Try
                If Not LocalRadioButton.Checked Then
                    ' The connection string is rebuilt with the new database as the catalog and
                    ' stored in GlobalModule for later use.
                    GlobalModule.ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim + "," + PortVTextbox.Text.Trim).Replace("@dbname", System.IO.Path.GetFileNameWithoutExtension(FileInfo.Name))
                Else
                    GlobalModule.ConnectionString = DefaultConnectionString.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@dbname", System.IO.Path.GetFileNameWithoutExtension(FileInfo.Name))
                End If
                SQL.ConnectionString = GlobalModule.ConnectionString
                SQL.Open()
                ' The scripts run in sequence. If any returns False, the later steps are skipped
                ' and the form stays open without a message from this method.
                Dim isAllDone As Boolean = SQL.ExecuteSQLStatement(My.Resources.CreateTableScript)
                If isAllDone Then
                    isAllDone = SQL.ExecuteSQLStatement(My.Resources.CreateSPScript)
                    If isAllDone Then


                        ' Only the default master data and the license validation share this
                        ' transaction, and an exception rolls back both.
                        SQL.BeginTransaction()
                        SQL.ExecuteNonQuery(CommandType.Text, My.Resources.MasterDefault, Nothing, True)

                        Dim param As New List(Of Data.Common.DbParameter)

                        ' When CPULicense is Nothing, both license parameters fall back to 0.
                        Dim OldLicenseParam As New SqlParameter("@OldLicense", If(CPULicense IsNot Nothing, CPULicense.OldLicenseType, 0))
                        param.Add(OldLicenseParam)

                        Dim LicenseParam As New SqlParameter("@License", If(CPULicense IsNot Nothing, CPULicense.LicenseType, 0))
                        param.Add(LicenseParam)

                        Dim FirstInstall As New SqlParameter("@FirstInstall", True)
                        param.Add(FirstInstall)

                        Dim Version = Split(My.Application.Info.Version.ToString, ".")
                        Dim MajorParam As New SqlParameter("@Major", Version(0))
                        param.Add(MajorParam)

                        Dim minorParam As New SqlParameter("@minor", Version(1))
                        param.Add(minorParam)

                        Dim BuildParam As New SqlParameter("@Build", Version(2))
                        param.Add(BuildParam)

                        Dim MinorRevisionParam As New SqlParameter("@MinorRevision", Version(3))
                        param.Add(MinorRevisionParam)
                        SQL.ExecuteNonQuery(CommandType.Text, My.Resources.LicenceValidate, param.ToArray, True)
                        SQL.Commit()
                        DialogResult = System.Windows.Forms.DialogResult.OK
                        Close()
                    End If
                End If
            Catch ex As Exception
                SQL.RollBack()
                SetStatusReady()
                MsgBox(ex.Message)
            End Try

        End If
        ' The status and cursor are reset on every path that reaches here, including failed
        ' creation and the catch block.
        SetStatusReady()
        Cursor = Cursors.Default

    End Sub
#End Region
    ''' <summary>
    ''' A save dialog is used so the user can name an .mdf that does not exist yet, and AddExtension
    ''' appends .mdf when it is left out.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BrowseButton.Click
        Dim sfd As New SaveFileDialog

        sfd.AddExtension = True
        sfd.AutoUpgradeEnabled = True
        sfd.FilterIndex = 1
        sfd.Filter = "SQL Server Database Files (*.mdf) | *.mdf"
        If sfd.ShowDialog = DialogResult.OK Then
            LocationVTextbox.Text = sfd.FileName
        End If
        sfd.Dispose()
    End Sub

End Class
