' Upgrades the connected SQL Server database to the schema built by the application's resource
' scripts. The work runs on a background worker while a progress bar and label follow each stage.
' DoWork backs the database up to a dated .bak file, creates a temporary database beside the old
' data files, and runs the table, procedure and default-data scripts in it. It then loads every
' old table into one DataSet and every new table into another. New tables that are left empty and
' also existed in the old database are filled from the old rows by SqlBulkCopy, matching columns
' by name; the old database is then dropped and the temporary one takes its name. The _IsDone flag
' is set only when the whole sequence finishes, and RunWorkerCompleted uses it to decide whether
' to show the success message and close the form.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports IxroRel.AdoNetOOP

Public Class UpgradeProgressForm
    ''' <summary>
    ''' Form opacity comes from a setting read as a percentage, so a setting of 80 gives an opacity
    ''' of 0.8.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' The window parameters are built by the base form, and this property adds one extra bit to
    ''' their class style before returning them.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or &H200
            Return cp
        End Get
    End Property


    ''' <summary>
    ''' The form cannot be closed while the worker is running, so an upgrade is never left halfway
    ''' by closing the window.
    ''' </summary>
    Private Sub ProgressForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If BackgroundWorker1.IsBusy Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' The bar steps by 1, and the form's size is pinned by setting its minimum and maximum to the
    ''' current size. The upgrade starts as soon as the form loads, with no user action.
    ''' </summary>
    Private Sub ProgressForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFormIcon(Me)
        ProgressBar1.Step = 1

        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' One connection serves every stage. ChangeDatabase moves it between the old and temporary
        ' databases, and the Using block closes it even when Exit Sub leaves early.
        Using GroupCon As New SqlConnection(SQL.ConnectionString)
            Try
                GroupCon.Open()
                Dim folderBackup As String = GlobalModule.BISDocument
                If Not My.Computer.FileSystem.DirectoryExists(folderBackup) Then
                    My.Computer.FileSystem.CreateDirectory(folderBackup)
                End If

                ' The backup path is the folder, a backslash, the database name and a six-digit
                ' yyMMdd stamp. For example, database Shop gives "\Shop" followed by the stamp and
                ' ".bak" inside the folder, so a second run on the same day replaces that day's
                ' file.
                Dim bakFile As String = folderBackup & "\" + GroupCon.Database + Format(Now(), "yyMMdd") + ".bak"
                BackgroundWorker1.ReportProgress(1, "Mulai Backup...")
                If My.Computer.FileSystem.FileExists(bakFile) Then
                    My.Computer.FileSystem.DeleteFile(bakFile)
                End If

                ' The backup is taken before anything is created or dropped, so a copy of the old
                ' database exists before the final drop removes it.
                SQL.Backup(GroupCon.Database, bakFile, True)
                BackgroundWorker1.ReportProgress(100, "Backup Selesai")
                ' A 50 ms pause follows each stage's 100 report before the next stage reports 1.
                Threading.Thread.Sleep(50)

                Dim MasterTable As New DataTable
                Dim SourceDs As New DataSet
                Dim DestDs As New DataSet
                ' Every file row of the server's master_files view is read, and the rows are
                ' filtered in memory for the current database.
                Using Adp As New SqlDataAdapter("SELECT DB_NAME(database_id) as DatabaseName,physical_name,type FROM sys.master_files", GroupCon)
                    Adp.Fill(MasterTable)
                    ' Single quotes are doubled for the DataTable.Select filter, so a database
                    ' named O'Neil becomes the literal 'O''Neil'.
                    Dim DatabaseRow As DataRow() = MasterTable.Select("DatabaseName ='" & GroupCon.Database.Replace("'", "''") & "'")
                    If DatabaseRow.Length > 0 Then
                        Try
                            Dim PhysicalName As String

                            BackgroundWorker1.ReportProgress(1, "Buat Temp Database...")
                            ' The folder of the old data file is kept by removing "<name>.mdf"
                            ' from the first matching row's path. For example, D:\Data\Shop.mdf
                            ' becomes D:\Data\, and "@path" in the create script then becomes
                            ' D:\Data\tmpShop.
                            PhysicalName = DatabaseRow(0)("physical_name").ToString.Replace(GroupCon.Database & ".mdf", "")

                            ' The temporary database name is "tmp" plus the old name, for example
                            ' tmpShop. It takes the old name again at the end.
                            Dim newDbName As String = "tmp" & GroupCon.Database
                            Dim oldDbName As String = GroupCon.Database

                            Dim cmdString As String = ""
                            cmdString = My.Resources.CreateNewDatabase

                            cmdString = cmdString.Replace("@path", PhysicalName & newDbName)
                            ' The adapter's SelectCommand also runs the non-query scripts, so all
                            ' statements share the same connection and its current database.
                            Adp.SelectCommand.CommandText = cmdString
                            Adp.SelectCommand.ExecuteNonQuery()
                            BackgroundWorker1.ReportProgress(100, "Temp Database selesai")
                            Threading.Thread.Sleep(50)


                            ' The table and procedure scripts and then the default rows go into the new
                            ' database, as CreateDBForm makes them, each script a batch at a time, split on
                            ' its GO separators.
                            GroupCon.ChangeDatabase(newDbName)
                            BackgroundWorker1.ReportProgress(1, "Buat Temp Tabel...")
                            For Each Script In {My.Resources.CreateTableScript, My.Resources.CreateSPScript}
                                ' With Multiline, ^ and $ match at each line, so only a line
                                ' holding nothing but GO (in any case, with surrounding blanks)
                                ' separates batches; a GO inside other text does not.
                                For Each cmdString In Regex.Split(Script, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                                    ' Blank pieces, such as the text after a final GO, are skipped
                                    ' rather than sent as empty commands.
                                    If cmdString.Trim = "" Then Continue For
                                    Adp.SelectCommand.CommandText = cmdString
                                    Adp.SelectCommand.ExecuteNonQuery()
                                Next
                            Next
                            BackgroundWorker1.ReportProgress(100, "Temp tabel selesai")
                            Threading.Thread.Sleep(50)

                            ' The default-data script goes to the temporary database as one
                            ' command, without splitting on GO.
                            cmdString = My.Resources.MasterDefault
                            BackgroundWorker1.ReportProgress(1, "Buat Default Data")
                            Adp.SelectCommand.CommandText = cmdString
                            Adp.SelectCommand.ExecuteNonQuery()
                            BackgroundWorker1.ReportProgress(100, "Default Data selesai")
                            Threading.Thread.Sleep(50)

                            Dim OldTable As New DataTable
                            Dim NewTable As New DataTable
                            ' The connection switches back to the old database so that sys.tables
                            ' lists the old tables.
                            GroupCon.ChangeDatabase(oldDbName)
                            Adp.SelectCommand.CommandText = "select * from sys.tables"
                            Adp.Fill(OldTable)

                            BackgroundWorker1.ReportProgress(1, "Mengambil Data Lama...")
                            For i As Integer = 0 To OldTable.Rows.Count - 1
                                ' Closing brackets in a table name are doubled, so a name like a]b
                                ' is queried as [a]]b].
                                Adp.SelectCommand.CommandText = "Select * From [" & OldTable.Rows(i)("name").ToString.Replace("]", "]]") & "]"
                                Dim copyTable As New DataTable
                                ' Each copy is named after its table, which lets the mapping loop
                                ' find old data by name with DestDs.Tables.IndexOf.
                                copyTable.TableName = OldTable.Rows(i)("name").ToString
                                Adp.Fill(copyTable)
                                ' FillSchema after Fill adds keys and column constraints from the
                                ' old table to the copied rows.
                                Adp.FillSchema(copyTable, SchemaType.Mapped)
                                DestDs.Tables.Add(copyTable)
                                ' Progress follows the share of tables read. With 3 tables, the
                                ' first reports Ceiling(33.3) = 34, the second 67 and the last
                                ' 100.
                                BackgroundWorker1.ReportProgress(Math.Ceiling((i + 1) / OldTable.Rows.Count * 100), "Mengambil Data Lama...")
                            Next
                            BackgroundWorker1.ReportProgress(100, "Data Lama selesai diproses")


                            ' The tables of the temporary database are listed, and the loop below
                            ' is driven by this list. A table found only in the old database is
                            ' therefore never copied.
                            GroupCon.ChangeDatabase(newDbName)
                            Adp.SelectCommand.CommandText = "select * from sys.tables"
                            Adp.Fill(NewTable)
                            GroupCon.ChangeDatabase(newDbName)


                            For i As Integer = 0 To NewTable.Rows.Count - 1
                                Dim TableName As String
                                BackgroundWorker1.ReportProgress(Math.Ceiling((i + 1) / NewTable.Rows.Count * 100), "Mapping Tabel...")
                                Adp.SelectCommand.CommandText = "Select * From [" & NewTable.Rows(i)("name").ToString.Replace("]", "]]") & "]"

                                TableName = NewTable.Rows(i)("name").ToString

                                ' The new table, holding any default rows, is loaded under its own
                                ' name. FillSchema then supplies each column's AllowDBNull from
                                ' the new schema, which the filler logic below tests.
                                Adp.Fill(SourceDs, TableName)
                                Adp.FillSchema(SourceDs.Tables(TableName), SchemaType.Mapped)
                                Dim listTableNeedToClear = From p In ExceptionTable
                                                           Where p.ToUpper = TableName.ToUpper
                                                           Select p
                                ' A table the user adds to or changes that the old database holds loses
                                ' its default rows, in memory and in the new database. The row count then
                                ' reads zero, so the table takes the old rows on the copy path below.
                                If listTableNeedToClear.Count > 0 AndAlso DestDs.Tables.IndexOf(TableName) > -1 Then
                                    SourceDs.Tables(TableName).Clear()
                                    Adp.SelectCommand.CommandText = "DELETE FROM [" & TableName & "]"
                                    Adp.SelectCommand.ExecuteNonQuery()
                                End If

                                ' A table that still holds default rows keeps them and receives no
                                ' old data. Only empty tables go on to the copy path.
                                If SourceDs.Tables(TableName).Rows.Count > 0 Then

                                Else
                                    ' Old rows can only be copied when the old database had a
                                    ' table of the same name.
                                    If DestDs.Tables.IndexOf(TableName) > -1 Then
                                        ' Identity keys (POSSales.SalesNo and the like) keep their old
                                        ' numbers, which the rows of other tables point at.
                                        Using bulkCopy As New SqlBulkCopy(GroupCon, SqlBulkCopyOptions.KeepIdentity, Nothing)
                                            ' The loop walks the new table's columns, so an old
                                            ' column that no longer exists gets no mapping and is
                                            ' dropped from the copy.
                                            For k As Integer = 0 To SourceDs.Tables(TableName).Columns.Count - 1
                                                Dim Cmd As New SqlCommandBuilder(Adp)
                                                Dim columnDest As String = SourceDs.Tables(TableName).Columns(k).ColumnName
                                                ' A column present in both the new schema and the
                                                ' old data is mapped by the same name on both sides.
                                                If DestDs.Tables(TableName).Columns.IndexOf(columnDest) > -1 Then
                                                    bulkCopy.ColumnMappings.Add(columnDest, columnDest)
                                                Else
                                                    ' A NOT NULL column in the new schema that is
                                                    ' missing from the old data gets a filler column.
                                                    ' Strings get "", Integer and Decimal get 0, Byte
                                                    ' gets 1, Boolean gets False, DateTime gets Now and
                                                    ' any other value type (Long, Double and the like)
                                                    ' its zero, so the bulk copy sends no nulls. New
                                                    ' columns that allow null are not mapped and are
                                                    ' left to the server.
                                                    If Not SourceDs.Tables(TableName).Columns(k).AllowDBNull Then
                                                        If SourceDs.Tables(TableName).Columns(k).DataType Is GetType(String) Then
                                                            SourceDs.Tables(TableName).Columns(k).DefaultValue = ""
                                                            Dim Dc As New DataColumn
                                                            Dc.DataType = GetType(String)
                                                            Dc.ColumnName = SourceDs.Tables(TableName).Columns(k).ColumnName
                                                            Dc.Caption = Dc.ColumnName
                                                            Dc.DefaultValue = ""
                                                            Dc.AllowDBNull = False
                                                            DestDs.Tables(TableName).Columns.Add(Dc)
                                                        End If

                                                        If SourceDs.Tables(TableName).Columns(k).DataType Is GetType(Integer) Then
                                                            SourceDs.Tables(TableName).Columns(k).DefaultValue = 0
                                                            Dim Dc As New DataColumn
                                                            Dc.DataType = GetType(Integer)
                                                            Dc.ColumnName = SourceDs.Tables(TableName).Columns(k).ColumnName
                                                            Dc.Caption = Dc.ColumnName
                                                            Dc.DefaultValue = 0
                                                            Dc.AllowDBNull = False
                                                            DestDs.Tables(TableName).Columns.Add(Dc)
                                                        End If

                                                        If SourceDs.Tables(TableName).Columns(k).DataType Is GetType(Decimal) Then
                                                            SourceDs.Tables(TableName).Columns(k).DefaultValue = 0
                                                            Dim Dc As New DataColumn
                                                            Dc.DataType = GetType(Decimal)
                                                            Dc.ColumnName = SourceDs.Tables(TableName).Columns(k).ColumnName
                                                            Dc.Caption = Dc.ColumnName
                                                            Dc.DefaultValue = 0
                                                            Dc.AllowDBNull = False
                                                            DestDs.Tables(TableName).Columns.Add(Dc)
                                                        End If

                                                        If SourceDs.Tables(TableName).Columns(k).DataType Is GetType(Byte) Then
                                                            SourceDs.Tables(TableName).Columns(k).DefaultValue = 1
                                                            Dim Dc As New DataColumn
                                                            Dc.DataType = GetType(Byte)
                                                            Dc.ColumnName = SourceDs.Tables(TableName).Columns(k).ColumnName
                                                            Dc.Caption = Dc.ColumnName
                                                            Dc.DefaultValue = 1
                                                            Dc.AllowDBNull = False
                                                            DestDs.Tables(TableName).Columns.Add(Dc)
                                                        End If

                                                        If SourceDs.Tables(TableName).Columns(k).DataType Is GetType(Boolean) Then
                                                            SourceDs.Tables(TableName).Columns(k).DefaultValue = False
                                                            Dim Dc As New DataColumn
                                                            Dc.DataType = GetType(Boolean)
                                                            Dc.ColumnName = SourceDs.Tables(TableName).Columns(k).ColumnName
                                                            Dc.Caption = Dc.ColumnName
                                                            Dc.DefaultValue = False
                                                            Dc.AllowDBNull = False
                                                            DestDs.Tables(TableName).Columns.Add(Dc)
                                                        End If

                                                        If SourceDs.Tables(TableName).Columns(k).DataType Is GetType(DateTime) Then
                                                            SourceDs.Tables(TableName).Columns(k).DefaultValue = Now
                                                            Dim Dc As New DataColumn
                                                            Dc.DataType = GetType(DateTime)
                                                            Dc.ColumnName = SourceDs.Tables(TableName).Columns(k).ColumnName
                                                            Dc.Caption = Dc.ColumnName
                                                            Dc.DefaultValue = Now
                                                            Dc.AllowDBNull = False
                                                            DestDs.Tables(TableName).Columns.Add(Dc)
                                                        End If

                                                        ' This branch catches any non-null value type not
                                                        ' handled above, since only then is the column still
                                                        ' missing from the old data. For example, a Long
                                                        ' column gets a filler whose default is 0 from
                                                        ' Activator.CreateInstance.
                                                        If DestDs.Tables(TableName).Columns.IndexOf(columnDest) = -1 AndAlso SourceDs.Tables(TableName).Columns(k).DataType.IsValueType Then
                                                            Dim Dc As New DataColumn
                                                            Dc.DataType = SourceDs.Tables(TableName).Columns(k).DataType
                                                            Dc.ColumnName = SourceDs.Tables(TableName).Columns(k).ColumnName
                                                            Dc.Caption = Dc.ColumnName
                                                            Dc.DefaultValue = Activator.CreateInstance(Dc.DataType)
                                                            Dc.AllowDBNull = False
                                                            DestDs.Tables(TableName).Columns.Add(Dc)
                                                        End If

                                                        ' The mapping is added by name once a filler column
                                                        ' has been added to the old data table, so the
                                                        ' filler's default values are what the bulk copy
                                                        ' sends.
                                                        bulkCopy.ColumnMappings.Add(columnDest, columnDest)
                                                    End If
                                                End If

                                            Next
                                            ' Progress is reported per table before the write. For
                                            ' example, the second of 4 tables reports 50.
                                            BackgroundWorker1.ReportProgress(Math.Ceiling((i + 1) / NewTable.Rows.Count * 100), "Mengcopy Data...")
                                            ' The bulk copy is given the largest timeout value, so
                                            ' large tables are not cut off by the default timeout.
                                            bulkCopy.BulkCopyTimeout = Integer.MaxValue
                                            bulkCopy.DestinationTableName = TableName
                                            ' All rows of the old table are written into the new
                                            ' one, with only the mapped columns sent.
                                            bulkCopy.WriteToServer(DestDs.Tables(TableName))
                                        End Using
                                    End If
                                End If

                            Next
                            BackgroundWorker1.ReportProgress(1, "Rename Database...")

                            ' The old database is dropped while the connection is still set to the
                            ' temporary database, so this connection does not hold the old one
                            ' open. Its name must be freed before the temporary database can be
                            ' renamed to it.
                            cmdString = My.Resources.DropDatabase.Replace("@dbname", oldDbName)
                            Adp.SelectCommand.CommandText = cmdString
                            Adp.SelectCommand.ExecuteNonQuery()

                            ' Brackets in both names are doubled before the temporary database
                            ' takes the old name, so the application's connection string finds the
                            ' upgraded database.
                            Adp.SelectCommand.CommandText = "ALTER DATABASE [" & newDbName.Replace("]", "]]") & "] MODIFY NAME = [" & oldDbName.Replace("]", "]]") & "]"
                            Adp.SelectCommand.ExecuteNonQuery()
                            BackgroundWorker1.ReportProgress(100, "Selesai...")
                            ' This is the only place the flag is set, so any failure in the steps
                            ' above leaves it False.
                            _IsDone = True

                        Catch ex As Exception
                            ' After this message the flag stays False, so RunWorkerCompleted does
                            ' not close the form.
                            MsgBox(ex.Message)
                        End Try

                    Else
                        ' When the database has no row in master_files, the warning is shown and
                        ' nothing after the backup is attempted.
                        MessageBox.ShowDatabaseNotFoundWarning()
                        Exit Sub
                    End If
                    DatabaseRow = Nothing

                End Using

            Catch ex As Exception
                ' Errors from opening the connection, creating the folder or taking the backup are
                ' shown here. The bar is then filled to 100 with an ERROR label, and the form's
                ' DialogResult is set to OK.
                MsgBox(ex.Message)
                BackgroundWorker1.ReportProgress(100, "ERROR...")
                DialogResult = DialogResult.OK
            End Try
        End Using

    End Sub

    ''' <summary>
    ''' The flag is written on the worker thread and read in RunWorkerCompleted on the UI thread
    ''' after the work has ended.
    ''' </summary>
    Private _IsDone As Boolean = False
    ''' <summary>
    ''' This runs on the UI thread for every ReportProgress call. The maximum is raised if a value
    ''' would exceed it, so the Value assignment never falls out of range on the high side.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        If ProgressBar1.Maximum < e.ProgressPercentage Then
            ProgressBar1.Maximum = e.ProgressPercentage
        End If

        ProgressBar1.Value = e.ProgressPercentage
        ' The label changes only when a text was sent with the report.
        If Not e.UserState Is Nothing Then
            DescriptionLabel.Text = e.UserState.ToString
        End If

    End Sub
    ''' <summary>
    ''' The success message names the target version from DatabaseVersion. The form can close here
    ''' because the worker is no longer busy, so FormClosing lets it through.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If _IsDone Then
            MsgBox("Upgrade database ke versi " & DatabaseVersion & " selesai", MsgBoxStyle.Information, MessageboxTitle)
            Me.Close()
        End If
    End Sub

End Class
