' Runs at startup to decide where the program's data lives, then offers a menu of database
' actions. On load it either prepares a LocalDB database file, creating it from embedded scripts
' when it is missing or detaching any earlier attachment when it exists, and hands off to
' LoginForm; or, for other licence database types, builds a server connection string from saved
' settings and goes straight to login when the version check passes. Either path sets the
' module-level ConnectionString and SQL connection before LoginForm is shown. If no handoff
' happens, the form stays open with four toolbar buttons that open create, open, upgrade and
' restore dialogs, and hovering a button swaps its image and the caption in Label2.
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio
Imports LicenseManager


Public Class DatabaseForm
    ''' <summary>
    ''' Applies the theme colour to the toolbar and reads Transparancy as a percentage, so a setting
    ''' of 85 gives an Opacity of 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        ToolStrip1.BackColor = MainForm.ThemeColor
        Opacity = MySettings.Transparancy / 100
    End Sub
    Private Sub LoginForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label2.Text = "Pilih Aksi"
        ' Pinning both the maximum and minimum size to the current size keeps the user from
        ' resizing the form.
        MaximumSize = Size
        MinimumSize = Size
        SetbuttonBackColor()
        SetPhoto()
        SetFormIcon(Me)
        AddExceptionTable()
        ' The LocalDB path is taken when there is no licence object at all or when the licence
        ' names LocalDB; every other database type falls to the server-settings branch.
        If CPULicense Is Nothing OrElse (CPULicense IsNot Nothing AndAlso CPULicense.DbType = CustomerLicense.DbTypes.LocalDB) Then
            ' The connection attaches BIS.mdf from LocalPath\LocalDB under the catalog name
            ' LocalDBCatalogName, so a later open needs only the file, not a server-side database.
            ConnectionString = String.Format("Server=(localdb)\MSSQLLocalDB;Integrated Security=true;AttachDbFileName={0};Initial Catalog={1}", LocalPath & "\LocalDB\BIS.mdf",
                                             LocalDBCatalogName)
            If Not My.Computer.FileSystem.FileExists(LocalPath & "\LocalDB\BIS.mdf") Then
                SetStatusLoading()
                ' Connects to the LocalDB instance without naming a database, because the database
                ' is about to be created and cannot be opened yet.
                Using mConn = New SqlConnection("Server=(localdb)\MSSQLLocalDB;Integrated Security=true")
                    mConn.Open()
                    Try
                        Dim scriptCreate = Replace(My.Resources.CreateDBScript, "@dbname", "BIS").Replace("@path", LocalPath & "\LocalDB\BIS")
                        Dim mCmd As SqlCommand = New SqlCommand(scriptCreate, mConn)
                        mCmd.ExecuteNonQuery()
                        ' Once the database exists, the SQL helper is pointed at it so the table
                        ' and procedure scripts run inside the new database.
                        SQL.ConnectionString = ConnectionString
                        SQL.Open()
                        ' Tables are created before stored procedures, and a False result from
                        ' either script takes the drop-and-fail branch below.
                        If SQL.ExecuteSQLStatement(My.Resources.CreateTableScript) Then
                            If SQL.ExecuteSQLStatement(My.Resources.CreateSPScript) Then
                                Try
                                    ' Default master data and the licence record are written in
                                    ' one transaction, so a failure in either rolls both back
                                    ' before the database is dropped.
                                    SQL.BeginTransaction()
                                    SQL.ExecuteNonQuery(CommandType.Text, My.Resources.MasterDefault, Nothing, True)
                                    Dim param As New List(Of Common.DbParameter)
                                    ' Without a licence object, both licence types are sent as 0.
                                    Dim pr As SqlParameter = New SqlParameter("@OldLicense", If(CPULicense IsNot Nothing, CInt(CPULicense.OldLicenseType), 0))
                                    param.Add(pr)
                                    pr = New SqlParameter("@License", If(CPULicense IsNot Nothing, CInt(CPULicense.LicenseType), 0))
                                    param.Add(pr)
                                    pr = New SqlParameter("@FirstInstall", True)
                                    param.Add(pr)
                                    Dim mVersions() As String = Split(My.Application.Info.Version.ToString, ".")
                                    pr = New SqlParameter("@Major", mVersions(0))
                                    param.Add(pr)
                                    pr = New SqlParameter("@minor", mVersions(1))
                                    param.Add(pr)
                                    pr = New SqlParameter("@Build", mVersions(2))
                                    param.Add(pr)
                                    pr = New SqlParameter("@MinorRevision", mVersions(3))
                                    param.Add(pr)
                                    SQL.ExecuteNonQuery(CommandType.Text, My.Resources.LicenceValidate, param.ToArray, True)
                                    SQL.Commit()
                                Catch ex As Exception
                                    ' Rolls back, closes the helper connection and clears the
                                    ' connection pools so that no pooled connection keeps BIS in
                                    ' use. It then drops the half-built database through mConn,
                                    ' which is still connected to the instance, reports the error
                                    ' and ends the application.
                                    SQL.RollBack()
                                    SQL.Close()
                                    SqlConnection.ClearAllPools()
                                    scriptCreate = Replace(My.Resources.DropDatabase, "@dbname", "BIS")
                                    mCmd.CommandText = scriptCreate
                                    mCmd.ExecuteNonQuery()
                                    SetStatusReady()
                                    MsgBox(ex.Message)
                                    End
                                End Try

                            Else
                                ' After this drop the error is reported and the application
                                ' ends.
                                SQL.Close()
                                SqlConnection.ClearAllPools()
                                scriptCreate = Replace(My.Resources.DropDatabase, "@dbname", "BIS")
                                mCmd.CommandText = scriptCreate
                                mCmd.ExecuteNonQuery()
                                ' This exception is caught by the outer Catch, which shows the
                                ' message and ends the application, so a failed build never leaves
                                ' a partial database behind.
                                Throw New Exception("Gagal membuat stored procedure database lokal.")
                            End If

                        Else
                            SQL.Close()
                            SqlConnection.ClearAllPools()
                            scriptCreate = Replace(My.Resources.DropDatabase, "@dbname", "BIS")
                            mCmd.CommandText = scriptCreate
                            mCmd.ExecuteNonQuery()
                            Throw New Exception("Gagal membuat tabel database lokal.")
                        End If
                        ' Reached only when the database, tables, procedures and licence data were
                        ' all created successfully.
                        mCmd.Dispose()
                        mConn.Close()
                    Catch ex As Exception
                        SetStatusReady()
                        MsgBox(ex.Message)
                        End
                    End Try
                    mConn.Dispose()
                End Using
                SetStatusReady()
            Else
                Try
                    ' When the database file already exists, the helper is pointed at the bare
                    ' instance and asked to detach the catalog, so that the later AttachDbFileName
                    ' connection can attach the file again. Any error here is ignored and loading
                    ' continues.
                    SQL.ConnectionString = "Server=(localdb)\MSSQLLocalDB;Integrated Security=true;"
                    SQL.ExecuteNonQuery(CommandType.Text, "EXEC sys.sp_detach_db @dbname", New Common.DbParameter() {New SqlParameter("@dbname", LocalDBCatalogName)}, True)
                Catch ex As Exception
                    'do nothing
                End Try

            End If
            ' In the LocalDB case the login link is hidden, and this form closes itself once
            ' LoginForm is showing.
            LoginForm.LinkLabel1.Visible = False
            LoginForm.Show()
            Close()
        Else
            ' The server branch needs both DefaultDatabase and DefaultPort to be non-blank; if
            ' either is blank, nothing is set and this form stays open as the action menu.
            If MySettings.DefaultDatabase.Trim <> "" AndAlso MySettings.DefaultPort.Trim <> "" Then
                ' Fills the @datasource and @dbname placeholders of DefaultConnectionString from
                ' the saved server and database names.
                ConnectionString = DefaultConnectionString.Replace("@datasource", MySettings.DefaultServerName).Replace("@dbname", MySettings.DefaultDatabase)
                CurrentDatabase = MySettings.DefaultDatabase
                CurrentServer = MySettings.DefaultServerName
                LoginForm.LinkLabel1.Visible = True
                ' Login is opened and this form closed only when LoginForm is not already showing
                ' and CheckDatabaseVersion passes; otherwise the menu stays open.
                If Not LoginForm.Visible Then
                    SQL.ConnectionString = ConnectionString
                    If CheckDatabaseVersion(True) Then
                        LoginForm.Show()
                        Close()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the resting images, the file names ending in 1, from IcoFolder; a button keeps its
    ''' current image when its file is missing.
    ''' </summary>
    Private Sub SetPhoto()
        Dim photosrc As String = IcoFolder & "buatdb1.png"
        If My.Computer.FileSystem.FileExists(photosrc) Then
            MasterToolStripDropDownButton.Image = System.Drawing.Image.FromFile(photosrc)
        End If
        photosrc = IcoFolder & "bukadb1.png"
        If My.Computer.FileSystem.FileExists(photosrc) Then
            TransaksiToolStripDropDownButton.Image = System.Drawing.Image.FromFile(photosrc)
        End If
        photosrc = IcoFolder & "dbupgrade1.png"
        If My.Computer.FileSystem.FileExists(photosrc) Then
            AssetToolStripDropDownButton.Image = System.Drawing.Image.FromFile(photosrc)
        End If
        photosrc = IcoFolder & "restoredata1.png"
        If My.Computer.FileSystem.FileExists(photosrc) Then
            UserToolStripDropDownButton.Image = System.Drawing.Image.FromFile(photosrc)
        End If
    End Sub

    ''' <summary>
    ''' Shows the icon file on the button when it exists, and releases the image it replaces.
    ''' </summary>
    Private Sub ShowButtonImage(ByVal Button As ToolStripItem, ByVal FileName As String)
        ' The old image is disposed only after the new one is assigned, so the button never holds
        ' a disposed image; when the file is missing the button is left unchanged.
        Dim photosrc As String = IcoFolder & FileName
        If My.Computer.FileSystem.FileExists(photosrc) Then
            Dim oldImage = Button.Image
            Button.Image = System.Drawing.Image.FromFile(photosrc)
            If oldImage IsNot Nothing Then oldImage.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' On OK from the create dialog this only sets DialogResult, whereas the open and restore
    ''' handlers also call Close.
    ''' </summary>
    Private Sub MasterToolStripDropDownButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MasterToolStripDropDownButton.Click
        Dim frm As New CreateDBForm
        If frm.ShowDialog = DialogResult.OK Then
            DialogResult = DialogResult.OK
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Each MouseEnter and MouseLeave pair swaps between the hover image (ending in 2) and the
    ''' resting image (ending in 1), and between the action caption and "Pilih Aksi".
    ''' </summary>
    Private Sub MasterToolStripDropDownButton_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles MasterToolStripDropDownButton.MouseEnter
        ShowButtonImage(MasterToolStripDropDownButton, "buatdb2.png")
        Label2.Text = "Buat Database"

    End Sub

    Private Sub MasterToolStripDropDownButton_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles MasterToolStripDropDownButton.MouseLeave
        ShowButtonImage(MasterToolStripDropDownButton, "buatdb1.png")
        Label2.Text = "Pilih Aksi"
    End Sub

    Private Sub TransaksiToolStripDropDownButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TransaksiToolStripDropDownButton.Click
        Dim frm As New OpenDBForm
        If frm.ShowDialog = DialogResult.OK Then
            DialogResult = DialogResult.OK
            Close()
        End If
        frm.Dispose()
    End Sub

    Private Sub TransaksiToolStripDropDownButton_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles TransaksiToolStripDropDownButton.MouseEnter
        ShowButtonImage(TransaksiToolStripDropDownButton, "bukadb2.png")
        Label2.Text = "Buka Database"
    End Sub

    Private Sub TransaksiToolStripDropDownButton_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles TransaksiToolStripDropDownButton.MouseLeave
        ShowButtonImage(TransaksiToolStripDropDownButton, "bukadb1.png")
        Label2.Text = "Pilih Aksi"
    End Sub

    ''' <summary>
    ''' Reuses OpenDBForm in UpgradeDB mode, and on OK runs UpgradeProgressForm modally. The
    ''' progress form is disposed whatever it returns, and this form stays open afterwards.
    ''' </summary>
    Private Sub AssetToolStripDropDownButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AssetToolStripDropDownButton.Click
        Dim frm As New OpenDBForm
        frm.OpenType = OpenDBForm.OpenTypes.UpgradeDB
        If frm.ShowDialog = DialogResult.OK Then
            Dim frmProgress = New UpgradeProgressForm
            If frmProgress.ShowDialog = DialogResult.OK Then
                frmProgress.Dispose()
            Else
                frmProgress.Dispose()
            End If
        End If
        frm.Dispose()
    End Sub

    Private Sub AssetToolStripDropDownButton_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles AssetToolStripDropDownButton.MouseEnter
        ShowButtonImage(AssetToolStripDropDownButton, "dbupgrade2.png")
        Label2.Text = "Upgrade Aplikasi / Database"
    End Sub

    Private Sub AssetToolStripDropDownButton_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles AssetToolStripDropDownButton.MouseLeave
        ShowButtonImage(AssetToolStripDropDownButton, "dbupgrade1.png")
        Label2.Text = "Pilih Aksi"
    End Sub

    ''' <summary>
    ''' A successful restore sets OK and closes this form, the same as opening a database.
    ''' </summary>
    Private Sub UserToolStripDropDownButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UserToolStripDropDownButton.Click
        Dim frm As New RestoreDBForm
        If frm.ShowDialog = DialogResult.OK Then
            DialogResult = DialogResult.OK
            Close()
        End If
        frm.Dispose()
    End Sub

    Private Sub UserToolStripDropDownButton_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles UserToolStripDropDownButton.MouseEnter
        ShowButtonImage(UserToolStripDropDownButton, "restoredata2.png")
        Label2.Text = "Restore Database"
    End Sub

    Private Sub UserToolStripDropDownButton_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles UserToolStripDropDownButton.MouseLeave
        ShowButtonImage(UserToolStripDropDownButton, "restoredata1.png")
        Label2.Text = "Pilih Aksi"
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub
End Class
