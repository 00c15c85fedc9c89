' Runs a SuperSocket chat server that tracks signed-in users, keeps per-user profile data and
' friend groups in two DataTables, and relays each incoming message to other sessions. Start
' configures the server, starts a ping timer, loads both tables from a password-protected zip
' archive and then starts listening. Each request handler changes the buddy list, the group list
' and the tables under one shared lock, writes every change back to disk, and only then serializes
' the message with snapshots of both lists and sends it out. When a session closes, its buddy
' entry is removed and a sign-out notice goes to the remaining sessions.
Imports System.Threading
Imports SuperSocket.SocketBase.Config
Imports SuperSocket.SocketBase
Imports System.IO
Imports DevExpress.Compression
Imports System.Data.Common
Imports System.Data
Imports System.Data.SqlClient

Namespace LANNEVELServer
''' <summary>
''' Sessions are AppSessionInherit and requests are StringRequestInherit; the requests are built by
''' the filter factory handed to the base constructor.
''' </summary>
Public Class AppServerInherit
    Inherits AppServer(Of AppSessionInherit, StringRequestInherit)

    Private _SyncObject As New Object() '' Each session runs on a thread of its own: the buddy list, the groups and the tables change under this lock
    ''' <summary>
    ''' Holds one Buddy per SignIn request, each tagged with the session ID it arrived on.
    ''' RemoveBuddy drops entries by that ID when the session closes. Every outgoing message carries
    ''' this list.
    ''' </summary>
    Private DataListOfBuddy As New List(Of Buddy)
    ''' <summary>
    ''' Built from _GroupData by GetAllGroup at load time and then kept in step with its rows by the
    ''' request handler. Each entry links an owner user name to a friend user name under a group
    ''' number and name.
    ''' </summary>
    Private ListOfGroup As List(Of Group)
    ''' <summary>
    ''' Both tables live in Dataset and are fetched by name in ReadUserDataXML, so loadData must add
    ''' them first.
    ''' </summary>
    Private _UserData As DataTable
    Private _GroupData As DataTable
    ''' <summary>
    ''' Ends with a backslash, so the file names below are appended straight onto it.
    ''' </summary>
    Private _MyPath As String = My.Application.Info.DirectoryPath & "\"
    Private _XMLFile As String = "UserData.xml"
    Private _GroupXMLFile As String = "GroupData.xml"

    Private Dataset As New DataSet
    Public Enum DatabaseType
        XML = 1
        SQlServer = 2
        MySqL = 3
    End Enum

    ''' <summary>
    ''' Chooses the storage branch taken by loadData and SaveContact.
    ''' </summary>
    Public Property DBType As DatabaseType

    Public Sub New()
        MyBase.New(New ReceiveFilterFactoryInherit())
    End Sub
    Private UserDataTableName As String = "UserData"
    Private GroupDataName As String = "GroupData"
    ''' <summary>
    ''' Order matters here. The archive is extracted first, which yields the plain XML files. The
    ''' two Load methods then read and delete those files. The Add*Settings calls add any columns
    ''' still missing, and only then is the in-memory group list built from the filled table.
    ''' </summary>
    Public Sub ReadUserDataXML()
        _UserData = Dataset.Tables(UserDataTableName)
        _GroupData = Dataset.Tables(GroupDataName)

        ' Checks for the archive written by EncryptXML, whose file name is the bare table name
        ' without an extension. Extraction drops UserData.xml and GroupData.xml beside it.
        If (My.Computer.FileSystem.FileExists(_MyPath & UserDataTableName)) Then DecryptXml(_MyPath & UserDataTableName)


        LoadXML()
        LoadGroupXML()
        AddSettings()
        AddGroupSettings()
        ListOfGroup = GetAllGroup(_GroupData)
    End Sub

    Public Sub LoadGroupXML()
        Dim FilePath As String = _MyPath & _GroupXMLFile
        ' The schema is read before the data, so column types and constraints come from the saved
        ' file. The plain file is deleted right after loading, which leaves only the archive on
        ' disk.
        If (My.Computer.FileSystem.FileExists(FilePath)) Then
            _GroupData.ReadXmlSchema(FilePath)
            _GroupData.ReadXml(FilePath)
            My.Computer.FileSystem.DeleteFile(FilePath)
        Else

        End If


    End Sub
    Public Sub LoadXML()
        If (My.Computer.FileSystem.FileExists(_MyPath & _XMLFile)) Then
            _UserData.ReadXmlSchema(_MyPath & _XMLFile)
            _UserData.ReadXml(_MyPath & _XMLFile)
            My.Computer.FileSystem.DeleteFile(_MyPath & _XMLFile)
        Else
            ' Runs only when no saved file exists. On a fresh, empty table the new UserName column
            ' becomes column 0 and is made the sole primary key, so adding a second row with the
            ' same user name throws a ConstraintException.
            If (Not (_UserData.Columns.Count <> 0 AndAlso _UserData.Columns.IndexOf(ColumnName.UserName) <> -1)) Then
                Dim PkCol As New DataColumn(ColumnName.UserName)
                _UserData.Columns.Add(PkCol)
                Dim ColArray(0) As DataColumn
                ColArray(0) = _UserData.Columns(0)
                _UserData.PrimaryKey = ColArray
                ColArray = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds the column only when it is missing, so running it again after an XML load changes
    ''' nothing. The Image column is typed as a byte array; every other column keeps the default
    ''' String type.
    ''' </summary>
    Public Sub AddSettings(SettingName As String, Datatable As DataTable)
        If (Datatable.Columns.IndexOf(SettingName) = -1) Then
            Dim ColData As New DataColumn(SettingName)
            If (SettingName = ColumnName.Image) Then
                ColData.DataType = GetType(Byte())
            End If
            Datatable.Columns.Add(ColData)
        End If

    End Sub

    Public Sub DeleteSettings(SettingName As String)
        If (_UserData.Columns.IndexOf(SettingName) > -1) Then
            _UserData.Columns.Remove(SettingName)
        End If
    End Sub


    ''' <summary>
    ''' A Nothing row is ignored. A byte array is stored as is. A Nothing value leaves the column's
    ''' current content untouched, so fields that were never set keep their stored value. Any other
    ''' value is stored as text.
    ''' </summary>
    Public Sub SetValue(SettingName As String, value As Object, ByRef dr As DataRow)
        If (Not dr Is Nothing) Then
            If (TypeOf value Is Byte()) Then
                dr(SettingName) = value
            ElseIf (Not value Is Nothing) Then
                dr(SettingName) = ConvertObjectToString(value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Booleans pass through CByte, so True becomes "255" and False becomes "0"; every other type
    ''' uses its own ToString.
    ''' </summary>
    Private Function ConvertObjectToString(obj As Object) As String
        If (TypeOf obj Is Boolean) Then
            Return CByte(obj).ToString
        Else
            Return obj.ToString
        End If
    End Function


    ''' <summary>
    ''' Both tables are written with their schema so LoadXML and LoadGroupXML can rebuild column
    ''' types and keys. Both files must exist before EncryptXML runs so that one archive holds them
    ''' together.
    ''' </summary>
    Public Sub SaveXML()

        Dim txtWriter As StreamWriter = New StreamWriter(_MyPath & _XMLFile)
        _UserData.WriteXml(txtWriter, XmlWriteMode.WriteSchema)
        txtWriter.Dispose()

        Dim txtWriter2 As StreamWriter = New StreamWriter(_MyPath & _GroupXMLFile)
        _GroupData.WriteXml(txtWriter2, XmlWriteMode.WriteSchema)
        txtWriter2.Dispose()


        If (My.Computer.FileSystem.FileExists(_MyPath & _XMLFile) AndAlso My.Computer.FileSystem.FileExists(_MyPath & _GroupXMLFile)) Then
            EncryptXML(_MyPath & _XMLFile, _MyPath & _GroupXMLFile)
        ElseIf (My.Computer.FileSystem.FileExists(_MyPath & _XMLFile)) Then
            EncryptXML(_MyPath & _XMLFile)
        End If

    End Sub

    Private _EncryptXMLPath As String
    ''' <summary>
    ''' Zips one or two files under their bare names, with AES-128 and the password from
    ''' GlobalModule. The archive is saved as "UserData" in the application folder, which is exactly
    ''' where ReadUserDataXML looks for it. The plain source files are deleted afterwards.
    ''' </summary>
    Public Sub EncryptXML(sourceFiles As String, Optional SourceFile2 As String = "")
        ' Create a new archive.
        Dim zip As ZipArchive = New ZipArchive()
        Try
            ' _MyPath ends with a backslash, so GetDirectoryName returns the folder itself. For
            ' example, "C:\App\" becomes "C:\App", and adding a backslash gives back "C:\App\".
            Dim directoryPath As String = Path.GetDirectoryName(_MyPath) & "\"
            ' Add the file.
            Dim fileItem1 As ZipFileItem = zip.AddFile(sourceFiles)

            ' Save the item to a different name in the archive.
            fileItem1.Name = Path.GetFileName(sourceFiles)

            ' An empty or blank second path means only the user file is archived.
            If (Not SourceFile2 Is Nothing AndAlso SourceFile2.Trim <> "") Then

                Dim fileItem2 As ZipFileItem = zip.AddFile(SourceFile2)
                fileItem2.Name = Path.GetFileName(SourceFile2)
            End If

            zip.EncryptionType = EncryptionType.Aes128
            zip.Password = GlobalModule.EncryptionPassword
            ' The archive is saved under the user table's name, not under either XML name, so it
            ' cannot be confused with the extracted files.
            zip.FileName = System.IO.Path.GetFileName(UserDataTableName)
            zip.Save(directoryPath & zip.FileName)
            If (My.Computer.FileSystem.FileExists(sourceFiles)) Then
                File.Delete(sourceFiles)
            End If
            If (Not SourceFile2 Is Nothing AndAlso SourceFile2.Trim <> "") Then
                If (My.Computer.FileSystem.FileExists(SourceFile2)) Then
                    File.Delete(SourceFile2)
                End If
            End If
        Finally
            If (Not zip Is Nothing) Then DirectCast(zip, IDisposable).Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Extracts every item into the archive's own folder and returns the path of the last item
    ''' extracted, or "" for an empty archive. ReadUserDataXML ignores that return value.
    ''' </summary>
    Private Function DecryptXml(pathToZipArchive As String) As String
        ' Load a zip archive. 
        Dim Result As String = ""
        Dim zip As ZipArchive = ZipArchive.Read(pathToZipArchive)

        Try
            Dim directoryPath As String = Path.GetDirectoryName(pathToZipArchive) & "\"
            ' Set the password.
            zip.EncryptionType = EncryptionType.Aes128
            zip.Password = GlobalModule.EncryptionPassword

            For Each item As ZipItem In zip
                ' Extract the zip file content.
                item.Extract(directoryPath)
                Result = directoryPath & item.Name
            Next
            zip.Dispose()
        Finally
            If (Not zip Is Nothing) Then DirectCast(zip, IDisposable).Dispose()
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Guarantees the four columns that the group Select filters and GetAllGroup read by name.
    ''' </summary>
    Public Sub AddGroupSettings()
        AddSettings(ColumnName.UserName, _GroupData)
        AddSettings(ColumnName.FriendUserName, _GroupData)
        AddSettings(ColumnName.GroupNo, _GroupData)
        AddSettings(ColumnName.GroupName, _GroupData)
    End Sub
    ''' <summary>
    ''' Guarantees the columns that UpdateUserData writes and UpdateBuddy reads. On a fresh table
    ''' UserName is already present from LoadXML, so it stays column 0.
    ''' </summary>
    Public Sub AddSettings()
        AddSettings(ColumnName.UserName, _UserData)
        AddSettings(ColumnName.Status, _UserData)
        AddSettings(ColumnName.Image, _UserData)

        AddSettings(ColumnName.GroupNo, _UserData)
        AddSettings(ColumnName.GroupName, _UserData)
        AddSettings(ColumnName.DisplayName, _UserData)
        AddSettings(ColumnName.CustomStatus, _UserData)
    End Sub

    ''' <summary>
    ''' Called from Start before the base server starts, so the tables are filled before the first
    ''' request can reach them.
    ''' </summary>
    Private Sub loadData()
        'setup Data 
        Dim dtUserData As New Data.DataTable
        Dim dtGroupData As New Data.DataTable

        dtUserData.TableName = UserDataTableName
        Dataset.Tables.Add(dtUserData)

        dtGroupData.TableName = GroupDataName
        Dataset.Tables.Add(dtGroupData)

        Select Case _DBType
            Case DatabaseType.XML
                ReadUserDataXML()
            Case DatabaseType.SQlServer

            Case DatabaseType.MySqL

        End Select

    End Sub
    ''' <summary>
    ''' Called after every row change, so each edit rewrites both XML files and the archive in full.
    ''' </summary>
    Private Sub SaveContact()
        Select Case _DBType
            Case DatabaseType.XML
                SaveXML()
            Case DatabaseType.SQlServer

            Case DatabaseType.MySqL

        End Select

    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value stays inside the quoted literal of a DataTable.Select
    ''' expression. For example, O'Neil becomes O''Neil, giving UserName = 'O''Neil'. Nothing
    ''' becomes "".
    ''' </summary>
    Private Function EscapeFilterValue(Value As String) As String
        Return If(Value, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Any request resets PingCount, which keeps an active session from being closed by Pinging.
    ''' State changes happen under the lock; relaying happens after it, with the message serialized
    ''' under the same lock inside CreateMessage.
    ''' </summary>
    Private Sub AppServerInherit_NewRequestReceived(session As AppSessionInherit, requestInfo As StringRequestInherit) Handles Me.NewRequestReceived
        If (session Is Nothing) Then Exit Sub
        session.PingCount = 0
        SyncLock _SyncObject
            ' On sign-in, a stored profile row is copied onto the new buddy, and a missing row is
            ' created with the display name set to the user name. Each SignIn appends a new buddy
            ' entry.
            If (requestInfo.Message.Key = Message.EnumKey.SignIn) Then
                session.UserName = requestInfo.Message.FromUserName
                Dim SessionBuddy As New Buddy(session.UserName, session.SessionID)
                SessionBuddy.DisplayName = session.UserName
                If (_UserData IsNot Nothing AndAlso _UserData.Rows.Count > 0) Then
                    Dim UserDataDr() As DataRow = _UserData.Select(ColumnName.UserName & " = '" & EscapeFilterValue(session.UserName) & "'")
                    If (Not UserDataDr Is Nothing AndAlso UserDataDr.Count > 0) Then
                        Dim Dr As DataRow = UserDataDr(0)

                        UpdateBuddy(SessionBuddy, Dr)
                    Else
                        AddUserData(SessionBuddy)
                    End If
                Else
                    AddUserData(SessionBuddy)
                End If
                DataListOfBuddy.Add(SessionBuddy)

            ElseIf (requestInfo.Message.Key = Message.EnumKey.ReceivePing) Then
                Console.WriteLine("reply Ping")
                If (Not session Is Nothing) Then
                    Exit Sub
                End If
                Exit Sub

            ElseIf (requestInfo.Message.Key = Message.EnumKey.Ping) Then
                Console.WriteLine("Get Ping")
                Dim data As Byte() = CreateMessage(requestInfo.Message.MessageText, Message.EnumKey.ReceivePing, session)

                If (Not session Is Nothing) Then
                    session.Send(data, 0, data.Length)
                    Exit Sub
                End If

            ElseIf (requestInfo.Message.Key = Message.EnumKey.UpdateStatus) Then
                If (DataListOfBuddy IsNot Nothing AndAlso DataListOfBuddy.Count > 0) Then

                    Dim data = (From p As Buddy In DataListOfBuddy Where p.UserName = session.UserName Select p).FirstOrDefault
                    If (Not data Is Nothing) Then
                        data.Status = requestInfo.Message.MessageText

                        'Update XML
                        Dim UserDataDr() As DataRow = _UserData.Select(ColumnName.UserName & " = '" & EscapeFilterValue(session.UserName) & "'")
                        If (Not UserDataDr Is Nothing AndAlso UserDataDr.Count > 0) Then
                            UpdateUserData(data, UserDataDr(0))
                        End If

                    End If
                End If

            ElseIf (requestInfo.Message.Key = Message.EnumKey.UpdateCustomStatus) Then
                If (DataListOfBuddy IsNot Nothing AndAlso DataListOfBuddy.Count > 0) Then

                    Dim data = (From p As Buddy In DataListOfBuddy Where p.UserName = session.UserName Select p).FirstOrDefault
                    If (Not data Is Nothing) Then

                        data.CustomStatus = requestInfo.Message.MessageText
                        'Update XML

                        Dim UserDataDr() As DataRow = _UserData.Select(ColumnName.UserName & " = '" & EscapeFilterValue(session.UserName) & "'")
                        If (Not UserDataDr Is Nothing AndAlso UserDataDr.Count > 0) Then
                            UpdateUserData(data, UserDataDr(0))
                        End If

                    End If
                End If

            ElseIf (requestInfo.Message.Key = Message.EnumKey.UpdateImage) Then
                If (DataListOfBuddy IsNot Nothing AndAlso DataListOfBuddy.Count > 0) Then

                    Dim data = (From p As Buddy In DataListOfBuddy Where p.UserName = session.UserName Select p).FirstOrDefault
                    If (Not data Is Nothing) Then
                        data.Image = requestInfo.Message.MessageText

                        'Update XML
                        Dim UserDataDr() As DataRow = _UserData.Select(ColumnName.UserName & " = '" & EscapeFilterValue(session.UserName) & "'")
                        If (Not UserDataDr Is Nothing AndAlso UserDataDr.Count > 0) Then
                            UpdateUserData(data, UserDataDr(0))
                        End If

                    End If
                End If

            ElseIf (requestInfo.Message.Key = Message.EnumKey.UpdateDisplayName) Then
                If (DataListOfBuddy IsNot Nothing AndAlso DataListOfBuddy.Count > 0) Then

                    Dim data = (From p As Buddy In DataListOfBuddy Where p.UserName = session.UserName Select p).FirstOrDefault
                    If (Not data Is Nothing) Then
                        data.DisplayName = requestInfo.Message.MessageText

                        Dim UserDataDr() As DataRow = _UserData.Select(ColumnName.UserName & " = '" & EscapeFilterValue(session.UserName) & "'")
                        If (Not UserDataDr Is Nothing AndAlso UserDataDr.Count > 0) Then
                            UpdateUserData(data, UserDataDr(0))
                        End If

                    End If
                End If
            ElseIf (requestInfo.Message.Key = Message.EnumKey.UpdateGroupNo) Then
                ' MessageText is converted to a Group here, so the client must send a Group
                ' object. A group entry is keyed by owner and friend (SendTo). An existing entry
                ' is updated in place; otherwise a new entry and row are added. Nothing happens
                ' while the group list is empty.
                If (ListOfGroup IsNot Nothing AndAlso ListOfGroup.Count > 0) Then
                    Dim data As Group = requestInfo.Message.MessageText
                    Dim ExistingGroup = (From p As Group In ListOfGroup Where p.UserName = session.UserName AndAlso p.FriendUserName IsNot Nothing AndAlso p.FriendUserName = requestInfo.Message.SendTo Select p).FirstOrDefault
                    If (Not ExistingGroup Is Nothing) Then
                        ExistingGroup.GroupName = data.GroupName
                        ExistingGroup.GroupNo = data.GroupNo
                        Dim GroupDataDr() As DataRow = _GroupData.Select(ColumnName.UserName & " = '" & EscapeFilterValue(session.UserName) & "' AND " & ColumnName.FriendUserName & " ='" & EscapeFilterValue(requestInfo.Message.SendTo) & "'")
                        If (Not GroupDataDr Is Nothing AndAlso GroupDataDr.Count > 0) Then
                            UpdateGroupData(ExistingGroup, GroupDataDr(0))
                        End If
                    Else
                        Dim NewGroup As New Group(session.UserName)
                        NewGroup.GroupNo = data.GroupNo
                        NewGroup.GroupName = data.GroupName
                        NewGroup.FriendUserName = requestInfo.Message.SendTo
                        ListOfGroup.Add(NewGroup)
                        AddUserData(NewGroup)

                    End If
                End If

            ElseIf (requestInfo.Message.Key = Message.EnumKey.UpdateGroupName) Then
                ' Renames every entry this user owns under the given group number, updating each
                ' matching row by owner and friend name.
                If (ListOfGroup IsNot Nothing AndAlso ListOfGroup.Count > 0) Then
                    Dim data As Group = requestInfo.Message.MessageText
                    Dim MatchingGroups As List(Of Group) = (From p As Group In ListOfGroup Where p.UserName = session.UserName AndAlso p.GroupNo = data.GroupNo Select p).ToList
                    If (Not MatchingGroups Is Nothing AndAlso MatchingGroups.Count > 0) Then
                        For I As Integer = 0 To MatchingGroups.Count - 1
                            Dim SingleGroup As Group = MatchingGroups(I)
                            SingleGroup.GroupName = data.GroupName
                            Dim GroupDataDr() As DataRow = _GroupData.Select(ColumnName.UserName & " = '" & EscapeFilterValue(session.UserName) & "' AND " & ColumnName.FriendUserName & " = '" & EscapeFilterValue(SingleGroup.FriendUserName) & "'")
                            If (Not GroupDataDr Is Nothing AndAlso GroupDataDr.Count > 0) Then
                                UpdateGroupData(SingleGroup, GroupDataDr(0))
                            End If

                        Next
                    End If
                End If
            ElseIf (requestInfo.Message.Key = Message.EnumKey.CreateGroup) Then
                ' The new number is the highest GroupNo across all users plus one, or 1 when no
                ' groups exist. For example, existing numbers 1, 3 and 7 give 8. FriendUserName
                ' stays Nothing, so SetValue leaves that column DBNull.
                Dim NewGroup As New Group(session.UserName)
                Dim AllGroups As List(Of Group) = (From p As Group In ListOfGroup Select p).ToList
                NewGroup.GroupNo = 1
                If (Not AllGroups Is Nothing AndAlso AllGroups.Count > 0) Then
                    Dim Item As Group = (From x As Group In AllGroups Order By x.GroupNo Descending).FirstOrDefault
                    If (Not Item Is Nothing) Then
                        NewGroup.GroupNo = Item.GroupNo + 1
                    End If
                End If
                NewGroup.GroupName = requestInfo.Message.MessageText

                ListOfGroup.Add(NewGroup)
                AddUserData(NewGroup)
            ElseIf (requestInfo.Message.Key = Message.EnumKey.DeleteGroupNo) Then
                If (ListOfGroup IsNot Nothing AndAlso ListOfGroup.Count > 0) Then
                    ' Removes only the first entry matching owner and friend from the list,
                    ' together with its matching row.
                    Dim data = (From p As Group In ListOfGroup Where p.UserName = session.UserName AndAlso p.FriendUserName = requestInfo.Message.SendTo Select p).FirstOrDefault
                    If (Not data Is Nothing) Then
                        ListOfGroup.Remove(data)

                        Dim GroupDataDr() As DataRow = _GroupData.Select(ColumnName.UserName & " = '" & EscapeFilterValue(session.UserName) & "' AND " _
                                                                          & ColumnName.FriendUserName & " = '" & EscapeFilterValue(requestInfo.Message.SendTo) & "'")

                        If (Not GroupDataDr Is Nothing AndAlso GroupDataDr.Count > 0) Then
                            RemoveData(_GroupData, GroupDataDr(0))
                        End If
                    End If
                End If

            End If
        End SyncLock

        ' CreateMessage stamps the incoming message and attaches the current lists to it.
        Dim data1 As Byte() = CreateMessage(requestInfo.Message)
        If (Not requestInfo.Message Is Nothing) Then

            Dim ListOfSessons As List(Of AppSessionInherit) = GetAllSessions().ToList()

            ' A whisper goes to every session signed in under the SendTo name. All other keys go
            ' to every session except the sender.
            If (requestInfo.Message.Key = Message.EnumKey.Whisper) Then
                Dim listOfBuddy As List(Of AppSessionInherit) = (From p As AppSessionInherit In ListOfSessons Where p.UserName = requestInfo.Message.SendTo Select p).ToList()

                For Each item As AppSessionInherit In listOfBuddy
                    item.Send(data1, 0, data1.Length)
                Next

            Else
                If (ListOfSessons IsNot Nothing AndAlso ListOfSessons.Count > 0) Then
                    ListOfSessons = (From p As AppSessionInherit In ListOfSessons Where p.SessionID <> session.SessionID Select p).ToList()
                End If

                For Each item As AppSessionInherit In ListOfSessons
                    item.Send(data1, 0, data1.Length)
                Next
            End If


            ' Both branches echo the message back to the sender, including whispers and sign-ins;
            ' they differ only in what they log.
            If (requestInfo.Message.Key <> Message.EnumKey.SignIn) Then
                session.Send(data1, 0, data1.Length)
                If (TypeOf requestInfo.Message.MessageText Is String) Then Console.WriteLine(session.SessionID & " : " & requestInfo.Message.MessageText)
            Else
                session.Send(data1, 0, data1.Length)
                Console.WriteLine(session.SessionID & " UserName = " & session.UserName)

            End If
        End If


    End Sub
    ''' <summary>
    ''' Does nothing and saves nothing when the table is Nothing.
    ''' </summary>
    Private Sub RemoveData(Dt As DataTable, row As DataRow)
        If (Not Dt Is Nothing) Then
            Dt.Rows.Remove(row)
            SaveContact()
        End If
    End Sub
    ''' <summary>
    ''' Writes only the group name and number; owner and friend are the lookup keys and stay as they
    ''' are.
    ''' </summary>
    Private Sub UpdateGroupData(Buddy As Group, ByRef Dr As DataRow)

        SetValue(ColumnName.GroupName, Buddy.GroupName, Dr)
        SetValue(ColumnName.GroupNo, Buddy.GroupNo, Dr)
        SaveContact()

    End Sub
    ''' <summary>
    ''' Fields that are Nothing on the buddy are skipped by SetValue, so the row keeps their stored
    ''' values.
    ''' </summary>
    Private Sub UpdateUserData(Buddy As Buddy, ByRef Dr As DataRow)

        SetValue(ColumnName.UserName, Buddy.UserName, Dr)
        SetValue(ColumnName.DisplayName, Buddy.DisplayName, Dr)
        SetValue(ColumnName.CustomStatus, Buddy.CustomStatus, Dr)
        SetValue(ColumnName.Image, Buddy.Image, Dr)

        SetValue(ColumnName.Status, Buddy.Status, Dr)
        SaveContact()

    End Sub
    ''' <summary>
    ''' Called only when no row exists for the user name, so the primary key on UserName is not
    ''' violated. The display name starts out equal to the user name.
    ''' </summary>
    Private Sub AddUserData(Buddy As Buddy)
        If Not (Buddy Is Nothing) Then
            Dim Dr As DataRow = _UserData.NewRow
            SetValue(ColumnName.UserName, Buddy.UserName, Dr)
            SetValue(ColumnName.DisplayName, Buddy.UserName, Dr)
            _UserData.Rows.Add(Dr)
            SaveContact()
        End If
    End Sub

    ''' <summary>
    ''' Persists a group entry as a new row in the group table.
    ''' </summary>
    Private Sub AddUserData(NewGroup As Group)
        If (Not NewGroup Is Nothing) Then
            Dim Dr As DataRow = _GroupData.NewRow
            SetValue(ColumnName.UserName, NewGroup.UserName, Dr)
            SetValue(ColumnName.GroupName, NewGroup.GroupName, Dr)
            SetValue(ColumnName.GroupNo, NewGroup.GroupNo, Dr)
            SetValue(ColumnName.FriendUserName, NewGroup.FriendUserName, Dr)
            _GroupData.Rows.Add(Dr)
            SaveContact()
        End If

    End Sub

    Private Function CheckDataRowHasColumn(Dr As DataRow, ColumnName As String) As Boolean
        Return Dr.Table.Columns.Contains(ColumnName)
    End Function

    ''' <summary>
    ''' Copies stored non-null profile fields onto a freshly signed-in buddy, checking first that
    ''' each column exists so that tables loaded from older files do not throw.
    ''' </summary>
    Private Sub UpdateBuddy(ByRef Buddy As Buddy, Dr As DataRow)
        If (Not Buddy Is Nothing) Then

            If (CheckDataRowHasColumn(Dr, ColumnName.CustomStatus) AndAlso (Not IsDBNull(Dr(ColumnName.CustomStatus)))) Then
                Buddy.CustomStatus = Dr(ColumnName.CustomStatus).ToString
            End If
            If (CheckDataRowHasColumn(Dr, ColumnName.DisplayName) AndAlso (Not IsDBNull(Dr(ColumnName.DisplayName)))) Then
                Buddy.DisplayName = Dr(ColumnName.DisplayName).ToString
            End If
            If (CheckDataRowHasColumn(Dr, ColumnName.GroupName) AndAlso (Not IsDBNull(Dr(ColumnName.GroupName)))) Then

            End If
            If (CheckDataRowHasColumn(Dr, ColumnName.GroupNo) AndAlso (Not IsDBNull(Dr(ColumnName.GroupNo)))) Then

            End If
            If (CheckDataRowHasColumn(Dr, ColumnName.Image) AndAlso (Not IsDBNull(Dr(ColumnName.Image)))) Then
                Buddy.Image = Dr(ColumnName.Image)
            End If
            If (CheckDataRowHasColumn(Dr, ColumnName.Status) AndAlso (Not IsDBNull(Dr(ColumnName.Status)))) Then
                Buddy.Status = Dr(ColumnName.Status).ToString
            End If
        End If
    End Sub
    ''' <summary>
    ''' Any reason not listed gives "".
    ''' </summary>
    Private Function SetClosedReasonString(ClosedReason As CloseReason) As String
        Dim Reason As String = ""
        If (ClosedReason = CloseReason.ApplicationError) Then
            Reason = "Application Error"
        ElseIf (ClosedReason = CloseReason.ClientClosing) Then
            Reason = "Disconnect"

        ElseIf (ClosedReason = CloseReason.InternalError) Then
            Reason = "Internal Error"
        ElseIf (ClosedReason = CloseReason.ProtocolError) Then
            Reason = "Protocol Error"
        ElseIf (ClosedReason = CloseReason.ServerClosing) Then
            Reason = "Server Closing"
        ElseIf (ClosedReason = CloseReason.ServerShutdown) Then
            Reason = "Server Shutdown"
        ElseIf (ClosedReason = CloseReason.TimeOut) Then
            Reason = "TimeOut"
        ElseIf (ClosedReason = CloseReason.Unknown) Then
            Reason = "Unknown"
        End If
        Return Reason
    End Function
    ''' <summary>
    ''' Builds a new message from the sender's user name and the current time. The lists are
    ''' attached and serialized under the lock, so the bytes reflect a consistent state even while
    ''' another session is editing.
    ''' </summary>
    Private Function CreateMessage(Text As String, Type As Message.EnumKey, session As AppSessionInherit) As Byte()
        Dim _Message As New Message
        _Message.Key = Type
        _Message.MessageText = Text
        _Message.CreatedOn = Now
        If (Not session Is Nothing) Then
            _Message.FromUserName = session.UserName
        End If
        SyncLock _SyncObject
            _Message.ListGroup = ListOfGroup
            _Message.ConnectedBuddy = DataListOfBuddy
            Return GlobalModule.ObjectToByte(_Message)
        End SyncLock
    End Function

    ''' <summary>
    ''' Rows with a null UserName are skipped. Null friend names and group names become "", and a
    ''' null group number becomes -1. A missing or empty table gives an empty list, so ListOfGroup
    ''' is never Nothing after loading.
    ''' </summary>
    Private Function GetAllGroup(dt As DataTable) As List(Of Group)
        If (dt IsNot Nothing AndAlso dt.Rows.Count > 0) Then
            Dim AllGroups As List(Of Group) = (From rw In dt Where Not IsDBNull(rw(ColumnName.UserName)) Select
                                                     New Group(rw(ColumnName.UserName)) With {
                                                         .FriendUserName = If(IsDBNull(rw(ColumnName.FriendUserName)), "", rw(ColumnName.FriendUserName)),
                                                         .GroupName = If(IsDBNull(rw(ColumnName.GroupName)), "", rw(ColumnName.GroupName)),
                                                         .GroupNo = If(IsDBNull(rw(ColumnName.GroupNo)), -1, rw(ColumnName.GroupNo))}).ToList

            Return AllGroups

        Else
            Return New List(Of Group)
        End If

    End Function

    ''' <summary>
    ''' Changes the incoming message object itself rather than a copy, so the caller's message now
    ''' carries the lists and the new time.
    ''' </summary>
    Private Function CreateMessage(Message As Message) As Byte()
        Dim _Message As Message = Message
        _Message.CreatedOn = Now
        SyncLock _SyncObject
            _Message.ListGroup = ListOfGroup
            _Message.ConnectedBuddy = DataListOfBuddy
            Return GlobalModule.ObjectToByte(_Message)
        End SyncLock
    End Function

    ''' <summary>
    ''' The matches are copied to a list first because removing items from DataListOfBuddy while the
    ''' query over it is still being enumerated would throw.
    ''' </summary>
    Private Sub RemoveBuddy(session As AppSessionInherit)
        SyncLock _SyncObject
            Dim ListBuddy As List(Of Buddy) = (From p As Buddy In DataListOfBuddy Where p.SessionID = session.SessionID Select p).ToList()
            For Each item As Buddy In ListBuddy
                DataListOfBuddy.Remove(item)
            Next
        End SyncLock
    End Sub
    ''' <summary>
    ''' The buddy is removed before the sign-out message is built, so the ConnectedBuddy list sent
    ''' to the others no longer contains the closed session.
    ''' </summary>
    Private Sub AppServer_SessionDisconnect(Session As AppSessionInherit, ClosedReason As CloseReason) Handles Me.SessionClosed
        Dim Reason As String = SetClosedReasonString(ClosedReason)
        RemoveBuddy(Session)

        Dim data1 As Byte() = CreateMessage(Reason, Message.EnumKey.SignOut, Session)
        Dim ListOfSessons As List(Of AppSessionInherit) = GetAllSessions().ToList()

        If (Not Session Is Nothing) Then
            If (ListOfSessons IsNot Nothing AndAlso ListOfSessons.Count > 0) Then
                ListOfSessons = (From p As AppSessionInherit In ListOfSessons Where p.SessionID <> Session.SessionID Select p).ToList()
            End If
        End If
        For Each item As AppSessionInherit In ListOfSessons
            item.Send(data1, 0, data1.Length)
        Next
        If (Not Session Is Nothing) Then
            Console.WriteLine(Session.SocketSession.SessionID & " " & Reason)
        End If

    End Sub

    ''' <summary>
    ''' Serves both as the timer period and as the idle threshold in Pinging: 30000 ms is 30
    ''' seconds.
    ''' </summary>
    Private Milidetik As Integer = 30000
    Protected Overrides Sub OnSessionClosed(session As AppSessionInherit, reason As CloseReason)
        MyBase.OnSessionClosed(session, reason)

    End Sub
    ''' <summary>
    ''' Runs on each timer tick, but only while the server is running, so ticks that fire before
    ''' Start finishes do nothing. Every session's counter goes up by one per tick, and only
    ''' sessions idle for more than 30 seconds are pinged. Since any request resets the counter, a
    ''' silent session is closed on the first tick where its count passes 10, that is, after about
    ''' eleven ticks or roughly five and a half minutes.
    ''' </summary>
    Private Sub Pinging(State As Object)
        If (Me.State = ServerState.Running) Then
            Dim ListOfSessons As List(Of AppSessionInherit) = GetAllSessions().ToList
            If (ListOfSessons IsNot Nothing AndAlso ListOfSessons.Count > 0) Then
                Dim data As Byte() = CreateMessage("", Message.EnumKey.Ping, Nothing)

                For Each item As AppSessionInherit In ListOfSessons

                    item.PingCount += 1
                    If (item.LastActiveTime < Now.AddMilliseconds(-Milidetik)) Then
                        item.Send(data, 0, data.Length)
                        If (item.PingCount > 10) Then item.Close(CloseReason.TimeOut)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' At this point the session has no user name yet; it is set only by a later SignIn request.
    ''' The reply tells the client its session ID.
    ''' </summary>
    Private Sub AppServer_NewSessionConnected(Session As AppSessionInherit) Handles Me.NewSessionConnected

        Dim data As Byte() = CreateMessage(Session.SessionID, Message.EnumKey.SessionConnected, Session)
        Session.Send(data, 0, data.Length)
        Console.WriteLine(Session.SessionID & " Connected")
    End Sub
    Protected Overrides Function RegisterSession(sessionID As String, appSession As AppSessionInherit) As Boolean
        Return MyBase.RegisterSession(sessionID, appSession)
    End Function

    Private TimerDelegate As New TimerCallback(AddressOf Pinging)
    Private TimerItem As System.Threading.Timer
    ''' <summary>
    ''' Each session is closed with ServerShutdown before the base server stops, and the ping timer
    ''' is disposed last.
    ''' </summary>
    Public Overrides Sub [Stop]()
        Dim Reason As String = SetClosedReasonString(CloseReason.ServerShutdown)
        Dim data1 As Byte() = CreateMessage(Reason, Message.EnumKey.ServerStop, Nothing)
        Dim ListOfSessons As List(Of AppSessionInherit) = GetAllSessions().ToList()
        For Each item As AppSessionInherit In ListOfSessons
            item.Close(CloseReason.ServerShutdown)
        Next
        MyBase.Stop()
        TimerItem.Dispose()

    End Sub
    ''' <summary>
    ''' Setup must run with the changed config before the base Start. SyncSend makes sends
    ''' synchronous. MaxRequestLength limits the size of one request. With session snapshots turned
    ''' off, GetAllSessions reads the live session set. The timer is created with a zero due time,
    ''' but Pinging waits for the Running state.
    ''' </summary>
    Public Overrides Function Start() As Boolean

        Dim config As ServerConfig = DirectCast(Me.Config, ServerConfig)
        config.SyncSend = True
        config.MaxRequestLength = 10000
        config.DisableSessionSnapshot = True
        MyBase.Setup(Me.RootConfig, config)

        TimerItem = New System.Threading.Timer(TimerDelegate, Nothing, 0, Milidetik)
        loadData()

        Dim result As Boolean = MyBase.Start()

        Return result
    End Function


End Class
End Namespace
