' Upgrades a SQL Server database through SMO and exposes settings and session information for the
' rest of the Query class. Each UpdateDatabase overload does the same steps in order: it writes a
' full backup to a file, opens a transaction on the same server connection, reads and locks the
' version row with ID 1, and then runs the supplied script and commits. Two of the overloads first
' call CompareDatabaseWithApp and skip the script unless the stored version is lower than the
' target; when they do run it, they write the new version row inside the same transaction. The
' file also reports active transactions and users from system views, and loads the query-list XML
' datasets from the application folder and writes schemas from them. Items queued in
' _TempExecuteObjects are replayed by ExecuteTempQuery into the transaction-object methods, with
' optional primary-key stamping, and the queue is then cleared. The remaining members are property
' wrappers over backing fields of the partial class.
Imports System.Drawing
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json

Imports IxroRel
Imports IxroRel.WinForm
Imports System.Xml.Serialization
Imports System.IO
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.ComponentModel


Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Var & Properties"


    ''' <summary>
    ''' Backing field for the read-only CalcEngine property, so callers cannot replace the engine
    ''' through that property.
    ''' </summary>
    Private _CalcEngine As CalcEngine.CalcEngine

#End Region
    ''' <summary>
    ''' Backs up to a file named from the server clock, then upgrades only when NextVersion is newer
    ''' than the stored version, reporting progress 10, 70 and 100 through bgWorkder. It returns
    ''' True both when the upgrade runs and when it is skipped. Every failure is passed to
    ''' OnErrorOccured as critical code 1 and returns False.
    ''' </summary>
    Public Function UpdateDatabase(Query As String, NextVersion As String, bgWorkder As BackgroundWorker) As Boolean
        Try
            ' The backup and all later statements go through this Server's ConnectionContext, so
            ' they share one connection, and the transaction below covers every command sent
            ' through it.
            Dim server As New Server(New ServerConnection(New Microsoft.Data.SqlClient.SqlConnection(SmoConnectionString)))
            Dim db As Database = server.Databases(Database)

            'backupDB"
            Try
                Dim backupDevice As BackupDeviceItem
                Dim bcp As New Microsoft.SqlServer.Management.Smo.Backup
                bcp.Action = BackupActionType.Database
                bcp.BackupSetDescription = "Full backup of " & Database
                bcp.BackupSetName = Database & " Backup"
                bcp.Database = Database
                ' The name is the database name, a space, then the server time as two-digit day,
                ' month and year plus 24-hour hours, minutes and seconds, with .bak appended.
                ' Backups taken in different seconds therefore get distinct files. A relative file
                ' name is resolved by SQL Server on the server machine, in its default backup
                ' directory.
                backupDevice = New BackupDeviceItem(Database & " " & GetServerDateTime().ToString("ddMMyy HHmmss") & ".bak", DeviceType.File)
                bcp.Devices.Add(backupDevice)
                ' Incremental False makes this a full database backup rather than a differential
                ' one.
                bcp.Incremental = False
                bcp.LogTruncation = BackupTruncateLogType.TruncateOnly
                Dim MajorVsion, minorVsion, BuildVSsion, MinorRevision As String
                bgWorkder.ReportProgress(10, "Backup Database...")
                ' SqlBackup blocks until the backup finishes. If it throws, control goes to the
                ' outer catch and no upgrade statement runs, so the database is never changed
                ' without a backup first.
                bcp.SqlBackup(server)
                'updateholeDB
                Try

                    server.ConnectionContext.BeginTransaction()

                    Dim dtInstalled As New DataTable
                    ' XLOCK holds an exclusive lock on the version row until commit or rollback. A
                    ' second upgrader running at the same time blocks here instead of also
                    ' deciding to upgrade. DataTable.Load reads the whole result, which frees the
                    ' connection for the ExecuteNonQuery calls that follow.
                    dtInstalled.Load(server.ConnectionContext.ExecuteReader("SELECT * FROM [" & DbTable.Version & "] WITH (XLOCK) WHERE " & DbColumns.ID & "=1"))
                    ' Reset to empty so that, when no version row exists, nothing is compared and
                    ' the values are simply overwritten from NextVersion below.
                    MajorVsion = ""
                    minorVsion = ""
                    BuildVSsion = ""
                    MinorRevision = ""
                    If dtInstalled.Rows.Count > 0 Then
                        MajorVsion = dtInstalled.Rows(0)(DbColumns.Major).ToString
                        minorVsion = dtInstalled.Rows(0)(DbColumns.Minor).ToString
                        BuildVSsion = dtInstalled.Rows(0)(DbColumns.Build).ToString
                        MinorRevision = dtInstalled.Rows(0)(DbColumns.MinorRevision).ToString
                        Dim dbVersion As String = MajorVsion & "." & minorVsion & "." & BuildVSsion & "." & MinorRevision
                        ' A Same or HigherThanApp result commits the transaction, releasing the
                        ' XLOCK, and returns True without touching the version row or running
                        ' Query. Only LowerThanApp falls through to the upgrade. The comparison is
                        ' evaluated a second time for the ElseIf.
                        If CompareDatabaseWithApp(dbVersion, NextVersion) = DatabaseVersionComparerType.Same Then
                            server.ConnectionContext.CommitTransaction()
                            Return True
                        ElseIf CompareDatabaseWithApp(dbVersion, NextVersion) = DatabaseVersionComparerType.HigherThanApp Then
                            server.ConnectionContext.CommitTransaction()
                            Return True
                        End If
                    Else


                    End If
                    Dim fromDB As String() = NextVersion.Split(CChar("."))


                    ' Passing each part through CInt normalises it before it goes into SQL, for
                    ' example "007" becomes "7".
                    MajorVsion = CInt(fromDB(0)).ToString
                    minorVsion = CInt(fromDB(1)).ToString
                    BuildVSsion = CInt(fromDB(2)).ToString
                    MinorRevision = CInt(fromDB(3)).ToString

                    fromDB = Nothing

                    ' An existing row is updated in place. When the row is missing, a row with ID
                    ' 1 is inserted using positional VALUES, which relies on the table's columns
                    ' being in the order ID, Major, Minor, Build, MinorRevision.
                    If dtInstalled.Rows.Count > 0 Then
                        server.ConnectionContext.ExecuteNonQuery("UPDATE " & DbTable.Version & " SET " & DbColumns.Major & "=" & MajorVsion & "," & DbColumns.Minor & "=" & minorVsion & "," &
                                                           DbColumns.Build & "=" & BuildVSsion & "," & DbColumns.MinorRevision & "=" & MinorRevision & " WHERE " & DbColumns.ID & "=1")
                    Else
                        server.ConnectionContext.ExecuteNonQuery("INSERT INTO " & DbTable.Version & " VALUES (1," & MajorVsion & "," & minorVsion & "," & BuildVSsion & "," & MinorRevision & ")")
                    End If
                    ' The version row is written before the script but in the same transaction. If
                    ' the script fails, the rollback also undoes the version change, so the stored
                    ' version never claims a script that did not apply.
                    server.ConnectionContext.ExecuteNonQuery(Query)
                    bgWorkder.ReportProgress(70, "Update Database...")
                    ' Progress 100 is reported only after the commit succeeds. A commit failure
                    ' still goes to the catch and returns False.
                    server.ConnectionContext.CommitTransaction()
                    bgWorkder.ReportProgress(100, "Finish...")
                    Return True
                Catch ex As Exception
                    ' The rollback undoes both the version row and the script, but the backup file
                    ' already written stays in place. The caller learns of the failure only
                    ' through OnErrorOccured and the False result.
                    server.ConnectionContext.RollBackTransaction()
                    OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                    Return False
                End Try
            Catch ex As Exception
                ' Reached when the backup or the first ReportProgress fails. No transaction is
                ' open at that point, so no rollback is attempted.
                OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                Return False
            End Try
        Catch ex As Exception
            ' Reached when building the Server, its connection or the Databases lookup throws,
            ' before any backup starts.
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Backs up to the caller's FileName and then runs Query with no version check and no
    ''' version-row write, so the script runs even when the database is already current. No progress
    ''' is reported.
    ''' </summary>
    Public Function UpdateDatabase(Query As String, FileName As String) As Boolean
        Try
            Dim server As New Server(New ServerConnection(New Microsoft.Data.SqlClient.SqlConnection(SmoConnectionString)))
            Dim db As Database = server.Databases(Database)

            'backupDB"
            Try
                Dim backupDevice As BackupDeviceItem
                Dim bcp As New Microsoft.SqlServer.Management.Smo.Backup
                bcp.Action = BackupActionType.Database
                bcp.BackupSetDescription = "Full backup of " & Database
                bcp.BackupSetName = Database & " Backup"
                bcp.Database = Database
                backupDevice = New BackupDeviceItem(FileName, DeviceType.File)
                bcp.Devices.Add(backupDevice)
                bcp.Incremental = False
                bcp.LogTruncation = BackupTruncateLogType.TruncateOnly

                bcp.SqlBackup(server)
                'updateholeDB
                Try

                    server.ConnectionContext.BeginTransaction()

                    Dim dtInstalled As New DataTable
                    ' The read still takes the exclusive lock on version row 1, which serializes
                    ' this script with other upgrades until the commit.
                    dtInstalled.Load(server.ConnectionContext.ExecuteReader("SELECT * FROM [" & DbTable.Version & "] WITH (XLOCK) WHERE " & DbColumns.ID & "=1"))

                    server.ConnectionContext.ExecuteNonQuery(Query)
                    server.ConnectionContext.CommitTransaction()

                    Return True
                Catch ex As Exception
                    server.ConnectionContext.RollBackTransaction()
                    OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                    Return False
                End Try
            Catch ex As Exception
                OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                Return False
            End Try
        Catch ex As Exception
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Combines the version check and version-row write of the first overload with a
    ''' caller-supplied backup file name, and reports no progress.
    ''' </summary>
    Public Function UpdateDatabase(Query As String, NextDBVersion As String, FileName As String) As Boolean
        Try
            Dim server As New Server(New ServerConnection(New Microsoft.Data.SqlClient.SqlConnection(SmoConnectionString)))
            Dim db As Database = server.Databases(Database)

            'backupDB"
            Try
                Dim backupDevice As BackupDeviceItem
                Dim bcp As New Microsoft.SqlServer.Management.Smo.Backup
                bcp.Action = BackupActionType.Database
                bcp.BackupSetDescription = "Full backup of " & Database
                bcp.BackupSetName = Database & " Backup"
                bcp.Database = Database
                backupDevice = New BackupDeviceItem(FileName, DeviceType.File)
                bcp.Devices.Add(backupDevice)
                bcp.Incremental = False
                bcp.LogTruncation = BackupTruncateLogType.TruncateOnly

                bcp.SqlBackup(server)
                'updateholeDB
                Try

                    server.ConnectionContext.BeginTransaction()

                    Dim dtInstalled As New DataTable
                    dtInstalled.Load(server.ConnectionContext.ExecuteReader("SELECT * FROM [" & DbTable.Version & "] WITH (XLOCK) WHERE " & DbColumns.ID & "=1"))
                    Dim MajorVsion, minorVsion, BuildVSsion, MinorRevision As String
                    MajorVsion = ""
                    minorVsion = ""
                    BuildVSsion = ""
                    MinorRevision = ""
                    If dtInstalled.Rows.Count > 0 Then
                        MajorVsion = dtInstalled.Rows(0)(DbColumns.Major).ToString
                        minorVsion = dtInstalled.Rows(0)(DbColumns.Minor).ToString
                        BuildVSsion = dtInstalled.Rows(0)(DbColumns.Build).ToString
                        MinorRevision = dtInstalled.Rows(0)(DbColumns.MinorRevision).ToString
                        Dim dbVersion As String = MajorVsion & "." & minorVsion & "." & BuildVSsion & "." & MinorRevision
                        ' As in the first overload, an equal or higher stored version commits and
                        ' returns True without running Query.
                        If CompareDatabaseWithApp(dbVersion, NextDBVersion) = DatabaseVersionComparerType.Same Then
                            server.ConnectionContext.CommitTransaction()
                            Return True
                        ElseIf CompareDatabaseWithApp(dbVersion, NextDBVersion) = DatabaseVersionComparerType.HigherThanApp Then
                            server.ConnectionContext.CommitTransaction()
                            Return True
                        End If
                    Else


                    End If
                    Dim fromDB As String() = NextDBVersion.Split(CChar("."))


                    MajorVsion = CInt(fromDB(0)).ToString
                    minorVsion = CInt(fromDB(1)).ToString
                    BuildVSsion = CInt(fromDB(2)).ToString
                    MinorRevision = CInt(fromDB(3)).ToString

                    fromDB = Nothing

                    ' The version row update or insert happens before Query, inside the same
                    ' transaction, so both commit or roll back together.
                    If dtInstalled.Rows.Count > 0 Then
                        server.ConnectionContext.ExecuteNonQuery("UPDATE " & DbTable.Version & " SET " & DbColumns.Major & "=" & MajorVsion & "," & DbColumns.Minor & "=" & minorVsion & "," &
                                                           DbColumns.Build & "=" & BuildVSsion & "," & DbColumns.MinorRevision & "=" & MinorRevision & " WHERE " & DbColumns.ID & "=1")
                    Else
                        server.ConnectionContext.ExecuteNonQuery("INSERT INTO " & DbTable.Version & " VALUES (1," & MajorVsion & "," & minorVsion & "," & BuildVSsion & "," & MinorRevision & ")")
                    End If
                    server.ConnectionContext.ExecuteNonQuery(Query)


                    server.ConnectionContext.CommitTransaction()

                    Return True
                Catch ex As Exception
                    server.ConnectionContext.RollBackTransaction()
                    OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                    Return False
                End Try
            Catch ex As Exception
                OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                Return False
            End Try
        Catch ex As Exception
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    Public Function CompareDatabaseWithApp(DbVersion As String, AppVersion As String) As DatabaseVersionComparerType
        Dim appNumber, dbNumber As Integer
        Dim versionApp As String() = AppVersion.Split(CChar("."))
        Dim versionDB As String() = DbVersion.Split(CChar("."))

        appNumber = CInt(versionApp(0))
        dbNumber = CInt(versionDB(0))

        If dbNumber = appNumber Then
            appNumber = CInt(versionApp(1))
            dbNumber = CInt(versionDB(1))
            If dbNumber = appNumber Then
                appNumber = CInt(versionApp(2))
                dbNumber = CInt(versionDB(2))
                If dbNumber = appNumber Then
                    appNumber = CInt(versionApp(3))
                    dbNumber = CInt(versionDB(3))
                    If dbNumber = appNumber Then
                        versionDB = Nothing
                        versionApp = Nothing
                        Return DatabaseVersionComparerType.Same
                    End If
                End If
            End If
        End If
        versionDB = Nothing
        versionApp = Nothing

        If dbNumber < appNumber Then
            Return DatabaseVersionComparerType.LowerThanApp
        Else
            Return DatabaseVersionComparerType.HigherThanApp
        End If



    End Function

    ''' <summary>
    ''' Joins sys.dm_tran_session_transactions to sys.dm_tran_active_transactions to get the
    ''' sessions with open transactions. For each session it looks up UserSession rows by SessionID,
    ''' latest LoginDate first. Sessions with no matching UserSession add nothing. A session holding
    ''' several transactions appears in several rows and is looked up once per row, so its users can
    ''' appear more than once.
    ''' </summary>
    Public Function GetActiveTransaction() As List(Of UserSession)
        Dim dt As DataTable = Fill(CommandType.Text, "SELECT  st.transaction_id, st.session_id,at.name,at.transaction_begin_time,at.transaction_state,at.transaction_status FROM    sys.dm_tran_session_transactions st JOIN    sys.dm_tran_active_transactions at ON st.transaction_id = at.transaction_id", Nothing, True)
        Dim result As New List(Of UserSession)
        If dt.Rows.Count > 0 Then
            Dim sessionId As Integer
            For i = 0 To dt.Rows.Count - 1
                sessionId = CInt(dt.Rows(i)("session_id"))
                ' The filter text is a WHERE fragment with the ORDER BY appended after it, and the
                ' integer session id is placed directly into that text.
                Dim u As List(Of UserSession) = SelectTable(Of UserSession)(DbColumns.SessionID & "=" & sessionId & " ORDER BY " & DbColumns.LoginDate & " desc", 1, "")
                If u.Count > 0 Then
                    result.AddRange(u)
                End If
            Next

        End If
        Return result
    End Function
    ''' <summary>
    ''' Returns one row per distinct database, login and program combination from sys.sysprocesses.
    ''' Rows with dbid 0 are excluded, so only processes with a database context are counted.
    ''' </summary>
    Public Function GetActiveUser() As DataTable
        Return Fill(CommandType.Text, "SELECT DB_NAME(dbid) as DBName,  loginame as LoginName,program_name FROM sys.sysprocesses WHERE(dbid > 0) GROUP BY dbid, loginame, program_name", Nothing, True)
    End Function

    ''' <summary>
    ''' Disposes and replaces both datasets, then loads QueryList.xml and CustomQueryList.xml from
    ''' AppPath. The trailing-separator check avoids a doubled backslash: both "C:\App" and
    ''' "C:\App\" lead to "C:\App\QueryList.xml". If a file is missing, ReadXml throws to the
    ''' caller, and the datasets not yet read stay new and empty.
    ''' </summary>
    Private Sub ReadQueryDataset()
        Dim path As String

        If QueryDataSet IsNot Nothing Then
            QueryDataSet.Dispose()
            QueryDataSet = Nothing
        End If

        If CustomQueryDataSet IsNot Nothing Then
            CustomQueryDataSet.Dispose()
            CustomQueryDataSet = Nothing
        End If

        QueryDataSet = New DataSet
        CustomQueryDataSet = New DataSet

        path = AppPath
        If Microsoft.VisualBasic.Right(path, 1) = "\" Then
            QueryDataSet.ReadXml(path & "QueryList.xml")
            CustomQueryDataSet.ReadXml(path & "CustomQueryList.xml")


        Else
            QueryDataSet.ReadXml(path & "\QueryList.xml")
            CustomQueryDataSet.ReadXml(path & "\CustomQueryList.xml")
        End If


    End Sub
    ''' <summary>
    ''' Requires both datasets to be loaded by ReadQueryDataset, each with at least one table. For
    ''' every query row it runs SelectInherit on the row's ID and writes the result's schema under
    ''' the name in column 1, deleting any existing file of that name first.
    ''' </summary>
    Public Sub WriteXML()


        For i = 0 To QueryDataSet.Tables(0).Rows.Count - 1
            Dim table As DataTable = SelectInherit(CInt(QueryDataSet.Tables(0).Rows(i)("ID")), "", False)
            If table IsNot Nothing Then
                ' Renaming the table to the query's name makes the schema's element name match the
                ' file name.
                table.TableName = QueryDataSet.Tables(0).Rows(i)(1).ToString
                Dim path As String
                path = "D:\XML\" & QueryDataSet.Tables(0).Rows(i)(1).ToString & ".xml"
                If My.Computer.FileSystem.FileExists(path) Then
                    My.Computer.FileSystem.DeleteFile(path)
                End If
                table.WriteXmlSchema(path)
            End If

        Next

        For i = 0 To CustomQueryDataSet.Tables(0).Rows.Count - 1
            ' Custom queries are fetched by position, i + 1, rather than by an ID column, so the
            ' first row maps to 1, the second to 2, and so on.
            Dim table As DataTable = SelectCustomInherit(i + 1, "")
            table.TableName = CustomQueryDataSet.Tables(0).Rows(i)(1).ToString
            Dim path As String
            path = "D:\XML\" & CustomQueryDataSet.Tables(0).Rows(i)(1).ToString & ".xml"
            If My.Computer.FileSystem.FileExists(path) Then
                My.Computer.FileSystem.DeleteFile(path)
            End If
            table.WriteXmlSchema(path)
        Next

    End Sub
    ''' <summary>
    ''' The path is relative, so the schema file is written to the process's current directory,
    ''' named TableName.xml.
    ''' </summary>
    Public Sub WriteXML(Table As DataTable, TableName As String)

        Table.TableName = TableName
        Table.WriteXmlSchema(TableName & ".xml")

    End Sub


    ''' <summary>
    ''' Only queues the object as an InsertObject item; nothing reaches the database until
    ''' ExecuteTempQuery replays the queue in insertion order.
    ''' </summary>
    Public Function AddTempInsertTransactionObject(Obj As Object) As Integer

        Dim newItem As New TempQuery
        newItem.ObjectType = Obj
        newItem.QueryType = TempQuery.QueryTypes.InsertObject
        _TempExecuteObjects.Add(newItem)
    End Function
    ''' <summary>
    ''' Queues the object as a DeleteObject item, which ExecuteTempQuery passes to
    ''' AddDeleteTransactionObject without key stamping.
    ''' </summary>
    Public Function AddTempDeleteTransactionObject(Obj As Object) As Integer

        Dim newItem As New TempQuery
        newItem.ObjectType = Obj
        newItem.QueryType = TempQuery.QueryTypes.DeleteObject
        _TempExecuteObjects.Add(newItem)
    End Function


    ''' <summary>
    ''' Stores the whole array as one BulkInsert item, which ExecuteTempQuery casts back to Object()
    ''' before calling BulkInsertObject.
    ''' </summary>
    Public Function BulkTempInsertObject(Obj() As Object) As Integer

        Dim newItem As New TempQuery
        newItem.ObjectType = Obj
        newItem.QueryType = TempQuery.QueryTypes.BulkInsert
        _TempExecuteObjects.Add(newItem)
    End Function
    ''' <summary>
    ''' Replays queued items in the order they were added. When PrimaryColumn is non-blank and
    ''' PKValue is given, it writes PKValue into that property on each InsertObject item and on each
    ''' element of every BulkInsert array. Objects without such a property are left unchanged. If
    ''' any call throws, the Clear at the end is skipped and the queue keeps all its items.
    ''' </summary>
    Public Sub ExecuteTempQuery(Optional PrimaryColumn As String = "", Optional PKValue As Long? = Nothing)
        Dim primaryKeyProperty As Reflection.PropertyInfo
        Dim objectTypes As System.Type
        If _TempExecuteObjects.Count > 0 Then
            Dim itemIndex As Integer
            Dim item As TempQuery
            For itemIndex = 0 To _TempExecuteObjects.Count - 1
                item = _TempExecuteObjects(itemIndex)
                Select Case _TempExecuteObjects(itemIndex).QueryType
                    Case TempQuery.QueryTypes.InsertObject
                        If PrimaryColumn.Trim <> "" AndAlso (PKValue IsNot Nothing) Then
                            objectTypes = item.ObjectType.GetType
                            primaryKeyProperty = objectTypes.GetProperty(PrimaryColumn)
                            If primaryKeyProperty IsNot Nothing Then
                                ' SetValue passes a boxed Long, so the property must be typed
                                ' Long, Long? or Object. An Integer property makes reflection
                                ' throw ArgumentException.
                                primaryKeyProperty.SetValue(item.ObjectType, PKValue.Value, Nothing)
                            End If

                        End If
                        AddInsertTransactionObject(item.ObjectType)
                    Case TempQuery.QueryTypes.DeleteObject
                        AddDeleteTransactionObject(item.ObjectType)
                    ' UpdateObject and Query items get no key stamping. A Query item's ObjectType
                    ' is turned into SQL text with ToString.
                    Case TempQuery.QueryTypes.UpdateObject
                        AddUpdateTransactionObject(item.ObjectType)
                    Case TempQuery.QueryTypes.BulkInsert
                        Dim oArray() As Object = CType(item.ObjectType, Object())
                        If PrimaryColumn.Trim <> "" AndAlso (PKValue IsNot Nothing) Then
                            For i = 0 To oArray.Length - 1
                                Dim aType As System.Type = oArray(i).GetType
                                primaryKeyProperty = aType.GetProperty(PrimaryColumn)
                                If primaryKeyProperty IsNot Nothing Then
                                    primaryKeyProperty.SetValue(oArray(i), PKValue.Value, Nothing)
                                End If
                            Next
                        End If
                        BulkInsertObject(oArray)
                    Case TempQuery.QueryTypes.Query
                        AddQuery(item.ObjectType.ToString(), Nothing)
                End Select
            Next
        End If
        ' Clearing afterwards means each queued item is replayed once; the next batch starts from
        ' an empty queue.
        _TempExecuteObjects.Clear()
    End Sub


#Region "Properties"

    Public Property FilterAllowedRoleIN As String
        Set(value As String)
            _FilterAllowedRoleIN = value
        End Set
        Get
            Return _FilterAllowedRoleIN
        End Get
    End Property
    ''' <summary>
    ''' This list and the other list-typed properties below store and return the caller's own list
    ''' instance, so changes made through either reference are visible to the other.
    ''' </summary>
    Public Property AllAllowedRole As List(Of AllowedRole)
        Set(value As List(Of AllowedRole))
            _AllAllowedRole = value
        End Set
        Get
            Return _AllAllowedRole
        End Get
    End Property

    Public Property UseStoreProcedureCalcCOGS As Boolean
        Get
            Return _UseStoreProcedure
        End Get
        Set(value As Boolean)
            _UseStoreProcedure = value
        End Set
    End Property

    Public Property AdvanceReportIn As String
        Get
            Return _AdvanceReportIn
        End Get
        Set(value As String)
            _AdvanceReportIn = value
        End Set
    End Property
    Public Property SalesBranchIn As String
        Get
            Return _SalesBranchIn
        End Get
        Set(value As String)
            _SalesBranchIn = value
        End Set
    End Property
    Public Property JVBranchIn As String
        Get
            Return _JVBranchIn
        End Get
        Set(value As String)
            _JVBranchIn = value
        End Set
    End Property
    Public Property BranchIn As String
        Get
            Return _BranchIn
        End Get
        Set(value As String)
            _BranchIn = value
        End Set
    End Property

    Public Property QuickCalc As Boolean
        Get
            Return _QuickCalc
        End Get
        Set(value As Boolean)
            _QuickCalc = value
        End Set
    End Property
    ''' <summary>
    ''' Returns whatever QueryDataSet currently refers to. ReadQueryDataset disposes that dataset on
    ''' reload, so a reference kept by a caller goes stale after a reload.
    ''' </summary>
    Public ReadOnly Property QueryListDataset As DataSet
        Get
            Return QueryDataSet
        End Get
    End Property

    Public Property IsServiceIncludetax As Boolean
        Get
            Return _IsServiceTaxIncludeTax
        End Get
        Set(value As Boolean)
            _IsServiceTaxIncludeTax = value
        End Set
    End Property


    ''' <summary>
    ''' Read-only; the isolation level can be changed only inside the class through
    ''' _TransactionIsoLevel.
    ''' </summary>
    Public ReadOnly Property TransactionIsoLevel As IsolationLevel
        Get
            Return _TransactionIsoLevel
        End Get
    End Property

    ''' <summary>
    ''' Returns the engine instance held in _CalcEngine, which may be Nothing until something in the
    ''' class assigns it.
    ''' </summary>
    Public ReadOnly Property CalcEngine As CalcEngine.CalcEngine
        Get
            Return _CalcEngine
        End Get

    End Property
    Public Property AutoCalculatePoin As Boolean
        Get
            Return _AutoCalcPoin
        End Get
        Set(value As Boolean)
            _AutoCalcPoin = value
        End Set
    End Property

    Public Property AutoCalculateVoucher As Boolean
        Get
            Return _AutoCalcVoucher
        End Get
        Set(value As Boolean)
            _AutoCalcVoucher = value
        End Set
    End Property
    Public Property AllowQtyMinus As Boolean
        Get
            Return _AllowQtyMinus
        End Get
        Set(value As Boolean)
            _AllowQtyMinus = value
        End Set
    End Property
    Public Property CalcMaterialResult As Boolean
        Get
            Return _CalculateMaterialResult
        End Get
        Set(value As Boolean)
            _CalculateMaterialResult = value
        End Set
    End Property
    Public Property AllInvoiceTemplate As List(Of InvoiceTemplate)
        Get
            Return _AllInvoiceTemplate
        End Get
        Set(value As List(Of InvoiceTemplate))
            _AllInvoiceTemplate = value
        End Set
    End Property

    Public Property AllSettings As List(Of Setting)
        Get
            Return _AllSettings
        End Get
        Set(value As List(Of Setting))
            _AllSettings = value
        End Set
    End Property
    Public Property PriorityPurchase As Boolean
        Get
            Return _PriorityPurchase
        End Get
        Set(value As Boolean)
            _PriorityPurchase = value
        End Set
    End Property

    Public Property AllCustomSettings As List(Of CustomSetting)
        Get
            Return _AllCustomSettings
        End Get
        Set(value As List(Of CustomSetting))
            _AllCustomSettings = value
        End Set
    End Property
    Public Property AllReport As List(Of Report)
        Get
            Return _AllReport
        End Get
        Set(value As List(Of Report))
            _AllReport = value
        End Set
    End Property

    Public Property AllAccount As List(Of Account)
        Get
            Return _AllAccount
        End Get
        Set(value As List(Of Account))
            _AllAccount = value
        End Set
    End Property

    Public Property AllCustomReport As List(Of CustomReport)
        Get
            Return _AllCustomReport
        End Get
        Set(value As List(Of CustomReport))
            _AllCustomReport = value
        End Set
    End Property

    Public Property AllModule As List(Of [Module])
        Get
            Return _AllModule
        End Get
        Set(value As List(Of [Module]))
            _AllModule = value
        End Set
    End Property
    Public Property AllOtherModule As List(Of OtherModule)
        Get
            Return _AllOtherModule
        End Get
        Set(value As List(Of OtherModule))
            _AllOtherModule = value
        End Set
    End Property


    Public Property AllCustomModule As List(Of CustomModule)
        Get
            Return _AllCustomModule
        End Get
        Set(value As List(Of CustomModule))
            _AllCustomModule = value
        End Set
    End Property

    Public Property AllCustomOtherModule As List(Of CustomOtherModule)
        Get
            Return _AllCustomOtherModule
        End Get
        Set(value As List(Of CustomOtherModule))
            _AllCustomOtherModule = value
        End Set
    End Property
    Public Property TheCompanyProfile As CompanyProfile
        Get
            Return _TheCompanyProfile
        End Get
        Set(value As CompanyProfile)
            _TheCompanyProfile = value
        End Set
    End Property

    Public Property IcoFolder As String
        Get
            Return _IcoFolder
        End Get
        Set(value As String)
            _IcoFolder = value
        End Set
    End Property
    ''' <summary>
    ''' Plain pass-through to _LoginUser with no validation or change notification; readers see a
    ''' new value immediately.
    ''' </summary>
    Public Property LoginUser As User
        Get
            Return _LoginUser
        End Get
        Set(value As User)
            _LoginUser = value
        End Set
    End Property
#End Region

End Class


End Namespace
