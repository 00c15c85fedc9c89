' Shows progress for one of two jobs: downloading a queue of update files one after another, or
' running a SQL database patch on a background worker. In download mode, Load starts the shared
' UpDateList at index idxs, and DownloadFile picks a local target path and starts an async
' WebClient transfer. Each completion handler then either moves to the next entry through
' DownloadComplete or clears the queue through DownloadFailed. After the last file, the stored
' database version may be raised to FolderVersion, and the process ends if a reinstall or
' self-update was flagged. In patch mode the worker's result is exposed through HasilUpdateDB and
' a Yes or No DialogResult.
Imports System.Net
Imports System.IO
Imports System.ComponentModel
Imports ZENTAVIO.AlriVio
Public Class DownloadProgressForm

    Enum ProgressKind As Byte
        ''' <summary>
        ''' Download dari updater.html
        ''' </summary>
        Download = 1
        ''' <summary>
        ''' Sql Patching
        ''' </summary>
        PatchSql
    End Enum

    ''' <summary>
    ''' Load reads this to decide which job runs, so it must be set before the form is shown.
    ''' </summary>
    Private _Type As ProgressKind = ProgressKind.Download
    Private _Query As String = ""
    Private _FolderVersion As String = ""
    ''' <summary>
    ''' Starts as True and is overwritten only by the patch worker, so in download mode
    ''' HasilUpdateDB stays True.
    ''' </summary>
    Private Hasil As Boolean = True

    Public Property Query() As String
        Get
            Return _Query
        End Get
        Set(ByVal value As String)
            _Query = value
        End Set
    End Property

    Public Property FolderVersion() As String
        Get
            Return _FolderVersion
        End Get
        Set(ByVal value As String)
            _FolderVersion = value
        End Set
    End Property

    Public Property ProgressType() As ProgressKind
        Get
            Return _Type
        End Get
        Set(ByVal value As ProgressKind)
            _Type = value
        End Set
    End Property

    ''' <summary>
    ''' The form cannot be closed while a transfer is running.
    ''' </summary>
    Private Sub DownloadProgressForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If client.IsBusy Then
            e.Cancel = True
        End If
    End Sub

    Public ReadOnly Property HasilUpdateDB As Boolean
        Get
            Return Hasil
        End Get
    End Property
    ''' <summary>
    ''' Because the field is WithEvents, assigning a new WebClient in DownloadFile moves the Handles
    ''' wiring to that instance.
    ''' </summary>
    Private WithEvents client As WebClient = wb

    ''' <summary>
    ''' idxs is shared state whose reset value is -1. With three queued files, finishing the third
    ''' makes idxs 3, and since 3 is not at most 2, the finishing branch runs.
    ''' </summary>
    Private Sub DownloadComplete()
        idxs += 1
        ' The finished client is disposed here; DownloadFile creates a fresh one for the next
        ' file.
        client.Dispose()
        If idxs <= UpDateList.Count - 1 Then
            ProgressBar1.Value = 0
            DownloadFile(UpDateList(idxs))
        Else
            idxs = -1
            UpDateList.Clear()
            If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\updater.html") Then
                My.Computer.FileSystem.DeleteFile(My.Application.Info.DirectoryPath & "\updater.html")
            End If
            If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\updater.txt") Then
                My.Computer.FileSystem.DeleteFile(My.Application.Info.DirectoryPath & "\updater.txt")
            End If
            ' Reads the version row with ID 1 and joins its four parts into a dotted string, so it
            ' can be compared with FolderVersion.
            Dim tmp = SQL.SelectObject(Of ZENTAVIO.Version)("SELECT * FROM [" + DbTable.Version + "] WHERE " + DbColumns.ID + "=1")
            If tmp IsNot Nothing Then
                Dim versi As String = CStr(tmp.Major) + "." + CStr(tmp.Minor) + "." + CStr(tmp.Build) + "." + CStr(tmp.MinorRevision)
                If SQL.CompareDatabaseWithApp(versi, FolderVersion) = ZENTAVIO.AlriVio.Query.DatabaseVersionComparerType.SQLGreaterThanApp Then
                    ' FolderVersion needs at least four dot-separated integers, or the indexing
                    ' and CInt calls throw.
                    Dim arr = FolderVersion.Split(".")
                    tmp.Major = CInt(arr(0))
                    tmp.Minor = CInt(arr(1))
                    tmp.Build = CInt(arr(2))
                    tmp.MinorRevision = CInt(arr(3))
                    tmp.Remarks = GlobalUpdateInfo2
                    arr = Nothing
                    SQL.Update(tmp)
                End If
            Else
            End If
            ' End stops the process right after the helper is launched. Reinstall is checked
            ' first, so it wins over self-update. The flags are reset only when neither is set.
            If IsReinstall Then
                Process.Start(My.Application.Info.DirectoryPath & "\installer.exe")
                End
            Else
                If IsSelfUpdate Then
                    Process.Start(My.Application.Info.DirectoryPath & "\updater.exe", "xhasd123")
                    End
                End If
            End If
            IsReinstall = False
            IsSelfUpdate = False
            IsUpToDate = True
        End If
    End Sub
    Private Sub client_DownloadDataCompleted(sender As Object, e As DownloadDataCompletedEventArgs) Handles client.DownloadDataCompleted

    End Sub

    ''' <summary>
    ''' Stops the whole queue, not just the current file. A cancellation with no exception shows
    ''' "Download cancelled".
    ''' </summary>
    Private Sub DownloadFailed(err As Exception)
        idxs = -1
        UpDateList.Clear()
        IsReinstall = False
        IsSelfUpdate = False
        client.Dispose()
        Label2.Text = If(err IsNot Nothing, err.Message, "Download cancelled")
    End Sub

    Private Sub wb_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles client.DownloadFileCompleted
        If e.Error IsNot Nothing OrElse e.Cancelled Then
            DownloadFailed(e.Error)
            Exit Sub
        End If
        DownloadComplete()
    End Sub

    ''' <summary>
    ''' The percentage is rounded up. For example, 1500 of 4000 bytes gives 37.5, which becomes 38%.
    ''' When the size is unknown (-1), only the label changes.
    ''' </summary>
    Private Sub wb_DownloadProgressChanged(sender As Object, e As System.Net.DownloadProgressChangedEventArgs) Handles client.DownloadProgressChanged
        Dim i As Integer
        If (e.BytesReceived > 0) Then
            If TypeOf e.UserState Is UpdateFiles Then
                Dim tmp As UpdateFiles = CType(e.UserState, UpdateFiles)
                Label2.Text = tmp.Info & " " & e.BytesReceived.ToString & "/" & CStr(tmp.TotalByte)
                If tmp.TotalByte <> -1 Then
                    i = Math.Ceiling(e.BytesReceived / tmp.TotalByte * 100)
                    ProgressBar1.Value = i
                    Label1.Text = i & "%"
                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Strips PathServer from the URL, turns forward slashes into backslashes and resolves the
    ''' result under the application folder. For example, a URL of PathServer plus "Reports/a.rpt"
    ''' maps to appdir\Reports\a.rpt. Segments that resolve outside that folder raise IOException.
    ''' basePath ends with a separator, so a sibling folder whose name starts the same way is
    ''' rejected too.
    ''' </summary>
    Private Function ServerFilePath(file As UpdateFiles) As String
        Dim basePath As String = Path.GetFullPath(My.Application.Info.DirectoryPath).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim relative As String = file.Url.Replace(file.PathServer, "").Replace("/", "\").TrimStart("\"c)
        Dim fullPath As String = Path.GetFullPath(Path.Combine(basePath, relative))
        If Not fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("Update file path is outside the application folder: " & file.Url)
        End If
        Return fullPath
    End Function

    ''' <summary>
    ''' Chooses the target by file name. The application's own exe and any DLL go to a
    ''' "tmp"-prefixed name and set IsSelfUpdate. installer.exe sets IsReinstall. Reports go to
    ''' ReportFolder unless the default report path is used. XML files are fetched as text.
    ''' </summary>
    Public Sub DownloadFile(file As UpdateFiles)
        Dim tmpfile = ""
        Dim patch = ""
        Dim uri As New Uri(file.Url)
        Dim wb As New WebClient
        Me.client = wb
        Dim fileName As String = Path.GetFileName(uri.LocalPath)
        If fileName.ToUpper = My.Application.Info.AssemblyName.ToUpper & ".EXE" Then
            patch = My.Application.Info.DirectoryPath & "\" & "tmp" & fileName
            IsSelfUpdate = True
        ElseIf fileName.ToUpper = "INSTALLER.EXE" Then
            patch = ServerFilePath(file)
            IsReinstall = True
        ElseIf Strings.Right(fileName, 4).ToLower = ".dll" Then
            patch = My.Application.Info.DirectoryPath & "\" & "tmp" & fileName
            IsSelfUpdate = True
        ElseIf Strings.Right(fileName, 4).ToLower = ".rpt" Then
            If MySettings.IsDefaultReportPath Then
                patch = ServerFilePath(file)
            Else
                patch = MySettings.ReportFolder & "\" & fileName
            End If
        ElseIf Strings.Right(fileName, 5).ToLower = ".repx" Then
            If MySettings.IsDefaultReportPath Then
                patch = ServerFilePath(file)
            Else
                patch = MySettings.ReportFolder & "\" & fileName
            End If
        ElseIf fileName.ToUpper = "QUERYLIST.XML" Then
            patch = ServerFilePath(file)
            ' Any existing file is removed first because the string-completion handler appends to
            ' this path.
            If My.Computer.FileSystem.FileExists(patch) Then
                My.Computer.FileSystem.DeleteFile(patch)
            End If
            Dim q = patch
            wb.DownloadStringAsync(New Uri(file.Url), q)
            IsUpToDate = False
            Exit Sub
        ElseIf Strings.Right(fileName, 4).ToLower = ".xml" Then
            patch = ServerFilePath(file)
            If My.Computer.FileSystem.FileExists(patch) Then
                My.Computer.FileSystem.DeleteFile(patch)
            End If
            Dim q = patch
            wb.DownloadStringAsync(New Uri(file.Url), q)
            IsUpToDate = False
            Exit Sub
        Else
            patch = ServerFilePath(file)
        End If
        ' If the existing target cannot be deleted, the download goes to a "tmp"-prefixed name and
        ' is treated as a self-update.
        If My.Computer.FileSystem.FileExists(patch) Then
            Try
                My.Computer.FileSystem.DeleteFile(patch)
            Catch ex As Exception
                patch = My.Application.Info.DirectoryPath & "\" & "tmp" & fileName
                IsSelfUpdate = True
            End Try
        End If
        Dim info As String = "Downloading " & fileName & "..."
        ' A non-numeric reply from the server is stored as -1, which the progress handler reads as
        ' an unknown size.
        Dim ukuran As String = ReadFromServer("filesize=" & file.Url)
        If IsNumeric(ukuran) Then
            file.TotalByte = CLng(ukuran)
        Else
            file.TotalByte = -1
        End If
        file.Info = info
        ' Passing file as the user state lets the progress handler read its Info and TotalByte.
        wb.DownloadFileAsync(New Uri(file.Url), patch, file)
        IsUpToDate = False
    End Sub

    ''' <summary>
    ''' In download mode, incrementing idxs from its reset value of -1 starts the queue at its first
    ''' entry.
    ''' </summary>
    Private Sub DownloadProgressForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not Me.IsInitializing Then SetStatusLoading()
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        GlobalModule.SetFormIcon(Me)
        If _Type = ProgressKind.Download Then
            idxs += 1
            DownloadFile(UpDateList(idxs))
        ElseIf _Type = ProgressKind.PatchSql Then
            BackgroundWorker1.RunWorkerAsync()
        End If
        If Not Me.IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' The timeout is raised to 300 for the patch and restored in Finally, even when UpdateDatabase
    ''' throws.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim temp = SQL.TimeOut
        SQL.TimeOut = 300
        Try
            Hasil = SQL.UpdateDatabase(Query, FolderVersion, BackgroundWorker1)
        Finally
            SQL.TimeOut = temp
        End Try
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
        Label2.Text = e.UserState.ToString
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' An exception escaping DoWork counts as a failed update.
        If e.Error IsNot Nothing Then Hasil = False
        If Hasil Then
            Me.DialogResult = DialogResult.Yes
            Me.Close()
        Else
            Me.DialogResult = DialogResult.No
            Me.Close()
        End If
    End Sub

    Private Sub client_DownloadStringCompleted(sender As Object, e As DownloadStringCompletedEventArgs) Handles client.DownloadStringCompleted
        If e.Error IsNot Nothing OrElse e.Cancelled Then
            DownloadFailed(e.Error)
            Exit Sub
        End If
        ' Writes in append mode to the path carried in UserState, which depends on DownloadFile
        ' having deleted any old copy.
        My.Computer.FileSystem.WriteAllText(e.UserState.ToString, e.Result, True)
        DownloadComplete()
    End Sub
End Class
