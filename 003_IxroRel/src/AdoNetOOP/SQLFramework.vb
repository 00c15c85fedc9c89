Imports System.Data.SqlClient
Imports System.Data
Imports System.Text
Imports System.IO
Imports System.Reflection
Imports System.Transactions
Imports IxroRel.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports IxroRel.Cryptography
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Data.Linq

Namespace AdoNetOOP
''' <summary>
''' Per instance it holds the chosen provider, a connection and command pair for that provider
''' (built only for the type seen at construction), the current local transaction, and a text buffer
''' for batched statements. Each call rewrites the shared command's text, type and parameters, so
''' one instance serves one caller at a time.
''' </summary>
Public Class SQLFramework

    ''' <summary>
    ''' File used by the XML mode. Every constructor sets it to the application directory plus the
    ''' application title and .vdb, and SaveDatabase and the XML branch of Backup read it.
    ''' </summary>
    Public DatasetPath As String
    Dim DefaultConnectionString As String = "Data Source=@datasource; Initial Catalog=@dbname ;uid=@username;pwd=@password"
    ''' <summary>
    ''' Class-level buffer that only the Add...Statement methods append to. The Generate...Statement
    ''' methods each declare a local StringBuilder of the same name, so their text never lands here.
    ''' ExecuteQueryStatement runs what is collected and ClearQueryStatement replaces the buffer.
    ''' </summary>
    Private QueryString As StringBuilder = New StringBuilder
    ''' <summary>
    ''' Receives every parameter built by the insert generators (single row and multi-row) when
    ''' GenerateParam is True; the update and delete generators do not add to it. Only
    ''' ExecuteQueryStatement and ClearQueryStatement empty it.
    ''' </summary>
    Private ParamList As List(Of System.Data.Common.DbParameter) = New List(Of System.Data.Common.DbParameter)

    ''' <summary>
    ''' When False, the generated INSERT statements leave out any column whose DbType text contains
    ''' "identity" in any case, so the server assigns that value; when True, the column and its
    ''' property value are included.
    ''' </summary>
    Private _IdentityOn As Boolean = False
#Region "Property Area"

    ''' <summary>
    ''' Gets or sets the value that indicate whether or not to insert command-assigned value to IDentity column.
    ''' </summary>
    ''' <value>
    ''' Boolean that indicates whether or not to insert command-assigned value to IDentity column.
    ''' </value>
    ''' <returns>
    ''' Boolean value.
    ''' </returns>
    ''' <remarks></remarks>
    Public Property IdentityOn() As Boolean
        Get
            Return _IdentityOn
        End Get
        Set(ByVal value As Boolean)
            ' Read at generation time, so a change affects only statements generated afterwards,
            ' not ones already buffered.
            _IdentityOn = value
        End Set
    End Property

    ''' <summary>
    ''' The text that Open copies into the live connection every time it connects. With encryption
    ''' on, PrepareConnection first rewrites it to hold the decrypted credentials.
    ''' </summary>
    Private _ConnectionString As String = ""
    ''' <summary>
    ''' Gets or sets the value that indicate whether or not to encrypt username and password from connectionstring.
    ''' </summary>
    ''' <value>
    ''' Boolean that indicates whether or not to encrypt username and password.
    ''' </value>
    ''' <returns>
    ''' Boolean value.
    ''' </returns>
    ''' <remarks></remarks>
    Public Property UseEncryption() As Boolean
        Get
            Return _UseEncryption
        End Get
        Set(ByVal value As Boolean)
            ' Only Open reads this after construction, so setting it to True makes the next Open
            ' run PrepareConnection before connecting.
            _UseEncryption = value
        End Set
    End Property

    Private _UseEncryption As Boolean = False

    ''' <summary>
    ''' Plain username that PrepareConnection decrypts; the constructors reset it to an empty
    ''' string.
    ''' </summary>
    Private _UserName As String = ""

    ''' <summary>
    ''' Plain password from PrepareConnection; reset to an empty string by the constructors, like
    ''' _UserName.
    ''' </summary>
    Private _Password As String = ""




    ''' <summary>
    ''' Must be set before PrepareConnection runs. Its exact text is both the decryption input and
    ''' the substring searched for in the connection string, so it has to appear there verbatim.
    ''' </summary>
    Private _EncryptedUsername As String

    ''' <summary>
    ''' Gets or sets the value that indicate the encrypted username in the connectionstring.
    ''' </summary>
    ''' <value>
    ''' The encrypted username.
    ''' </value>
    ''' <returns>
    ''' The encrypted username.
    ''' </returns>
    ''' <remarks></remarks>
    Public Property EncryptedUserName As String
        Get
            Return _EncryptedUsername
        End Get
        Set(ByVal value As String)
            _EncryptedUsername = value
        End Set
    End Property

    ''' <summary>
    ''' Same rules as _EncryptedUsername: it is decrypted and its literal text inside the connection
    ''' string is replaced by the plain password.
    ''' </summary>
    Private _EncryptedPassword As String

    ''' <summary>
    ''' Gets or sets the value that indicate the encrypted password in the connectionstring.
    ''' </summary>
    ''' <value>
    ''' The encrypted password.
    ''' </value>
    ''' <returns>
    ''' The encrypted password.
    ''' </returns>
    ''' <remarks></remarks>
    Public Property EncryptedPassword As String
        Get
            Return _EncryptedPassword
        End Get
        Set(ByVal value As String)
            _EncryptedPassword = value
        End Set
    End Property

    ''' <summary>
    ''' Setting it closes the connection first and then hands the new text to the SQL Server
    ''' connection; the next Open reconnects with it.
    ''' </summary>
    Public Property ConnectionString As String
        Get
            Return _ConnectionString
        End Get
        Set(ByVal value As String)
            _ConnectionString = value
            ' Closing comes first because a SqlConnection rejects a new connection string while it
            ' is open.
            Me.Close()
            _SQLCon.ConnectionString = _ConnectionString
        End Set
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructs a new instance of the SQLFramework class and sets the connection string to the external connection string provided by the user.
    ''' </summary>
    ''' <param name="dbType"></param>
    ''' <param name="ConString"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dbType As DatabaseTypes, ByVal ConString As String)
        ' Adds a backslash only when the application directory lacks one. For example, directory
        ' ...\Bin and title Shop give ...\Bin\Shop.vdb, and so does ...\Bin\ with the same title.
        DatasetPath = IIf(Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath & My.Application.Info.Title & ".vdb", My.Application.Info.DirectoryPath & "\" & My.Application.Info.Title & ".vdb").ToString

        ' This is the only constructor that assigns DatabaseType, so it is the only way to get the
        ' MySQL connection and command built.
        Me.DatabaseType = dbType
        _ConnectionString = ConString
        If DatabaseType = DatabaseTypes.SQLServer Then
            _SQLCon = New SqlConnection(ConString)
            _SQLCmd = New SqlCommand("", _SQLCon)
            ' Commands start with the default 60-second timeout held in _TimeOut; the TimeOut
            ' property can change it later.
            _SQLCmd.CommandTimeout = _TimeOut
            _UserName = ""
            _Password = ""
            _UseEncryption = False
        ElseIf DatabaseType = DatabaseTypes.MySQL Then
            _MySQLCon = New MySqlConnection(ConString)
            _MySQLCmd = New MySqlCommand("", _MySQLCon)
            _MySQLCmd.CommandTimeout = _TimeOut
            _UserName = ""
            _Password = ""
            _UseEncryption = False
        End If
    End Sub

    ''' <summary>
    ''' Constructs a new instance of the SQLFramework class with an empty connection string.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        DatasetPath = IIf(Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath & My.Application.Info.Title & ".vdb", My.Application.Info.DirectoryPath & "\" & My.Application.Info.Title & ".vdb").ToString
        ' DatabaseType still holds its field default, SQLServer, at this point, so this branch
        ' always runs. The connection has no string until the ConnectionString property is set.
        If DatabaseType = DatabaseTypes.SQLServer Then
            _SQLCon = New SqlConnection()
            _SQLCmd = New SqlCommand("", _SQLCon)
            _SQLCmd.CommandTimeout = _TimeOut
            _UserName = ""
            _Password = ""
            _UseEncryption = False
        ElseIf DatabaseType = DatabaseTypes.MySQL Then
            _MySQLCon = New MySqlConnection()
            _MySQLCmd = New MySqlCommand("", _MySQLCon)
            _MySQLCmd.CommandTimeout = _TimeOut
            _UserName = ""
            _Password = ""
            _UseEncryption = False
        End If
    End Sub

    ''' <summary>
    ''' Decrypts the encrypted username and password, swaps their encrypted text in the connection
    ''' string for the plain values, and keeps the plain values in _UserName and _Password. Open
    ''' calls it before each connect while _UseEncryption is True, so EncryptedUserName and
    ''' EncryptedPassword must be filled in beforehand.
    ''' </summary>
    Public Sub PrepareConnection()

        ' Crypto is driven through its properties: set key, algorithm and encoding, load Content,
        ' call DecryptString, then read the plain text back from Content.
        Crypto.Key = "YOUR_ENCRYPTION_KEY"

        Crypto.EncryptionAlgorithm = Cryptography.Crypto.Algorithm.TripleDES
        Crypto.Encoding = Crypto.EncodingType.BASE_64

        Crypto.Content = _EncryptedUsername

        Crypto.DecryptString()
        Dim username = Crypto.Content


        ' Algorithm and encoding are set again before the second decryption, and Content is
        ' overwritten, so the username read above must already be stored in a local.
        Crypto.EncryptionAlgorithm = Cryptography.Crypto.Algorithm.TripleDES
        Crypto.Encoding = Crypto.EncodingType.BASE_64

        Crypto.Content = _EncryptedPassword

        Crypto.DecryptString()
        Dim passwords = Crypto.Content

        ' The search uses the encrypted text itself, so wherever it occurs, for example after uid=
        ' and pwd=, the plain value replaces it. String.Replace rejects Nothing or an empty search
        ' text, so both encrypted values must be non-empty.
        _ConnectionString = ConnectionString.Replace(_EncryptedUsername, username).Replace(_EncryptedPassword, passwords)
        _UserName = username
        _Password = passwords

    End Sub

    ''' <summary>
    ''' Constructs a new instance of the SQLFramework class and sets the connection to the given external connection string.
    ''' </summary>
    ''' <param name="ConnectionString"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ConnectionString As String)
        DatasetPath = IIf(Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath & My.Application.Info.Title & ".vdb", My.Application.Info.DirectoryPath & "\" & My.Application.Info.Title & ".vdb").ToString
        ' As in the parameterless constructor, DatabaseType is still SQLServer here, so the MySQL
        ' branch below is not taken by this constructor.
        If DatabaseType = DatabaseTypes.SQLServer Then
            _SQLCon = New SqlConnection(ConnectionString)
            _SQLCmd = New SqlCommand("", _SQLCon)
            _SQLCmd.CommandTimeout = _TimeOut
            Me._ConnectionString = ConnectionString
            _UseEncryption = False
        ElseIf DatabaseType = DatabaseTypes.MySQL Then
            _MySQLCon = New MySqlConnection(ConnectionString)
            _MySQLCmd = New MySqlCommand("", _MySQLCon)
            _MySQLCmd.CommandTimeout = _TimeOut
            Me._ConnectionString = ConnectionString
            _UseEncryption = False
        End If
    End Sub

    ''' <summary>
    ''' Gives the current connection string to a QueryBuilder and returns the database names that
    ''' builder reports.
    ''' </summary>
    Public Function GetAllDatabase() As String()
        Dim qbuilder As QueryBuilder = New QueryBuilder(_ConnectionString)
        Return qbuilder.GetAllDatabase
    End Function

    ''' <summary>
    ''' Constructs a new instance of the SQLFramework class and sets the connection string to the provided external connection string, the username and password to the provided username and password, and the use encryption boolean to the provided boolean, with an option to encrypt the password and username on the config file(disabled).
    ''' </summary>
    ''' <param name="ConnectionString"></param>
    ''' <param name="uid"></param>
    ''' <param name="pwd"></param>
    ''' <param name="UseEncryption"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ConnectionString As String, ByVal uid As String, ByVal pwd As String, ByVal UseEncryption As Boolean)
        DatasetPath = IIf(Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath & My.Application.Info.Title & ".vdb", My.Application.Info.DirectoryPath & "\" & My.Application.Info.Title & ".vdb").ToString
        ' The flag is stored before the branch; within either provider branch, True leads to
        ' PrepareConnection and False to a plain connection string with empty credentials.
        _UseEncryption = UseEncryption
        If DatabaseType = DatabaseTypes.SQLServer Then

            If UseEncryption = True Then
                _UseEncryption = True


                PrepareConnection()

            Else
                _UseEncryption = False
                ' Without encryption, the argument becomes _ConnectionString, which Open copies
                ' into the connection on every connect.
                _ConnectionString = ConnectionString
                _UserName = ""
                _Password = ""

            End If
            _SQLCon = New SqlConnection(ConnectionString)
            _SQLCmd = New SqlCommand("", _SQLCon)
            _SQLCmd.CommandTimeout = _TimeOut
        ElseIf DatabaseType = DatabaseTypes.MySQL Then

            If UseEncryption = True Then
                _UseEncryption = True

                PrepareConnection()

            Else
                _UseEncryption = False
                _ConnectionString = ConnectionString
                _UserName = ""
                _Password = ""

            End If
            _MySQLCon = New MySqlConnection(ConnectionString)
            _MySQLCmd = New MySqlCommand("", _MySQLCon)
            _MySQLCmd.CommandTimeout = _TimeOut
        End If
    End Sub

#End Region

#Region "Functions and Sub"

    ''' <summary>
    ''' Lists the database types that can be chosen.
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum DatabaseTypes
        ''' <summary>
        ''' Only SQLServer and MySQL get a connection and command. The other values choose parameter
        ''' markers and parameter classes in the generators, XML routes object operations to
        ''' LinQDataset, and for Access, Excel, FoxPro and Firebird the execute helpers do nothing.
        ''' </summary>
        SQLServer = 0
        Access = 1
        MySQL = 2
        FoxPro = 3
        Excel = 4
        Firebird = 5
        XML = 6
        ''' <summary>
        ''' PostgreSQL and Oracle have no explicit value and take the next ones, 7 and 8. Normal,
        ''' below, is an alias equal to SQLServer (0), so the two compare equal everywhere.
        ''' </summary>
        PostgreSQL
        Oracle
        ''' <summary>The program's own database: SQL Server.</summary>
        Normal = SQLServer
    End Enum


    ''' <summary>
    ''' The field default, SQLServer, is what every constructor without a dbType argument sees.
    ''' </summary>
    Private _DatabaseType As DatabaseTypes = DatabaseTypes.SQLServer
    ''' <summary>
    ''' Gets or sets the value that indicate the choice of database used.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DatabaseType() As DatabaseTypes
        Get
            Return _DatabaseType
        End Get
        Set(ByVal Value As DatabaseTypes)
            ' Changing the type after construction does not build the other provider's connection
            ' or command; only the constructor taking dbType does that.
            _DatabaseType = Value
        End Set
    End Property

    ''' <summary>
    ''' Default level for BeginTransaction() and the level that Commit and RollBack reapply to the
    ''' session once a transaction ends.
    ''' </summary>
    Private _SQLLockIsolationLevel As System.Data.IsolationLevel = System.Data.IsolationLevel.ReadCommitted
    Public Property SQLLockIsolationLevel() As System.Data.IsolationLevel
        Get
            Return _SQLLockIsolationLevel
        End Get
        Set(ByVal value As System.Data.IsolationLevel)
            _SQLLockIsolationLevel = value
            ' Keeps _OtherIsoLevel, the TransactionScope level used by the DataContext reads, in
            ' step. It does not alter a transaction that is already open.
            SetOtherIso(_SQLLockIsolationLevel)
        End Set
    End Property

    ''' <summary>
    ''' Seconds. It is copied into each command at construction and into every DataContext's
    ''' CommandTimeout.
    ''' </summary>
    Protected _TimeOut As Integer = 60 'Command timeout
    ''' <summary>
    ''' Gets or sets the value that indicate the time before the command is completed.
    ''' </summary>
    ''' <value>
    ''' _TimeOut (integer) value that indicates interval of timeout (seconds).
    ''' </value>
    ''' <returns>
    ''' _TimeOut (integer) value that indicates interval of timeout (seconds).
    ''' </returns>
    ''' <remarks></remarks>
    Public Property TimeOut() As Integer
        Get
            ' Read from the SQL Server command, not from _TimeOut.
            Return _SQLCmd.CommandTimeout
        End Get
        Set(ByVal value As Integer)
            ' Both are written so that plain commands and DataContext reads share the same limit.
            _SQLCmd.CommandTimeout = value
            _TimeOut = value
        End Set
    End Property

    ''' <summary>
    ''' Stays -1 until GetCurrentSessionID succeeds. Open calls that after each SQL Server connect,
    ''' so the value follows the current server session.
    ''' </summary>
    Protected _SessionID As Integer = -1
    ''' <summary>
    ''' Gets the value that indicate the current session/'transaction' id of the SQL connection. GetCurrentSessionID() function needs to be called before SessionID can return a valid value.
    ''' </summary>
    ''' <value>
    ''' _Session (Integer) value that indicates the session ID of the current SQL connection.
    ''' </value>
    ''' <returns>
    ''' _Session (Integer) value that indicates the session ID of the current SQL connection.
    ''' </returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SessionID() As Integer
        Get
            Return _SessionID
        End Get
    End Property


    ''' <summary>
    ''' Only the SQL Server trio or the MySQL trio below is built, matching DatabaseType at
    ''' construction. The transaction field is Nothing outside a BeginTransaction to Commit,
    ''' RollBack or Dispose span.
    ''' </summary>
    Protected _SQLCon As SqlConnection 'SQL Connection
    Protected _Transac As SqlTransaction 'SQL Transaction
    Protected _SQLCmd As SqlCommand 'SQL Command

    ''' <summary>
    ''' The MySQL counterparts, used by the helpers whenever DatabaseType is MySQL.
    ''' </summary>
    Protected _MySQLCon As MySqlConnection 'SQL Connection
    Protected _MySQLTransac As MySqlTransaction 'SQL Transaction
    Protected _MySQLCmd As MySqlCommand 'SQL Command

    ''' <summary>
    ''' Text of the last statement generated by Insert, Update, Delete, BulkInsertObject or an
    ''' Add...TransactionObject call. Parameter values are not recorded.
    ''' </summary>
    Private _LastQuery As String

    Protected QueryDataSet As DataSet = Nothing
    Protected CustomQueryDataSet As DataSet = Nothing
    ''' <summary>
    ''' Gets or sets the value that indicate the used dataset, can be changed, or reset
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Dataset() As DataSet
        Get
            ' The dataset lives in LinQDataset, not in this instance; reads and writes go straight
            ' through.
            Return LinQDataset.Dataset

        End Get
        Set(ByVal value As DataSet)

            LinQDataset.Dataset = value
        End Set
    End Property

#Region "Transactions"

    ''' <summary>
    ''' Connects only when the connection is not already open, so any helper can call it freely. For
    ''' SQL Server it also refreshes SessionID.
    ''' </summary>
    Public Sub Open()
        If DatabaseType = DatabaseTypes.SQLServer Then
            If _SQLCon.State <> ConnectionState.Open Then
                ' Decryption runs before the string is applied, so the connection receives plain
                ' credentials.
                If _UseEncryption Then PrepareConnection()
                ' The string is reapplied on every connect, so a changed _ConnectionString takes
                ' effect the next time the connection opens.
                _SQLCon.ConnectionString = _ConnectionString
                _SQLCon.Open()
                ' Runs after the connection is open. GetCurrentSessionID goes through
                ' ExecuteScalar, whose own Open call now sees an open connection and returns at
                ' once, so there is no recursion.
                GetCurrentSessionID()
            End If
        ElseIf DatabaseType = DatabaseTypes.MySQL Then
            If _MySQLCon.State <> ConnectionState.Open Then

                If _UseEncryption Then
                End If
                ' The MySQL connection takes _ConnectionString as it stands; no decryption step
                ' runs on this path.
                _MySQLCon.ConnectionString = _ConnectionString
                _MySQLCon.Open()
            End If
        End If
    End Sub

    Public ReadOnly Property Database() As String
        Get
            ' Name of the database the SQL Server connection is currently using. After Restore
            ' this is master, because Restore switches to it and does not switch back.
            Return _SQLCon.Database
        End Get
    End Property

    ''' <summary>
    ''' System.Transactions counterpart of the chosen isolation level, used as the TransactionScope
    ''' level in every DataContext read.
    ''' </summary>
    Protected _OtherIsoLevel As System.Transactions.IsolationLevel = System.Transactions.IsolationLevel.ReadCommitted
    ''' <summary>
    ''' Maps each System.Data isolation level to the System.Transactions level of the same name. A
    ''' value outside the listed members leaves _OtherIsoLevel unchanged.
    ''' </summary>
    Private Sub SetOtherIso(ByVal IsoLevel As System.Data.IsolationLevel)
        Select Case IsoLevel
            Case System.Data.IsolationLevel.Chaos
                _OtherIsoLevel = System.Transactions.IsolationLevel.Chaos

            Case System.Data.IsolationLevel.ReadCommitted
                _OtherIsoLevel = System.Transactions.IsolationLevel.ReadCommitted

            Case System.Data.IsolationLevel.ReadUncommitted
                _OtherIsoLevel = System.Transactions.IsolationLevel.ReadUncommitted

            Case System.Data.IsolationLevel.RepeatableRead
                _OtherIsoLevel = System.Transactions.IsolationLevel.RepeatableRead

            Case System.Data.IsolationLevel.Serializable
                _OtherIsoLevel = System.Transactions.IsolationLevel.Serializable

            Case System.Data.IsolationLevel.Snapshot
                _OtherIsoLevel = System.Transactions.IsolationLevel.Snapshot

            Case System.Data.IsolationLevel.Unspecified
                _OtherIsoLevel = System.Transactions.IsolationLevel.Unspecified

        End Select
    End Sub

    Public Function HasActiveTransaction() As Boolean
        ' Reads sys.dm_tran_active_transactions for rows named user_transaction. The query has no
        ' session filter, so any such row the view returns counts. Fill catches execution errors,
        ' so a failed query comes back as an empty table and the method then returns False.
        Dim activeTransactions As DataTable = Fill(CommandType.Text, "select * from sys.dm_tran_active_transactions where name='user_transaction'", Nothing)
        If activeTransactions.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Required: each TransactionScope in the read methods joins an ambient transaction if one
    ''' exists and otherwise starts its own.
    ''' </summary>
    Private _ScopeOption As TransactionScopeOption = TransactionScopeOption.Required

    ''' <summary>
    ''' Creates logged database with given path and logged database path. Returns true if successful and false if an error occurs.
    ''' </summary>
    ''' <param name="dbName"></param>
    ''' <param name="Path"></param>
    ''' <param name="LogPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateDatabase(ByVal dbName As String, ByVal Path As String, ByVal LogPath As String) As Boolean
        ' Sizes are fixed: a 3 MB data file growing by 1 MB, and a 1 MB log growing by 10%. Any
        ' failure is shown in a message box and reported as False rather than thrown.
        Try
            Dim str As String = "CREATE DATABASE [@dbname] ON  PRIMARY ( NAME = N'@dbname', FILENAME = N'@path' , SIZE = 3072KB , FILEGROWTH = 1024KB ) LOG ON ( NAME = N'@dbname_log', FILENAME = N'@logpath' , SIZE = 1024KB , FILEGROWTH = 10%)"
            ' Order matters. Replacing @dbname first also turns @dbname_log into, for example,
            ' Shop_log. @path cannot match inside @logpath because the @ comes before log there.
            ' Paths get their single quotes doubled for the N'...' literals, while dbName goes in
            ' unchanged between brackets.
            str = str.Replace("@dbname", dbName).Replace("@path", Replace(Path, "'", "''")).Replace("@logpath", Replace(LogPath, "'", "''"))
            ' Runs through ExecuteNonQuery, which opens the connection if needed.
            Me.ExecuteNonQuery(CommandType.Text, str, Nothing)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Gets the value of the current connection session ID. This function needs to be called once in order for _SessionID to have a valid value. Returns the current session ID.
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetCurrentSessionID() As Integer
        ' SELECT @@SPID returns this connection's server session id. A missing or DBNull result is
        ' stored and returned as -1.
        Dim o As Object = ExecuteScalar(CommandType.Text, "SELECT @@SPID", Nothing)
        If o Is Nothing Then
            _SessionID = -1
            Return -1
        Else
            If IsDBNull(o) Then
                _SessionID = -1
                Return -1
            Else
                ' @@SPID arrives as a small integer and is widened into the Integer field.
                _SessionID = o
                Return o
            End If
        End If

    End Function

    ''' <summary>
    ''' Sets the lock timeout time for the session. Input timeout in seconds; without one (-1) a lock is waited for without limit.
    ''' </summary>
    ''' <param name="Timeout"></param>
    ''' <remarks></remarks>
    Public Sub SetLockTimeOut(Optional ByVal Timeout As Integer = -1)
        ' SQL Server reads the value in milliseconds: 5000 waits five seconds for a lock, 0 fails
        ' at once, and -1 waits indefinitely. The setting lasts for the session until changed.
        ExecuteNonQuery(CommandType.Text, "SET LOCK_TIMEOUT " & Timeout.ToString, Nothing)
    End Sub

    ''' <summary>
    ''' Sets the transaction isolation level for the connection.
    ''' </summary>
    ''' <param name="Level"></param>
    ''' <remarks></remarks>
    Public Sub SetTransactionIsolationLevel(ByVal Level As System.Data.IsolationLevel)
        ' Only the four levels below have a SET TRANSACTION ISOLATION LEVEL spelling here.
        ' Snapshot, Chaos and Unspecified return without touching the session or _OtherIsoLevel.
        Dim sql As String = "SET TRANSACTION ISOLATION LEVEL "
        Select Case Level
            Case System.Data.IsolationLevel.ReadCommitted

                sql = sql & "READ COMMITTED"

            Case System.Data.IsolationLevel.ReadUncommitted
                sql = sql & "READ UNCOMMITTED"

            Case System.Data.IsolationLevel.RepeatableRead
                sql = sql & "REPEATABLE READ"

            Case System.Data.IsolationLevel.Serializable
                sql = sql & "SERIALIZABLE"
            Case Else
                Exit Sub
        End Select
        ExecuteNonQuery(CommandType.Text, sql, Nothing)
        ' Runs only after the server accepted the statement, so a failed SET leaves _OtherIsoLevel
        ' as it was.
        SetOtherIso(Level)
    End Sub

    ''' <summary>
    ''' Gets the current transaction isolation level for the connection.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCurrentTransactionIsolationLevel() As System.Data.IsolationLevel
        ' sys.dm_exec_sessions filtered on @@SPID gives this session's level as a number. Codes 0
        ' to 5 map in turn to Unspecified, ReadUncommitted, ReadCommitted, RepeatableRead,
        ' Serializable and Snapshot.
        Dim sql As String = "SELECT transaction_isolation_level FROM sys.dm_exec_sessions where session_id = @@SPID"
        Dim dt As DataTable = Fill(CommandType.Text, sql, Nothing)
        ' No row, a code outside 0 to 5, or a query error swallowed by Fill all fall through to
        ' Unspecified at the end.
        If dt.Rows.Count > 0 Then

            ' Example: after SET TRANSACTION ISOLATION LEVEL SERIALIZABLE the column reads 4,
            ' which maps to Serializable.
            Select Case CType(dt.Rows(0).Item(0), Integer)
                Case 0
                    Return System.Data.IsolationLevel.Unspecified
                Case 1
                    Return System.Data.IsolationLevel.ReadUncommitted
                Case 2
                    Return System.Data.IsolationLevel.ReadCommitted
                Case 3
                    Return System.Data.IsolationLevel.RepeatableRead

                Case 4

                    Return System.Data.IsolationLevel.Serializable
                Case 5
                    Return System.Data.IsolationLevel.Snapshot
            End Select

        End If
        Return System.Data.IsolationLevel.Unspecified

    End Function

    ''' <summary>
    ''' Opens a connection and begins a transaction using the current _IsolationLevel.
    ''' </summary>
    ''' <returns>Boolean value; True when the database type supports transactions.</returns>
    ''' <remarks></remarks>
    Public Function BeginTransaction() As Boolean
        ' Opens first, since a transaction needs an open connection. An existing transaction is
        ' reused rather than nested, and True is still returned. Types other than SQL Server and
        ' MySQL get False.
        Open()
        If DatabaseType = DatabaseTypes.SQLServer Then
            If _Transac Is Nothing Then
                ' The command is bound to the transaction so every later call through the shared
                ' command runs inside it. SqlClient refuses commands on a connection with a
                ' pending local transaction unless they carry that transaction.
                _Transac = _SQLCon.BeginTransaction(_SQLLockIsolationLevel)
                _SQLCmd.Transaction = _Transac
                ' Leftover parameters are removed so nothing from an earlier call is sent with the
                ' first command of the transaction.
                _SQLCmd.Parameters.Clear()

            End If
            Return True
        ElseIf DatabaseType = DatabaseTypes.MySQL Then
            If _MySQLTransac Is Nothing Then


                ' Uses the stored default level; MySqlConnection.BeginTransaction takes the same
                ' System.Data enum.
                _MySQLTransac = _MySQLCon.BeginTransaction(_SQLLockIsolationLevel)
                _MySQLCmd.Transaction = _MySQLTransac
                _MySQLCmd.Parameters.Clear()

            End If
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Opens a connection and begins a transaction using the defined IsolationLevel.
    ''' </summary>
    ''' <remarks></remarks>
    Public Function BeginTransaction(ByVal LockLevel As System.Data.IsolationLevel) As Boolean
        ' Same flow as the parameterless overload, but with an explicit level. That level applies
        ' only when a new transaction is created here.
        Open()
        If DatabaseType = DatabaseTypes.SQLServer Then
            If _Transac Is Nothing Then
                _Transac = _SQLCon.BeginTransaction(LockLevel)
                _SQLCmd.Transaction = _Transac
                _SQLCmd.Parameters.Clear()

            End If
            ' Runs even when a transaction already existed, so _OtherIsoLevel can differ from the
            ' open transaction's actual level.
            SetOtherIso(LockLevel)
            Return True
        ElseIf DatabaseType = DatabaseTypes.MySQL Then
            If _MySQLTransac Is Nothing Then
                _MySQLTransac = _MySQLCon.BeginTransaction(LockLevel)
                _MySQLCmd.Transaction = _MySQLTransac
                _MySQLCmd.Parameters.Clear()
            End If
            SetOtherIso(LockLevel)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Commits a transaction on the database to permanently writes the data to the database.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Commit()
        ' Needs an active transaction of the current provider, because the transaction field is
        ' dereferenced without a check.
        If DatabaseType = DatabaseTypes.SQLServer Then
            _Transac.Commit()
            _SQLCmd.Parameters.Clear()
            ' Cleared so that the next BeginTransaction creates a new transaction instead of
            ' reusing the committed one.
            _Transac = Nothing
        ElseIf DatabaseType = DatabaseTypes.MySQL Then
            _MySQLTransac.Commit()
            _MySQLCmd.Parameters.Clear()
            _MySQLTransac = Nothing

        End If
        ' Puts the session back to SQLLockIsolationLevel, undoing a level chosen through
        ' BeginTransaction(LockLevel). This runs after the transaction has ended and also resets
        ' _OtherIsoLevel.
        SetTransactionIsolationLevel(_SQLLockIsolationLevel)
    End Sub

    ''' <summary>
    ''' Rolls back a transaction from a pending state.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RollBack()
        ' Works with no transaction: the rollback is skipped, and only the parameters and the
        ' isolation level are reset.
        If DatabaseType = DatabaseTypes.SQLServer Then
            If Not _Transac Is Nothing Then _Transac.Rollback()
            _SQLCmd.Parameters.Clear()
            _Transac = Nothing
        ElseIf DatabaseType = DatabaseTypes.MySQL Then
            If Not _MySQLTransac Is Nothing Then _MySQLTransac.Rollback()
            _MySQLCmd.Parameters.Clear()
            _MySQLTransac = Nothing
        End If
        ' As in Commit, the session returns to SQLLockIsolationLevel.
        SetTransactionIsolationLevel(_SQLLockIsolationLevel)

    End Sub


    ''' <summary>
    ''' Releases only the pending transaction, and disposing an uncommitted transaction rolls it
    ''' back. The connection is left as it is and needs Close.
    ''' </summary>
    Public Sub Dispose()

        If DatabaseType = DatabaseTypes.SQLServer Then
            If Not _Transac Is Nothing Then
                _Transac.Dispose()
                _Transac = Nothing
            End If
        ElseIf DatabaseType = DatabaseTypes.MySQL Then
            If Not _MySQLTransac Is Nothing Then
                _MySQLTransac.Dispose()
                _MySQLTransac = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Closes the connection to the database.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Close()
        ' Closes only the current provider's connection and leaves the transaction fields as they
        ' are.
        If DatabaseType = DatabaseTypes.SQLServer Then
            _SQLCon.Close()
        ElseIf DatabaseType = DatabaseTypes.MySQL Then
            _MySQLCon.Close()
        End If
    End Sub


#End Region

#Region "LingQuery"

    Private Function FixName(ByVal name As String) As String
        ' Brackets names that contain a space or hyphen: Order Details becomes [Order Details],
        ' Unit-Price becomes [Unit-Price], and other names pass through unchanged. The untrimmed
        ' name is what goes inside the brackets.
        If name.Trim().Contains(" ") Or name.Trim.Contains("-") Then
            Return "[" + name + "]"
        Else
            Return name
        End If
    End Function

    ''' <summary>
    ''' Returns the name unchanged. Every generated parameter name passes through it.
    ''' </summary>
    Private Function SetUniqParam(ByVal Name As String) As String
        Return Name

    End Function
    Private Function FixParam(ByVal name As String, Optional ByVal AddOldParam As Boolean = False) As String
        ' Builds a placeholder from a column name with spaces removed. On SQL Server, First Name
        ' gives @FirstName; on MySQL it gives ?FirstName; AddOldParam inserts Old, as in
        ' @OldFirstName, for the WHERE keys of an UPDATE. Access, Excel, Firebird and FoxPro use
        ' the positional ?, and XML or any other type gets an empty string.
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                If AddOldParam Then Return SetUniqParam("@Old" + name.Replace(" ", "").Trim())
                Return SetUniqParam("@" + name.Replace(" ", "").Trim())
            Case DatabaseTypes.Access
                Return "?"
            Case DatabaseTypes.Excel
                Return "?"
            Case DatabaseTypes.Firebird
                Return "?"
            Case DatabaseTypes.FoxPro
                Return "?"
            Case DatabaseTypes.MySQL
                If AddOldParam Then Return SetUniqParam("?Old" + name.Replace(" ", "").Trim())
                Return SetUniqParam("?" + name.Replace(" ", "").Trim())
            Case DatabaseTypes.XML
        End Select

        Return ""
    End Function


    Public Function GenerateInsertStatement(ByVal Instance As Type) As String
        Return Me.GenerateInsertStatement(Instance, Nothing, False).Query
    End Function


    ''' <summary>
    ''' Builds a one-row INSERT for Instance from its TableAttribute and the first ColumnAttribute
    ''' of each property, in GetProperties order. When GenerateParam is True, each column is bound
    ''' to the matching property value of Obj. Properties without a ColumnAttribute are ignored.
    ''' </summary>
    Private Function GenerateInsertStatement(ByVal Instance As Type, ByVal Obj As Object, ByVal GenerateParam As Boolean) As LinQParameter
        Dim QueryEx As LinQParameter = New LinQParameter()
        Dim AllDbParameters As List(Of System.Data.Common.DbParameter) = New List(Of System.Data.Common.DbParameter)
        Dim PropertiesInfo As System.Reflection.PropertyInfo()
        Dim ParamListString As String = ""
        Dim MyAttributes As System.ComponentModel.AttributeCollection
        Dim QueryString As StringBuilder = New StringBuilder
        QueryString.Append("Insert Into ")

        ' Only the first TableAttribute is used, and without one no table name is written. FixName
        ' runs before dbo. is stripped, so dbo.Order Details becomes [Order Details]. Excel sheets
        ' get a $ suffix, so Sheet1 becomes Sheet1$.
        MyAttributes = TypeDescriptor.GetAttributes(Instance)
        For i = 0 To MyAttributes.Count - 1
            If TypeOf MyAttributes(i) Is TableAttribute Then
                Dim tblname As TableAttribute = DirectCast(MyAttributes(i), TableAttribute)

                Select Case DatabaseType
                    Case Is = DatabaseTypes.Excel
                        QueryString.Append(FixName(tblname.Name + "$").Replace("dbo.", "").Trim & " ")
                    Case Else
                        QueryString.Append(FixName(tblname.Name).Replace("dbo.", "").Trim & " ")
                End Select

                Exit For
            End If

        Next
        QueryString.Append("(")

        PropertiesInfo = Instance.GetProperties()
        For i = 0 To PropertiesInfo.Length - 1
            Dim att() As Object = PropertiesInfo(i).GetCustomAttributes(False)
            For j = 0 To att.Length - 1
                If TypeOf att(j) Is ColumnAttribute Then
                    Dim mycolumn As ColumnAttribute = CType(att(j), ColumnAttribute)
                    ' Unless IdentityOn is set, an identity column is skipped. GoTo skip moves on
                    ' to the property's next attribute, so the property contributes no column.
                    If Not _IdentityOn Then If InStr(mycolumn.DbType, "identity", CompareMethod.Text) > 0 Then GoTo skip
                    Dim varname As String = ""
                    ' The column name comes from Storage, not Name, with one leading underscore
                    ' dropped: _CustomerName becomes CustomerName and Code stays Code. Storage
                    ' must be set, since its Length is read.
                    If Left(mycolumn.Storage, 1) = "_" Then
                        varname = Mid(mycolumn.Storage, 2, mycolumn.Storage.Length)
                    Else
                        varname = Mid(mycolumn.Storage, 1, mycolumn.Storage.Length)
                    End If
                    ' The same cleaned name feeds both the column list and the placeholder list,
                    ' so the two stay in step.
                    Dim ParName As String = FixParam(varname)
                    QueryString.Append(FixName(varname) + ",")
                    ParamListString = ParamListString + ParName + ","
                    If GenerateParam Then
                        Dim DbParam As System.Data.Common.DbParameter = Nothing
                        ' The parameter class follows the provider, and its type is inferred from
                        ' the DbType text by the Convert...DataType helpers.
                        Select Case DatabaseType
                            Case DatabaseTypes.SQLServer
                                DbParam = New SqlClient.SqlParameter
                                CType(DbParam, SqlClient.SqlParameter).SqlDbType = ConvertSQLDataType(mycolumn.DbType)
                            Case DatabaseTypes.Access
                                DbParam = New System.Data.OleDb.OleDbParameter
                                CType(DbParam, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(mycolumn.DbType)
                            Case DatabaseTypes.Excel
                                DbParam = New System.Data.OleDb.OleDbParameter
                                CType(DbParam, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(mycolumn.DbType)
                            Case DatabaseTypes.FoxPro
                                DbParam = New System.Data.OleDb.OleDbParameter
                                CType(DbParam, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(mycolumn.DbType)
                            Case DatabaseTypes.MySQL
                                DbParam = New MySqlClient.MySqlParameter
                                CType(DbParam, MySqlClient.MySqlParameter).MySqlDbType = ConvertToMySQLDataType(mycolumn.DbType)
                            Case DatabaseTypes.Firebird
                                DbParam = New FirebirdSql.Data.FirebirdClient.FbParameter
                                CType(DbParam, FirebirdSql.Data.FirebirdClient.FbParameter).FbDbType = ConvertToFBDataType(mycolumn.DbType)
                        End Select
                        DbParam.ParameterName = ParName
                        ' Reads the property from Obj. Nothing becomes DBNull, an Image becomes
                        ' its bytes in the image's own format, and a LINQ Binary becomes a byte
                        ' array, so the provider receives plain values.
                        DbParam.Value = PropertiesInfo(i).GetValue(Obj, Nothing)
                        If DbParam.Value Is Nothing Then
                            DbParam.Value = DBNull.Value
                        ElseIf TypeOf DbParam.Value Is Image Then
                            Dim img As Image = DbParam.Value
                            Dim str As MemoryStream = New MemoryStream
                            img.Save(str, img.RawFormat)
                            DbParam.Value = str.ToArray()
                            str.Dispose()
                        ElseIf TypeOf DbParam.Value Is Binary Then
                            DbParam.Value = CType(DbParam.Value, Binary).ToArray
                        End If
                        AllDbParameters.Add(DbParam)
                        ' The parameter is also recorded in the class-level ParamList, besides the
                        ' list returned with the query.
                        Me.ParamList.Add(DbParam)
                    End If
                    ' Only the first ColumnAttribute of a property is used.
                    Exit For
                End If
skip:
            Next
        Next
        ' Drops the trailing comma from both lists. A type with no mapped column leaves
        ' ParamListString empty, and the Remove below then throws.
        QueryString.Remove(QueryString.Length - 1, 1)
        ParamListString = ParamListString.Remove(ParamListString.Length - 1, 1)
        QueryString.Append(") Values (" + ParamListString + ")")

        QueryEx.QueryType = LinQParameter.QuertyTypes.InsertQuery
        QueryEx.Query = QueryString.ToString
        If GenerateParam Then QueryEx.Parameters = AllDbParameters
        PropertiesInfo = Nothing

        Return QueryEx

    End Function

    Private Function GenerateInsertStatement(ByVal Instance As Type, ByVal Obj() As Object, ByVal GenerateParam As Boolean) As LinQParameter
        Dim QueryEx As LinQParameter = New LinQParameter()
        Dim AllDbParameters As List(Of System.Data.Common.DbParameter) = New List(Of System.Data.Common.DbParameter)
        Dim PropertiesInfo As System.Reflection.PropertyInfo()
        Dim MyAttributes As System.ComponentModel.AttributeCollection
        Dim QueryString As StringBuilder = New StringBuilder
        ' One ParamBuilder per object, collecting that object's placeholder names in column order.
        ' The VALUES groups are built from these.
        Dim QueryParams As New List(Of ParamBuilder)
        Dim allparam As String = ""
        QueryString.Append("Insert Into ")

        MyAttributes = TypeDescriptor.GetAttributes(Instance)
        For i = 0 To MyAttributes.Count - 1
            If TypeOf MyAttributes(i) Is TableAttribute Then
                Dim tblname As TableAttribute = DirectCast(MyAttributes(i), TableAttribute)

                Select Case DatabaseType
                    Case Is = DatabaseTypes.Excel
                        QueryString.Append(FixName(tblname.Name + "$").Replace("dbo.", "").Trim & " ")

                    Case Else
                        QueryString.Append(FixName(tblname.Name).Replace("dbo.", "").Trim & " ")
                End Select

                Exit For
            End If

        Next
        QueryString.Append("(")

        PropertiesInfo = Instance.GetProperties()
        For i = 0 To PropertiesInfo.Length - 1
            Dim att() As Object = PropertiesInfo(i).GetCustomAttributes(False)
            For j = 0 To att.Length - 1
                If TypeOf att(j) Is ColumnAttribute Then
                    Dim mycolumn As ColumnAttribute = CType(att(j), ColumnAttribute)
                    ' Identity columns follow the same IdentityOn rule as the single-row insert.
                    If Not _IdentityOn Then If InStr(mycolumn.DbType, "identity", CompareMethod.Text) > 0 Then GoTo skip
                    Dim varname As String = ""
                    If Left(mycolumn.Storage, 1) = "_" Then
                        varname = Mid(mycolumn.Storage, 2, mycolumn.Storage.Length)
                    Else
                        varname = Mid(mycolumn.Storage, 1, mycolumn.Storage.Length)
                    End If
                    Dim ParName As String = FixParam(varname)
                    QueryString.Append(FixName(varname) + ",")
                    ' Kept for the column order only; the VALUES text comes from QueryParams, not
                    ' from this string.
                    allparam = allparam & ParName & ","
                    If GenerateParam Then
                        ' For the current column, creates one parameter per object in array order.
                        ' The query is lazy: the AddRange on the next line enumerates it, which is
                        ' what runs CreateDBParam and fills QueryParams.
                        Dim OrderChanger = From paramscol In Obj
                                           Let objectparam = paramscol
                                           Let columns = mycolumn
                                           Let prop = PropertiesInfo(i)
                                           Let colname = varname
                                           Select CreateDBParam(Nothing, columns, colname, prop, objectparam, Obj, allparam, QueryParams)

                        AllDbParameters.AddRange(OrderChanger)

                    End If
                    Exit For
                End If
skip:
            Next
        Next
        QueryString.Remove(QueryString.Length - 1, 1)
        allparam = allparam.Remove(allparam.Length - 1, 1)
        ' Each ParamBuilder becomes a group like (@Name0,@City0) followed by a comma, and the last
        ' comma is removed next. QueryParams is filled only when GenerateParam is True.
        QueryString.Append(") VALUES " & String.Join("", (From p In QueryParams Let value = "(" + p.ParamString + ")," Select value).ToArray))

        QueryString.Remove(QueryString.Length - 1, 1)
        QueryEx.QueryType = LinQParameter.QuertyTypes.InsertQuery
        QueryEx.Query = QueryString.ToString
        If GenerateParam Then QueryEx.Parameters = AllDbParameters
        PropertiesInfo = Nothing

        Return QueryEx

    End Function

    Private Function CreateDBParam(ByVal par As System.Data.Common.DbParameter, ByVal col As ColumnAttribute, ByVal NamaColumn As String, ByVal mi As System.Reflection.PropertyInfo, ByVal obj As Object, ByVal allobj As Object(), ByRef param As String, ByVal MyPar As List(Of ParamBuilder)) As System.Data.Common.DbParameter
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                par = New SqlClient.SqlParameter
                CType(par, SqlClient.SqlParameter).SqlDbType = ConvertSQLDataType(col.DbType)
            Case DatabaseTypes.Access
                par = New System.Data.OleDb.OleDbParameter
                CType(par, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(col.DbType)
            Case DatabaseTypes.Excel
                par = New System.Data.OleDb.OleDbParameter
                CType(par, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(col.DbType)
            Case DatabaseTypes.FoxPro
                par = New System.Data.OleDb.OleDbParameter
                CType(par, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(col.DbType)
            Case DatabaseTypes.MySQL
                par = New MySqlClient.MySqlParameter
                CType(par, MySqlClient.MySqlParameter).MySqlDbType = ConvertToMySQLDataType(col.DbType)
            Case DatabaseTypes.Firebird
                par = New FirebirdSql.Data.FirebirdClient.FbParameter
                CType(par, FirebirdSql.Data.FirebirdClient.FbParameter).FbDbType = ConvertToFBDataType(col.DbType)
        End Select
        ' Array.IndexOf finds the first equal element, so an instance that appears twice in the
        ' array gets the index, parameter names and ParamBuilder of its first occurrence.
        Dim index As Integer = Array.IndexOf(Of Object)(allobj, obj)
        par.ParameterName = FixParam(NamaColumn) & CStr(index)
        ' Same value conversions as the single-row path: Nothing becomes DBNull, an Image becomes
        ' bytes, and a Binary becomes a byte array.
        par.Value = mi.GetValue(obj, Nothing)
        If par.Value Is Nothing Then
            par.Value = DBNull.Value
        ElseIf TypeOf par.Value Is Image Then
            Dim img As Image = par.Value
            Dim str As MemoryStream = New MemoryStream
            img.Save(str, img.RawFormat)
            par.Value = str.ToArray()
            str.Dispose()
        ElseIf TypeOf par.Value Is Binary Then
            par.Value = CType(par.Value, Binary).ToArray
        End If

        ' Builders are matched by reference (Is), not by value equality.
        Dim AddedParam = From rows In MyPar Where rows.Obj Is obj Select rows

        If AddedParam.Count = 0 Then
            'new

            Dim paramtoadd As ParamBuilder = New ParamBuilder
            paramtoadd.Obj = obj
            paramtoadd.ParamString = par.ParameterName
            MyPar.Add(paramtoadd)
        Else
            Dim exists As ParamBuilder = AddedParam.ToList(0)
            exists.ParamString = exists.ParamString + "," + par.ParameterName
        End If
        Me.ParamList.Add(par)
        Return par

    End Function

    Public Function GenerateUpdateStatement(ByVal Instance As Type) As String
        Return Me.GenerateUpdateStatement(Instance, Nothing, Nothing, True).Query
    End Function

    Private Function GenerateUpdateStatement(ByVal Instance As Type, ByVal NewObject As Object, ByVal OldObject As Object, ByVal GenerateParam As Boolean) As LinQParameter
        Dim AllDbParameters As List(Of System.Data.Common.DbParameter) = New List(Of System.Data.Common.DbParameter)
        Dim QueryEx As LinQParameter = New LinQParameter()
        Dim PropertiesInfo As System.Reflection.PropertyInfo()
        Dim UpdatePart As String = ""
        Dim MyAttributes As System.ComponentModel.AttributeCollection
        Dim QueryString As StringBuilder = New StringBuilder
        QueryString.Append("Update ")
        MyAttributes = TypeDescriptor.GetAttributes(Instance)
        For i = 0 To MyAttributes.Count - 1
            If TypeOf MyAttributes(i) Is TableAttribute Then
                Dim tblname As TableAttribute = DirectCast(MyAttributes(i), TableAttribute)

                Select Case DatabaseType
                    Case Is = DatabaseTypes.Excel
                        QueryString.Append(FixName(tblname.Name + "$").Replace("dbo.", "").Trim & " ")

                    Case Else
                        QueryString.Append(FixName(tblname.Name).Replace("dbo.", "").Trim & " ")
                End Select
                Exit For
            End If
        Next
        QueryString.Append(" Set ")
        PropertiesInfo = Instance.GetProperties()
        For i = 0 To PropertiesInfo.Length - 1
            Dim att() As Object = PropertiesInfo(i).GetCustomAttributes(False)
            For j = 0 To att.Length - 1
                If TypeOf att(j) Is ColumnAttribute Then
                    Dim mycolumn As ColumnAttribute = CType(att(j), ColumnAttribute)
                    Dim varname As String = ""


                    If Left(mycolumn.Storage, 1) = "_" Then
                        varname = Mid(mycolumn.Storage, 2, mycolumn.Storage.Length)

                    Else
                        varname = Mid(mycolumn.Storage, 1, mycolumn.Storage.Length)

                    End If
                    ' Keys are joined into the WHERE with AND, in property order. A key that is
                    ' not identity is also added to SET, so a new key value in NewObject moves the
                    ' row while the old value finds it.
                    If mycolumn.IsPrimaryKey Then
                        If UpdatePart = "" Then
                            UpdatePart = " Where " + FixName(varname) + "=" + FixParam(varname, True)
                        Else
                            UpdatePart = UpdatePart + " AND " + FixName(varname) + "=" + FixParam(varname, True)
                        End If
                        ' Identity columns, keys or not, never appear in SET, whatever IdentityOn
                        ' says.
                        If InStr(mycolumn.DbType, "identity", CompareMethod.Text) > 0 Then GoTo skip
                    Else
                        If InStr(mycolumn.DbType, "identity", CompareMethod.Text) > 0 Then GoTo skip
                    End If
                    QueryString.Append(FixName(varname) + "=" + FixParam(varname) + ",")
                    If GenerateParam Then
                        Dim DbParam As System.Data.Common.DbParameter = Nothing
                        Select Case DatabaseType
                            Case DatabaseTypes.SQLServer
                                DbParam = New SqlClient.SqlParameter
                                CType(DbParam, SqlClient.SqlParameter).SqlDbType = ConvertSQLDataType(mycolumn.DbType)
                            Case DatabaseTypes.Access
                                DbParam = New System.Data.OleDb.OleDbParameter
                                CType(DbParam, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(mycolumn.DbType)
                            Case DatabaseTypes.Excel
                                DbParam = New System.Data.OleDb.OleDbParameter
                                CType(DbParam, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(mycolumn.DbType)
                            Case DatabaseTypes.FoxPro
                                DbParam = New System.Data.OleDb.OleDbParameter
                                CType(DbParam, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(mycolumn.DbType)
                            Case DatabaseTypes.MySQL
                                DbParam = New MySqlClient.MySqlParameter
                                CType(DbParam, MySqlClient.MySqlParameter).MySqlDbType = ConvertToMySQLDataType(mycolumn.DbType)
                            Case DatabaseTypes.Firebird
                                DbParam = New FirebirdSql.Data.FirebirdClient.FbParameter
                                CType(DbParam, FirebirdSql.Data.FirebirdClient.FbParameter).FbDbType = ConvertToFBDataType(mycolumn.DbType)
                        End Select
                        DbParam.ParameterName = FixParam(varname)
                        ' New values come from NewObject, with the same Nothing, Image and Binary
                        ' conversions as the insert path.
                        DbParam.Value = PropertiesInfo(i).GetValue(NewObject, Nothing)
                        If DbParam.Value Is Nothing Then
                            DbParam.Value = DBNull.Value
                        ElseIf TypeOf DbParam.Value Is Image Then
                            Dim img As Image = DbParam.Value
                            Dim str As MemoryStream = New MemoryStream
                            img.Save(str, img.RawFormat)
                            DbParam.Value = str.ToArray()
                            str.Dispose()
                        ElseIf TypeOf DbParam.Value Is Binary Then
                            DbParam.Value = CType(DbParam.Value, Binary).ToArray
                        End If
                        AllDbParameters.Add(DbParam)


                    End If
                    Exit For
                End If
skip:
            Next
        Next
        ' A second pass adds the @Old... key parameters after all SET parameters, matching where
        ' their placeholders sit in the text. Only Nothing is converted here.
        For i = 0 To PropertiesInfo.Length - 1
            Dim att() As Object = PropertiesInfo(i).GetCustomAttributes(False)
            For j = 0 To att.Length - 1
                If TypeOf att(j) Is ColumnAttribute Then
                    Dim mycolumn As ColumnAttribute = CType(att(j), ColumnAttribute)
                    Dim varname As String = ""
                    If Left(mycolumn.Storage, 1) = "_" Then
                        varname = Mid(mycolumn.Storage, 2, mycolumn.Storage.Length)

                    Else
                        varname = Mid(mycolumn.Storage, 1, mycolumn.Storage.Length)

                    End If

                    If mycolumn.IsPrimaryKey Then
                        If GenerateParam Then
                            Dim DbParam As System.Data.Common.DbParameter = Nothing
                            Select Case DatabaseType
                                Case DatabaseTypes.SQLServer
                                    DbParam = New SqlClient.SqlParameter
                                    CType(DbParam, SqlClient.SqlParameter).SqlDbType = ConvertSQLDataType(mycolumn.DbType)
                                Case DatabaseTypes.Access
                                    DbParam = New System.Data.OleDb.OleDbParameter
                                    CType(DbParam, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(mycolumn.DbType)
                                Case DatabaseTypes.Excel
                                    DbParam = New System.Data.OleDb.OleDbParameter
                                    CType(DbParam, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(mycolumn.DbType)
                                Case DatabaseTypes.FoxPro
                                    DbParam = New System.Data.OleDb.OleDbParameter
                                    CType(DbParam, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(mycolumn.DbType)
                                Case DatabaseTypes.MySQL
                                    DbParam = New MySqlClient.MySqlParameter
                                    CType(DbParam, MySqlClient.MySqlParameter).MySqlDbType = ConvertToMySQLDataType(mycolumn.DbType)
                                Case DatabaseTypes.Firebird
                                    DbParam = New FirebirdSql.Data.FirebirdClient.FbParameter
                                    CType(DbParam, FirebirdSql.Data.FirebirdClient.FbParameter).FbDbType = ConvertToFBDataType(mycolumn.DbType)
                            End Select
                            DbParam.ParameterName = FixParam(varname, True)
                            DbParam.Value = PropertiesInfo(i).GetValue(OldObject, Nothing)
                            If DbParam.Value Is Nothing Then
                                DbParam.Value = DBNull.Value
                            End If
                            AllDbParameters.Add(DbParam)
                        End If
                    End If

                    Exit For
                End If

            Next

        Next
        ' Removes the trailing comma of the SET list before the WHERE is appended. A type without
        ' any IsPrimaryKey column gets no WHERE, and the statement then updates every row of the
        ' table.
        QueryString.Remove(QueryString.Length - 1, 1)
        QueryString.Append(UpdatePart)
        QueryEx.QueryType = LinQParameter.QuertyTypes.UpdateQuery
        QueryEx.Query = QueryString.ToString
        If GenerateParam Then
            QueryEx.Parameters = AllDbParameters
        End If
        PropertiesInfo = Nothing

        Return QueryEx
    End Function
#End Region

    ''' <summary>
    ''' Returns the first TableAttribute's name with dbo. removed and no bracketing, or an empty
    ''' string when the type has no TableAttribute.
    ''' </summary>
    Public Function GetTableName(ByVal Instance As Type) As String
        Dim MyAttributes As System.ComponentModel.AttributeCollection
        MyAttributes = TypeDescriptor.GetAttributes(Instance)

        For i = 0 To MyAttributes.Count - 1
            If TypeOf MyAttributes(i) Is TableAttribute Then
                Dim tblname As TableAttribute = DirectCast(MyAttributes(i), TableAttribute)
                Return tblname.Name.Replace("dbo.", "").Trim
            End If

        Next
        Return ""
    End Function


    ''' <summary>
    ''' Returns the text between From and Where, or after From when there is no Where. For Select *
    ''' From Customers Where Id=1, InStr gives From at 10 and Where at 25, so Substring(14,
    ''' 25-1-10-4=10) is "Customers ", trimmed to Customers. Text without Select gives an empty
    ''' string.
    ''' </summary>
    Private Function ParseTableName(ByVal Query As String) As String
        If InStr(Query, "Select", CompareMethod.Text) > 0 Then
            Dim indexFrom = InStr(Query, "From", CompareMethod.Text)
            Dim indexWhere = InStr(Query, "Where", CompareMethod.Text)
            If indexWhere <= 0 Then
                Return Query.Substring(indexFrom + 4, Query.Length - indexFrom - 4).Trim
            Else
                Return Query.Substring(indexFrom + 4, indexWhere - 1 - indexFrom - 4).Trim
            End If
        End If
        Return ""
    End Function

    Public Sub ExecuteQueryStatement()
        ' Runs everything the Add...Statement methods appended as one command text and empties
        ' ParamList. The text stays in QueryString until ClearQueryStatement.
        ExecuteNonQuery(CommandType.Text, Me.QueryString.ToString, Nothing)
        ParamList.Clear()
    End Sub

    Public Sub ClearQueryStatement()
        ' Starts a fresh buffer and drops recorded parameters. Call it between batches, since
        ' ExecuteQueryStatement keeps the text.
        Me.QueryString = New StringBuilder
        ParamList.Clear()
    End Sub

#Region "Execute Commands"


    Public Function ExecuteNonQuery(ByVal cmdType As CommandType, ByVal cmdText As String, Optional ByVal commandParameters() As System.Data.Common.DbParameter = Nothing, Optional ByVal ClearParam As Boolean = True) As Integer
        ' Opens if needed, loads the shared command, runs it and returns the affected-row count.
        ' Excel, Access, FoxPro and Firebird run nothing and return 0.
        Open()
        Dim i As Integer = 0
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                With _SQLCmd
                    .CommandType = cmdType
                    .CommandText = cmdText
                    ' Existing parameters are removed before the new ones are added. A parameter
                    ' object can belong to only one collection at a time, and clearing afterwards
                    ' (ClearParam) detaches the passed objects so callers can reuse them; with
                    ' ClearParam False they stay attached until the next call.
                    .Parameters.Clear()
                    If Not commandParameters Is Nothing Then
                        .Parameters.AddRange(commandParameters)
                    End If
                    i = .ExecuteNonQuery()
                    If ClearParam Then .Parameters.Clear()
                    ' CommandType goes back to Text so that helpers which set only CommandText do
                    ' not inherit a stored-procedure setting.
                    .CommandType = CommandType.Text
                End With
            Case DatabaseTypes.Excel
            Case DatabaseTypes.Access
            Case DatabaseTypes.FoxPro
            Case DatabaseTypes.Firebird
            Case DatabaseTypes.MySQL
                With _MySQLCmd
                    .CommandType = cmdType
                    .CommandText = cmdText
                    .Parameters.Clear()
                    If Not commandParameters Is Nothing Then .Parameters.AddRange(commandParameters)
                    i = .ExecuteNonQuery()
                    If ClearParam Then .Parameters.Clear()
                    .CommandType = CommandType.Text
                End With
        End Select
        Return i
    End Function


    Public Function ExecuteScalar(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal commandParameters() As System.Data.Common.DbParameter, Optional ByVal ClearParam As Boolean = True) As Object
        ' Same flow as ExecuteNonQuery, but it returns the first column of the first row. The
        ' provider gives Nothing when there is no row and DBNull for a NULL value, which is why
        ' callers such as GetCurrentSessionID and SelectRecord check both. Unsupported types
        ' return Nothing.
        Open()
        Dim objReturn As Object = Nothing
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                With _SQLCmd
                    .CommandType = cmdType
                    .CommandText = cmdText
                    .Parameters.Clear()
                    If Not commandParameters Is Nothing Then
                        .Parameters.AddRange(commandParameters)
                    End If
                    objReturn = .ExecuteScalar
                    If ClearParam Then .Parameters.Clear()
                    .CommandType = CommandType.Text
                End With
            Case DatabaseTypes.Excel
            Case DatabaseTypes.Access
            Case DatabaseTypes.FoxPro
            Case DatabaseTypes.Firebird
            Case DatabaseTypes.MySQL
                With _MySQLCmd
                    .CommandType = cmdType
                    .CommandText = cmdText
                    .Parameters.Clear()
                    If Not commandParameters Is Nothing Then .Parameters.AddRange(commandParameters)
                    objReturn = .ExecuteScalar()
                    If ClearParam Then .Parameters.Clear()
                    .CommandType = CommandType.Text
                End With
        End Select

        Return objReturn
    End Function


    Public Function ExecuteReader(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal commandParameters() As System.Data.Common.DbParameter, Optional ByVal ClearParam As Boolean = True) As System.Data.Common.DbDataReader
        ' Returns an open SqlDataReader for SQL Server and Nothing for every other type, MySQL
        ' included. The caller owns the reader and must close it before the next command on this
        ' connection, as Restore does, unless the connection string enables multiple active result
        ' sets.
        Open()
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                With _SQLCmd
                    .CommandType = cmdType
                    .CommandText = cmdText
                    .Parameters.Clear()
                    If Not commandParameters Is Nothing Then
                        .Parameters.AddRange(commandParameters)
                    End If
                    Dim reader As SqlClient.SqlDataReader = .ExecuteReader()
                    If ClearParam Then .Parameters.Clear()
                    .CommandType = CommandType.Text
                    Return reader
                End With
            Case DatabaseTypes.Excel
            Case DatabaseTypes.Access
            Case DatabaseTypes.FoxPro
            Case DatabaseTypes.Firebird
            Case DatabaseTypes.MySQL
        End Select
        Return Nothing
    End Function


    Public Function FillMultiTable(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal commandParameters() As System.Data.Common.DbParameter, Optional ByVal ClearParam As Boolean = True) As DataSet
        ' Loads every result set of the command into its own DataTable, which the adapter names
        ' Table, Table1 and so on. It does not call Open: the adapter opens a closed connection
        ' for the fill and closes it again, and leaves an open one open. Unsupported types return
        ' an empty DataSet.
        Dim resultDataSet As DataSet = New DataSet
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                With _SQLCmd
                    .CommandType = cmdType
                    .CommandText = cmdText
                    .Parameters.Clear()
                    If Not commandParameters Is Nothing Then
                        .Parameters.AddRange(commandParameters)
                    End If

                    ' The adapter wraps the shared command, so any transaction bound to it applies
                    ' to the fill.
                    Dim dat As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(_SQLCmd)
                    ' The adapter is disposed even when Fill throws, and the exception then
                    ' propagates, unlike in Fill below.
                    Try
                        dat.Fill(resultDataSet)
                    Finally
                        If Not dat Is Nothing Then
                            dat.Dispose()

                        End If
                    End Try

                    If ClearParam Then .Parameters.Clear()

                End With
            Case DatabaseTypes.Excel
            Case DatabaseTypes.Access
            Case DatabaseTypes.FoxPro
            Case DatabaseTypes.Firebird
            Case DatabaseTypes.MySQL
                With _MySQLCmd
                    .CommandType = cmdType
                    .CommandText = cmdText
                    .Parameters.Clear()
                    If Not commandParameters Is Nothing Then .Parameters.AddRange(commandParameters)
                    Dim dat As MySqlClient.MySqlDataAdapter = New MySqlClient.MySqlDataAdapter(_MySQLCmd)
                    Try
                        dat.Fill(resultDataSet)
                    Finally
                        If Not dat Is Nothing Then
                            dat.Dispose()

                        End If
                    End Try

                    If ClearParam Then .Parameters.Clear()

                End With
        End Select

        Return resultDataSet
    End Function


    Public Function Fill(ByVal cmdType As CommandType, ByVal cmdText As String, Optional ByVal commandParameters() As System.Data.Common.DbParameter = Nothing, Optional ByVal ClearParam As Boolean = True) As DataTable
        ' Loads the first result set into a new DataTable through a data reader. Unlike
        ' ExecuteNonQuery it does not call Open, so the connection must already be open. Any
        ' exception while executing or loading is caught: the reader is closed and the table comes
        ' back empty or partly filled, without rethrowing.
        Dim resultDataTable As DataTable = New DataTable
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                With _SQLCmd
                    .CommandType = cmdType
                    .CommandText = cmdText
                    .Parameters.Clear()
                    If Not commandParameters Is Nothing Then
                        .Parameters.AddRange(commandParameters)
                    End If

                    Dim reader As SqlClient.SqlDataReader = Nothing
                    Try
                        reader = _SQLCmd.ExecuteReader()
                        resultDataTable.Load(reader)
                        ' Closing the reader frees the connection for the next command on the
                        ' shared command object.
                        reader.Close() : reader.Dispose() : reader = Nothing

                    Catch ex As Exception

                        If Not reader Is Nothing Then
                            reader.Close()
                            reader.Dispose()
                            reader = Nothing
                        End If

                    End Try

                    If ClearParam Then .Parameters.Clear()

                End With
            Case DatabaseTypes.Excel
            Case DatabaseTypes.Access
            Case DatabaseTypes.FoxPro
            Case DatabaseTypes.Firebird
            Case DatabaseTypes.MySQL
                With _MySQLCmd
                    .CommandType = cmdType
                    .CommandText = cmdText
                    .Parameters.Clear()
                    If Not commandParameters Is Nothing Then .Parameters.AddRange(commandParameters)
                    Dim reader As MySqlClient.MySqlDataReader = Nothing
                    Try
                        reader = _MySQLCmd.ExecuteReader()
                        resultDataTable.Load(reader)
                        reader.Close() : reader.Dispose() : reader = Nothing

                    Catch ex As Exception
                        If Not reader Is Nothing Then
                            reader.Close()
                            reader.Dispose()
                            reader = Nothing
                        End If
                    End Try

                    If ClearParam Then .Parameters.Clear()

                End With
        End Select

        Return resultDataTable
    End Function


#End Region

    Public Function GenerateDeleteStatement(ByVal Instance As Type) As String
        Return Me.GenerateDeleteStatement(Instance, Nothing, False).Query
    End Function

    ''' <summary>
    ''' Builds a DELETE whose WHERE uses the key columns, or every column when the type has no
    ''' IsPrimaryKey column. When GenerateParam is True, parameters are created for every column
    ''' from Obj's values, including columns the WHERE does not name.
    ''' </summary>
    Private Function GenerateDeleteStatement(ByVal Instance As Type, ByVal Obj As Object, ByVal GenerateParam As Boolean) As LinQParameter
        Dim MyAttributes As System.ComponentModel.AttributeCollection
        Dim HasPrimaryKey As Boolean
        Dim QueryEx As LinQParameter
        Dim WherePart As String
        Dim PropertiesInfo As System.Reflection.PropertyInfo()
        Dim QueryString As StringBuilder = New StringBuilder
        WherePart = ""
        QueryEx = New LinQParameter()
        Dim AllDbParameters As List(Of System.Data.Common.DbParameter) = New List(Of System.Data.Common.DbParameter)
        QueryString.Append("Delete From ")
        MyAttributes = TypeDescriptor.GetAttributes(Instance)
        For i = 0 To MyAttributes.Count - 1
            If TypeOf MyAttributes(i) Is TableAttribute Then
                Dim tblname As TableAttribute = DirectCast(MyAttributes(i), TableAttribute)

                Select Case DatabaseType
                    Case Is = DatabaseTypes.Excel
                        QueryString.Append(FixName(tblname.Name + "$").Replace("dbo.", "").Trim & " ")
                    Case Else
                        QueryString.Append(FixName(tblname.Name).Replace("dbo.", "").Trim & " ")
                End Select
                Exit For
            End If
        Next
        Dim AllColumnWhere As String = ""
        HasPrimaryKey = False
        PropertiesInfo = Instance.GetProperties()
        For i = 0 To PropertiesInfo.Length - 1
            Dim att() As Object = PropertiesInfo(i).GetCustomAttributes(False)
            For j = 0 To att.Length - 1
                If TypeOf att(j) Is ColumnAttribute Then
                    Dim mycolumn As ColumnAttribute = CType(att(j), ColumnAttribute)
                    Dim varname As String = ""
                    If Left(mycolumn.Storage, 1) = "_" Then
                        varname = Mid(mycolumn.Storage, 2, mycolumn.Storage.Length)
                    Else
                        varname = Mid(mycolumn.Storage, 1, mycolumn.Storage.Length)
                    End If
                    If mycolumn.IsPrimaryKey Then
                        HasPrimaryKey = True
                        If WherePart = "" Then
                            WherePart = " Where " + FixName(varname) + "=" + FixParam(varname)
                        Else
                            WherePart = WherePart + " AND " + FixName(varname) + "=" + FixParam(varname)
                        End If
                    End If
                    ' AllColumnWhere starts with the first column and then adds later columns only
                    ' while no key has been seen. It is used only when no key exists, and then it
                    ' names every column. Example: Code, Name and Qty with no key give Where
                    ' Code=@Code AND Name=@Name AND Qty=@Qty.
                    If AllColumnWhere = "" Then
                        AllColumnWhere = " Where " + FixName(varname) + "=" + FixParam(varname)
                    Else
                        If Not HasPrimaryKey Then
                            AllColumnWhere = AllColumnWhere + " AND " + FixName(varname) + "=" + FixParam(varname)
                        End If
                    End If
                    If GenerateParam Then
                        Dim DbParam As System.Data.Common.DbParameter = Nothing
                        Select Case DatabaseType
                            Case DatabaseTypes.SQLServer
                                DbParam = New SqlClient.SqlParameter
                                CType(DbParam, SqlClient.SqlParameter).SqlDbType = ConvertSQLDataType(mycolumn.DbType)
                            Case DatabaseTypes.Access
                                DbParam = New System.Data.OleDb.OleDbParameter
                                CType(DbParam, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(mycolumn.DbType)
                            Case DatabaseTypes.Excel
                                DbParam = New System.Data.OleDb.OleDbParameter
                                CType(DbParam, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(mycolumn.DbType)
                            Case DatabaseTypes.FoxPro
                                DbParam = New System.Data.OleDb.OleDbParameter
                                CType(DbParam, System.Data.OleDb.OleDbParameter).OleDbType = ConvertOleDBDataType(mycolumn.DbType)
                            Case DatabaseTypes.MySQL
                                DbParam = New MySqlClient.MySqlParameter
                                CType(DbParam, MySqlClient.MySqlParameter).MySqlDbType = ConvertToMySQLDataType(mycolumn.DbType)
                            Case DatabaseTypes.Firebird
                                DbParam = New FirebirdSql.Data.FirebirdClient.FbParameter
                                CType(DbParam, FirebirdSql.Data.FirebirdClient.FbParameter).FbDbType = ConvertToFBDataType(mycolumn.DbType)
                        End Select
                        DbParam.ParameterName = FixParam(varname)
                        DbParam.Value = PropertiesInfo(i).GetValue(Obj, Nothing)
                        If DbParam.Value Is Nothing Then
                            DbParam.Value = DBNull.Value
                        ElseIf TypeOf DbParam.Value Is Image Then
                            Dim img As Image = DbParam.Value
                            Dim str As MemoryStream = New MemoryStream
                            img.Save(str, img.RawFormat)
                            DbParam.Value = str.ToArray()
                            str.Dispose()
                        ElseIf TypeOf DbParam.Value Is Binary Then
                            DbParam.Value = CType(DbParam.Value, Binary).ToArray
                        End If
                        AllDbParameters.Add(DbParam)
                    End If
                    Exit For
                End If
            Next
        Next
        PropertiesInfo = Nothing
        ' Keys take precedence whenever at least one column is IsPrimaryKey.
        If HasPrimaryKey Then
            QueryString.Append(WherePart)
        Else
            QueryString.Append(AllColumnWhere)
        End If
        QueryEx.Query = QueryString.ToString
        QueryEx.QueryType = LinQParameter.QuertyTypes.DeleteQuery
        If GenerateParam Then QueryEx.Parameters = AllDbParameters
        Return QueryEx
    End Function

    ''' <summary>
    ''' Maps DbType text to SqlDbType by case-insensitive substring tests, ordered so more specific
    ''' names win: NVarChar(50) hits varchar, NChar(10) hits char, SmallDateTime comes before
    ''' DateTime, Time and Date, BigInt, TinyInt and SmallInt before Int, SmallMoney before Money,
    ''' and VarBinary(MAX) ends at binary. Unmatched text returns the enum's zero value, BigInt.
    ''' </summary>
    Private Function ConvertSQLDataType(ByVal TipeData As String) As SqlDbType
        ' varchar is tested before char, since every varchar text also contains char.
        If InStr(TipeData, "varchar", CompareMethod.Text) > 0 Then Return SqlDbType.VarChar

        If InStr(TipeData, "char", CompareMethod.Text) > 0 Then Return SqlDbType.Char

        If InStr(TipeData, "smalldatetime", CompareMethod.Text) > 0 Then
            Return SqlDbType.SmallDateTime

        ElseIf InStr(TipeData, "datetime", CompareMethod.Text) > 0 Then
            Return SqlDbType.DateTime

        ElseIf InStr(TipeData, "time", CompareMethod.Text) > 0 Then
            Return SqlDbType.Time

        ElseIf InStr(TipeData, "date", CompareMethod.Text) > 0 Then
            Return SqlDbType.Date

        ElseIf InStr(TipeData, "Image", CompareMethod.Text) > 0 Then
            Return SqlDbType.Image

        ElseIf InStr(TipeData, "Bigint", CompareMethod.Text) > 0 Then
            Return SqlDbType.BigInt

        ElseIf InStr(TipeData, "Tinyint", CompareMethod.Text) > 0 Then
            Return SqlDbType.TinyInt

        ElseIf InStr(TipeData, "SmallInt", CompareMethod.Text) > 0 Then
            Return SqlDbType.SmallInt

        ElseIf InStr(TipeData, "int", CompareMethod.Text) > 0 Then
            Return SqlDbType.Int

        ElseIf InStr(TipeData, "Bit", CompareMethod.Text) > 0 Then
            Return SqlDbType.Bit

        ElseIf InStr(TipeData, "Decimal", CompareMethod.Text) > 0 Then
            Return SqlDbType.Decimal

        ElseIf InStr(TipeData, "SmallMoney", CompareMethod.Text) > 0 Then
            Return SqlDbType.SmallMoney

        ElseIf InStr(TipeData, "Money", CompareMethod.Text) > 0 Then
            Return SqlDbType.Money

        ElseIf InStr(TipeData, "Text", CompareMethod.Text) > 0 Then
            Return SqlDbType.Text

        ElseIf InStr(TipeData, "Float", CompareMethod.Text) > 0 Then
            Return SqlDbType.Float

        ElseIf InStr(TipeData, "Xml", CompareMethod.Text) > 0 Then
            Return SqlDbType.Xml

        ElseIf InStr(TipeData, "binary", CompareMethod.Text) > 0 Then
            Return SqlDbType.VarBinary

        End If
    End Function

    ''' <summary>
    ''' OleDb counterpart using the same substring tests. .NET-style names such as System.String map
    ''' to VarChar, every date form maps to Date, Money and SmallMoney map to Currency, and Float
    ''' maps to Decimal. Unmatched text returns OleDbType's zero value.
    ''' </summary>
    Private Function ConvertOleDBDataType(ByVal TipeData As String) As OleDb.OleDbType
        If InStr(TipeData, "String", CompareMethod.Text) > 0 Then Return OleDb.OleDbType.VarChar
        If InStr(TipeData, "char", CompareMethod.Text) > 0 Then Return OleDb.OleDbType.Char

        If InStr(TipeData, "smalldatetime", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.Date

        ElseIf InStr(TipeData, "datetime", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.Date

        ElseIf InStr(TipeData, "date", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.Date

        ElseIf InStr(TipeData, "Image", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.Binary

        ElseIf InStr(TipeData, "int", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.Integer

        ElseIf InStr(TipeData, "Bigint", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.BigInt

        ElseIf InStr(TipeData, "Tinyint", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.TinyInt

        ElseIf InStr(TipeData, "SmallInt", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.SmallInt

        ElseIf InStr(TipeData, "Bit", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.Boolean

        ElseIf InStr(TipeData, "Decimal", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.Decimal

        ElseIf InStr(TipeData, "Money", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.Currency

        ElseIf InStr(TipeData, "SmallMoney", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.Currency

        ElseIf InStr(TipeData, "Text", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.VarChar

        ElseIf InStr(TipeData, "Float", CompareMethod.Text) > 0 Then
            Return OleDb.OleDbType.Decimal

        End If
    End Function

    ''' <summary>
    ''' Firebird counterpart. Date forms map to Date, TinyInt and SmallInt to SmallInt, Money and
    ''' SmallMoney to Double, and unmatched text returns the enum's zero value.
    ''' </summary>
    Private Function ConvertToFBDataType(ByVal TipeData As String) As FirebirdSql.Data.FirebirdClient.FbDbType
        If InStr(TipeData, "String", CompareMethod.Text) > 0 Then Return FirebirdSql.Data.FirebirdClient.FbDbType.VarChar
        If InStr(TipeData, "char", CompareMethod.Text) > 0 Then Return FirebirdSql.Data.FirebirdClient.FbDbType.Char

        If InStr(TipeData, "smalldatetime", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.Date

        ElseIf InStr(TipeData, "datetime", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.Date

        ElseIf InStr(TipeData, "date", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.Date

        ElseIf InStr(TipeData, "Image", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.Binary

        ElseIf InStr(TipeData, "int", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.Integer

        ElseIf InStr(TipeData, "Bigint", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.BigInt

        ElseIf InStr(TipeData, "Tinyint", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.SmallInt

        ElseIf InStr(TipeData, "SmallInt", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.SmallInt

        ElseIf InStr(TipeData, "Bit", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.Boolean

        ElseIf InStr(TipeData, "Decimal", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.Decimal

        ElseIf InStr(TipeData, "Money", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.Double

        ElseIf InStr(TipeData, "SmallMoney", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.Double

        ElseIf InStr(TipeData, "Text", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.Text

        ElseIf InStr(TipeData, "Float", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.Float

        End If
    End Function

    ''' <summary>
    ''' MySQL counterpart. Any char or String text maps to VarChar, datetime forms map to Datetime,
    ''' and Money maps to Double. Text that matches nothing returns MySqlDbType's zero value.
    ''' </summary>
    Private Function ConvertToMySQLDataType(ByVal TipeData As String) As MySqlClient.MySqlDbType
        If InStr(TipeData, "String", CompareMethod.Text) > 0 Then Return MySqlClient.MySqlDbType.VarChar
        If InStr(TipeData, "char", CompareMethod.Text) > 0 Then Return MySqlClient.MySqlDbType.VarChar

        If InStr(TipeData, "smalldatetime", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Datetime

        ElseIf InStr(TipeData, "datetime", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Datetime

        ElseIf InStr(TipeData, "date", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Date

        ElseIf InStr(TipeData, "Image", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Binary

        ElseIf InStr(TipeData, "int", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Int16

        ElseIf InStr(TipeData, "Bigint", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Int16

        ElseIf InStr(TipeData, "Tinyint", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Int16

        ElseIf InStr(TipeData, "SmallInt", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Int16

        ElseIf InStr(TipeData, "Bit", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Bit

        ElseIf InStr(TipeData, "Decimal", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Decimal

        ElseIf InStr(TipeData, "Money", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Double

        ElseIf InStr(TipeData, "SmallMoney", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Double

        ElseIf InStr(TipeData, "Text", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Text

        ElseIf InStr(TipeData, "Float", CompareMethod.Text) > 0 Then
            Return MySqlClient.MySqlDbType.Float

        End If
    End Function

    ''' <summary>
    ''' Inserts an object complete with their properties into the specified table. Select IdentityOff if underlying column is identity.
    ''' </summary>
    ''' <param name="Obj"></param>
    ''' <remarks></remarks>
    Public Function Insert(ByVal Obj As Object) As Integer
        ' With XML, LinQDataset inserts the object and the file is rewritten only when it reports
        ' a positive count. With SQL Server, a generated one-row INSERT runs on the shared
        ' command, inside the current transaction if one was begun; Open is not called, so the
        ' connection must already be open. Other types return 0.
        Select Case DatabaseType
            Case DatabaseTypes.XML

                Dim res As Integer = LinQDataset.Insert(Obj)
                If res > 0 Then Me.SaveDatabase()
                Return res
            Case DatabaseTypes.SQLServer
                Dim type = Obj.GetType
                Dim ColumnParam = Me.GenerateInsertStatement(type, Obj, True)

                _LastQuery = ColumnParam.Query
                With _SQLCmd
                    .CommandText = _LastQuery
                    .CommandType = CommandType.Text
                    .Parameters.Clear()
                    If Not ColumnParam.Parameters Is Nothing Then
                        .Parameters.AddRange(ColumnParam.Parameters.ToArray)
                    End If
                    Dim i As Integer = .ExecuteNonQuery
                    .Parameters.Clear()
                    ' The returned list is emptied too; the same parameter objects are still held
                    ' in ParamList.
                    ColumnParam.Parameters.Clear()
                    Return i
                End With
        End Select
    End Function

    Public Sub SaveDatabase()
        ' AcceptChanges drops deleted rows and marks the rest unchanged before the data and an
        ' inline schema are written to DatasetPath, so the file can be read back with its column
        ' types.
        LinQDataset.Dataset.AcceptChanges()
        LinQDataset.Dataset.WriteXml(DatasetPath, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' Updates the data on a table given the old and new object. Select IdentityOff if underlying column is identity.
    ''' </summary>
    ''' <param name="OldObject"></param>
    ''' <param name="NewObject"></param>
    ''' <remarks></remarks>
    Public Function Update(ByVal OldObject As Object, ByVal NewObject As Object) As Integer
        ' OldObject supplies the key values that find the row, and NewObject supplies every
        ' non-identity column. The XML branch ignores OldObject and passes NewObject to
        ' LinQDataset.Update.
        Select Case DatabaseType
            Case DatabaseTypes.XML
                Dim res As Integer = LinQDataset.Update(NewObject)
                If res > 0 Then Me.SaveDatabase()
                Return res
            ' Runs on the shared command without calling Open, like Insert.
            Case DatabaseTypes.SQLServer
                Dim type = NewObject.GetType
                Dim ColumnParam = Me.GenerateUpdateStatement(type, NewObject, OldObject, True)
                _LastQuery = ColumnParam.Query
                With _SQLCmd
                    .CommandText = _LastQuery
                    .CommandType = CommandType.Text
                    .Parameters.Clear()
                    If Not ColumnParam.Parameters Is Nothing Then
                        .Parameters.AddRange(ColumnParam.Parameters.ToArray)
                    End If
                    Dim i As Integer = .ExecuteNonQuery
                    .Parameters.Clear()
                    ColumnParam.Parameters.Clear()
                    Return i
                End With
        End Select
    End Function

    ''' <summary>
    ''' Update an object and save its property to table.
    ''' </summary>
    ''' <param name="NewObject"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Update(ByVal NewObject As Object) As Integer
        ' Passing the same object as old and new makes the WHERE use its current key values, so
        ' this overload cannot change a key.
        Select Case DatabaseType
            Case DatabaseTypes.XML
                Dim res As Integer = LinQDataset.Update(NewObject)
                If res > 0 Then Me.SaveDatabase()
                Return res
            Case DatabaseTypes.SQLServer
                Dim type = NewObject.GetType
                Dim ColumnParam = Me.GenerateUpdateStatement(type, NewObject, NewObject, True)
                _LastQuery = ColumnParam.Query
                With _SQLCmd
                    .CommandText = _LastQuery
                    .CommandType = CommandType.Text
                    .Parameters.Clear()
                    If Not ColumnParam.Parameters Is Nothing Then
                        .Parameters.AddRange(ColumnParam.Parameters.ToArray)
                    End If
                    Dim i As Integer = .ExecuteNonQuery
                    .Parameters.Clear()
                    ColumnParam.Parameters.Clear()
                    Return i
                End With
        End Select

    End Function

    ''' <summary>
    ''' Delete an object with its corresponding table.
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Delete(ByVal obj As Object) As Integer
        ' SQL Server deletes by the key values read from obj, or by every column value when the
        ' type has no key. XML saves the file only when a row was removed.
        Select Case DatabaseType
            Case DatabaseTypes.XML
                Dim res = LinQDataset.Delete(obj)
                If res > 0 Then SaveDatabase()
                Return res
            Case DatabaseTypes.SQLServer
                Dim type = obj.GetType
                Dim ColumnParam = Me.GenerateDeleteStatement(type, obj, True)
                _LastQuery = ColumnParam.Query
                With _SQLCmd
                    .CommandText = _LastQuery
                    .CommandType = CommandType.Text
                    .Parameters.Clear()
                    If Not ColumnParam.Parameters Is Nothing Then
                        .Parameters.AddRange(ColumnParam.Parameters.ToArray)
                    End If
                    Dim i As Integer = .ExecuteNonQuery
                    .Parameters.Clear()
                    ColumnParam.Parameters.Clear()
                    Return i
                End With
        End Select


    End Function

    Public Function SelectData(Of T As {New, Class})(ByVal SelectQuery As String) As List(Of T)
        ' XML ignores the query and returns the whole object set. MySQL also ignores it and
        ' selects every row of T's table through Fill. The remaining types run the query through a
        ' DataContext on the shared connection, which maps result columns to T's properties by
        ' name.
        Select Case Me.DatabaseType
            Case DatabaseTypes.XML
                Dim objectlist = LinQDataset.SelectData(Of T)()
                If objectlist Is Nothing Then Return New List(Of T)
                Return objectlist.ToList
            Case DatabaseTypes.MySQL
                Dim Columns As IList(Of T) = Nothing
                Dim sql As String = ""
                sql = "Select * From " + GetTableName(GetType(T))
                Dim DataTable As DataTable = Fill(CommandType.Text, sql, Nothing)
                Columns = LinQDataset.DataTableToObject(Of T)(DataTable)
                If Columns Is Nothing Then Columns = New List(Of T)
                DataTable.Dispose()
                DataTable = Nothing
                Return Columns.ToList
            Case Else
                Dim ItemList As IList(Of T) = Nothing
                Using dc As DataContext = New DataContext(Me._SQLCon)
                    ' The scope carries _OtherIsoLevel. ObjectTrackingEnabled False returns plain
                    ' copies that are not change-tracked. The open SqlTransaction is assigned
                    ' because SQL Server refuses commands on a connection with a pending local
                    ' transaction unless they carry it.
                    Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                        dc.ObjectTrackingEnabled = False
                        dc.Transaction = Me._Transac
                        dc.CommandTimeout = Me._TimeOut

                        ItemList = dc.ExecuteQuery(Of T)(SelectQuery).ToList()

                    End Using
                    dc.Dispose()
                End Using

                Return ItemList.ToList()

        End Select

    End Function

    ''' <summary>
    ''' Reads every row of T's table. Excel wraps the sheet as [Sheet1$], and other types bracket
    ''' the name only when it has a space or hyphen. LinQDataset.DataTableToObject converts the
    ''' rows, and a Nothing result becomes an empty list.
    ''' </summary>
    Public Function SelectData(Of T As {New, Class})() As List(Of T)
        Select Case Me.DatabaseType
            Case DatabaseTypes.XML
                Dim objectlist = LinQDataset.SelectData(Of T)()
                If objectlist Is Nothing Then Return New List(Of T)
                Return objectlist.ToList
            Case Else
                Dim Columns As IList(Of T) = Nothing
                Dim sql As String = ""

                If Me.DatabaseType = DatabaseTypes.Excel Then
                    sql = "Select * From [" + GetTableName(GetType(T)) + "$]"
                Else
                    sql = "Select * From " + FixName(GetTableName(GetType(T)))
                End If

                Dim DataTable As DataTable = Fill(CommandType.Text, sql, Nothing)
                Columns = LinQDataset.DataTableToObject(Of T)(DataTable)
                If Columns Is Nothing Then Columns = New List(Of T)
                DataTable.Dispose()
                DataTable = Nothing
                Return Columns.ToList
        End Select

    End Function

    Public Function GetServerDateTime() As DateTime
        ' SQL Server uses GETDATE() and MySQL uses NOW(), returning the server's clock rather than
        ' this machine's; every other type returns the local DateTime.Now.
        Select Case Me.DatabaseType
            Case DatabaseTypes.XML
                Return DateTime.Now
            Case DatabaseTypes.Access
                Return DateTime.Now
            Case DatabaseTypes.FoxPro
                Return DateTime.Now

            Case DatabaseTypes.SQLServer
                Return CType(ExecuteScalar(CommandType.Text, "Select Getdate()", Nothing), DateTime)
            Case DatabaseTypes.MySQL
                Return CType(ExecuteScalar(CommandType.Text, "Select Now()", Nothing), DateTime)
            Case Else
                Return DateTime.Now
        End Select

    End Function


#Region "XML Datasets"
    Public Function DatabaseToDataset() As DataSet
        ' Hands the connection string to a QueryBuilder and returns the DataSet it builds for the
        ' database that builder names.
        Dim qb As QueryBuilder = New QueryBuilder
        qb.ConnectionString = Me._ConnectionString
        Return qb.ConvertDatabaseToXML(qb.DatabaseName, False, "C:\")
    End Function
#End Region

#Region "Easy Transactions"

    Public Sub AddInsertTransactionStatement(ByVal Obj As Object)
        ' Appends the generated INSERT text to the class-level buffer, while the generator records
        ' the parameters in ParamList. Nothing runs until ExecuteQueryStatement.
        Dim q As LinQParameter = GenerateInsertStatement(Obj.GetType, Obj, True)
        QueryString.Append(q.Query)
    End Sub

    Public Function AddInsertTransactionObject(ByVal Obj As Object) As Integer
        ' Executes at once rather than buffering. The INSERT runs on the provider's shared
        ' command, which BeginTransaction has bound to the open transaction, so the row commits or
        ' rolls back with it. Open is not called, and types other than SQL Server and MySQL return
        ' 0.
        Dim QueryEx = Me.GenerateInsertStatement(Obj.GetType, Obj, True)
        _LastQuery = QueryEx.Query
        If DatabaseType = DatabaseTypes.SQLServer Then
            With _SQLCmd
                .CommandText = _LastQuery
                .CommandType = CommandType.Text
                .Parameters.Clear()
                If Not QueryEx.Parameters Is Nothing Then
                    .Parameters.AddRange(QueryEx.Parameters.ToArray)
                End If
                Dim i As Integer = .ExecuteNonQuery
                .Parameters.Clear()
                QueryEx.Parameters.Clear()
                Return i
            End With
        ElseIf DatabaseType = DatabaseTypes.MySQL Then
            With _MySQLCmd
                .CommandText = _LastQuery
                .CommandType = CommandType.Text
                .Parameters.Clear()
                If Not QueryEx.Parameters Is Nothing Then
                    .Parameters.AddRange(QueryEx.Parameters.ToArray)
                End If
                Dim i As Integer = .ExecuteNonQuery
                .Parameters.Clear()
                QueryEx.Parameters.Clear()
                Return i
            End With
        Else
            Return 0
        End If

    End Function



    Public Sub AddRangeInsertTransactionObject(ByVal Obj() As Object)
        ' One INSERT per element, in array order. An exception stops the loop, and the earlier
        ' rows have already been sent.
        For i = 0 To Obj.Count - 1
            Me.AddInsertTransactionObject(Obj(i))
        Next
    End Sub

    ''' <summary>
    ''' Inserts many objects of one type with as few multi-row INSERTs as fit a budget of 2000
    ''' property slots per command, below SQL Server's limit of 2100 parameters per command. The
    ''' type and its property list come from obj(0), so every element must be of that type. Returns
    ''' the summed row counts, with Nothing for a Nothing or empty array, which is 0 as an Integer.
    ''' </summary>
    Public Function BulkInsertObject(ByVal obj() As Object) As Integer
        If obj Is Nothing Then Return Nothing


        If obj.Length <= 0 Then Return Nothing

        Dim temp As Object = obj(0)
        Dim tipe As Type = temp.GetType
        Dim propinfo = tipe.GetProperties
        Dim length As Integer = obj.Length * propinfo.Length
        Dim quer As LinQParameter
        ' Example: 450 objects of a type with 10 properties give length 4500 and a first qrange of
        ' Ceiling(4500/2000) = 3. Then objectsPerQuery = Floor(2000/10) = 200 and qrange =
        ' Ceiling(450/200) = 3 commands of 200, 200 and 50 rows.
        Dim qrange As Integer = Math.Ceiling(length / 2000)
        Dim objectsPerQuery As Integer = Math.Floor(2000 / propinfo.Length)
        If objectsPerQuery > 0 Then qrange = Math.Ceiling(obj.Length / objectsPerQuery)
        Dim action As Integer = 0
        Dim nowat As Integer = 0
        Dim nowat2 As Integer = 0
        For i = 0 To qrange - 1
            Dim splitArray() As Object = obj


            ' With a single command the whole array is used as is; otherwise each pass copies the
            ' next slice, starting at nowat.
            If qrange > 1 Then
                ' The last slice is shorter. In the example, the third pass sees 450 - 400 = 50 <
                ' 200 and copies those 50 objects.
                If (obj.Length - nowat2) < objectsPerQuery Then
                    splitArray = New Object(obj.Length - nowat2 - 1) {}
                    Array.Copy(obj, nowat, splitArray, 0, obj.Length - nowat2)
                    nowat2 = nowat2 + (obj.Length - nowat2)
                    nowat = nowat + (obj.Length - nowat2)


                Else
                    splitArray = New Object(objectsPerQuery - 1) {}
                    Array.Copy(obj, nowat, splitArray, 0, objectsPerQuery)
                    nowat2 = nowat2 + objectsPerQuery
                    nowat = nowat + objectsPerQuery

                End If
            End If


            ' Each slice numbers its parameters from 0, for example @Name0 to @Name199, because
            ' CreateDBParam indexes objects within the array it is given.
            quer = Me.GenerateInsertStatement(tipe, splitArray, True)
            _LastQuery = quer.Query
            ' The command is chosen by provider; for other types the statement is generated but
            ' not run, and nothing is added to the total.
            If DatabaseType = DatabaseTypes.SQLServer Then
                With _SQLCmd
                    .CommandText = _LastQuery
                    .CommandType = CommandType.Text
                    .Parameters.Clear()
                    If Not quer.Parameters Is Nothing Then
                        .Parameters.AddRange(quer.Parameters.ToArray)
                    End If

                    action = action + .ExecuteNonQuery
                    .Parameters.Clear()
                    quer.Parameters.Clear()

                End With
            ElseIf DatabaseType = DatabaseTypes.MySQL Then
                With _MySQLCmd
                    .CommandText = _LastQuery
                    .CommandType = CommandType.Text
                    .Parameters.Clear()
                    If Not quer.Parameters Is Nothing Then
                        .Parameters.AddRange(quer.Parameters.ToArray)
                    End If

                    action = action + .ExecuteNonQuery
                    .Parameters.Clear()
                    quer.Parameters.Clear()

                End With
            End If


        Next
        propinfo = Nothing
        Return action

    End Function



    Public Function AddUpdateTransactionObject(ByVal OldObj As Object, ByVal NewObj As Object) As Integer
        ' Runs the generated UPDATE at once on the SQL Server command, matching OldObj's keys and
        ' writing NewObj's values. It joins whatever transaction is bound to the command and does
        ' not call Open.
        Dim QueryParam = Me.GenerateUpdateStatement(NewObj.GetType, NewObj, OldObj, True)

        _LastQuery = QueryParam.Query
        With _SQLCmd
            .CommandText = _LastQuery
            .CommandType = CommandType.Text
            .Parameters.Clear()
            If Not QueryParam.Parameters Is Nothing Then
                .Parameters.AddRange(QueryParam.Parameters.ToArray)
            End If
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()
            QueryParam.Parameters.Clear()
            Return i
        End With

    End Function

    Public Function AddUpdateTransactionObject(ByVal NewObj As Object) As Integer
        ' Uses NewObj for both roles, so the keys are matched on their current values.
        Dim QueryParam = Me.GenerateUpdateStatement(NewObj.GetType, NewObj, NewObj, True)
        _LastQuery = QueryParam.Query
        With _SQLCmd
            .CommandText = _LastQuery
            .CommandType = CommandType.Text
            .Parameters.Clear()
            If Not QueryParam.Parameters Is Nothing Then
                .Parameters.AddRange(QueryParam.Parameters.ToArray)
            End If
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()
            QueryParam.Parameters.Clear()
            Return i
        End With


    End Function


    Public Sub AddRangeUpdateTransactionObject(ByVal OldObj() As Object, ByVal NewObj() As Object)
        ' Pairs OldObj(i) with NewObj(i), so NewObj needs at least as many elements as OldObj.
        ' Each pair becomes its own UPDATE, run in order.
        For i = 0 To OldObj.Count - 1
            Dim MyLinqTransacObj As LinQTransactionObject = New LinQTransactionObject
            MyLinqTransacObj.Instance = NewObj(i)
            MyLinqTransacObj.EditedObject = OldObj(i)
            MyLinqTransacObj.QueryType = LinQTransactionObject.QueryTypes.Update
            Me.AddUpdateTransactionObject(OldObj(i), NewObj(i))
        Next
    End Sub


    Public Sub AddRangeUpdateTransactionObject(ByVal NewObj() As Object)
        ' One UPDATE per element, each keyed on that element's own current key values.
        For i = 0 To NewObj.Count - 1
            Me.AddUpdateTransactionObject(NewObj(i))
        Next
    End Sub

    Public Function AddDeleteTransactionObject(ByVal Obj As Object) As Integer
        ' Runs the generated DELETE at once on the SQL Server command, in the bound transaction if
        ' any, and returns the affected-row count.
        Dim QueryDEL As LinQParameter = Me.GenerateDeleteStatement(Obj.GetType, Obj, True)
        _LastQuery = QueryDEL.Query
        With _SQLCmd
            .CommandText = _LastQuery
            .CommandType = CommandType.Text
            .Parameters.Clear()
            If Not QueryDEL.Parameters Is Nothing Then
                .Parameters.AddRange(QueryDEL.Parameters.ToArray)
            End If
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()
            QueryDEL.Parameters.Clear()
            Return i
        End With
    End Function

    Public Function AddDeleteQuery(ByVal TableName As String, ByVal ColumnName As String, ByVal Value As Object) As Integer
        ' Table and column are spliced into the text as given, and only the value travels as a
        ' parameter. Orders, CustomerId and 7 give DELETE FROM Orders WHERE CustomerId=@Value with
        ' @Value bound to 7.
        Dim str As String = "DELETE FROM @TableName WHERE @ColumnName=@Value"
        str = str.Replace("@TableName", TableName).Replace("@ColumnName", ColumnName)
        Dim param(0) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@Value", Value)
        With _SQLCmd
            .CommandText = str
            .CommandType = CommandType.Text
            .Parameters.Clear()
            If Not param Is Nothing Then
                .Parameters.AddRange(param)
            End If
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()
            param = Nothing
            Return i
        End With
    End Function

    Public Function AddDeleteQuery(ByVal TableName As String, ByVal WhereQuery As String) As Integer
        ' WhereQuery goes in as raw SQL text, for example Status='X' AND Qty=0, and no parameters
        ' are bound.
        Dim str As String = "DELETE FROM @TableName WHERE @WhereQuery"
        str = str.Replace("@TableName", TableName).Replace("@WhereQuery", WhereQuery)

        With _SQLCmd
            .CommandText = str
            .CommandType = CommandType.Text
            .Parameters.Clear()

            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()

            Return i
        End With
    End Function

    Public Function AddDeleteQueryStatement(ByVal TableName As String, ByVal WhereQuery As String) As Integer
        ' Appends the DELETE text and a semicolon to the buffer for ExecuteQueryStatement. It
        ' returns 0, since no result is assigned.
        Dim str As String = "DELETE FROM @TableName WHERE @WhereQuery"
        str = str.Replace("@TableName", TableName).Replace("@WhereQuery", WhereQuery)

        QueryString.Append(str + ";")

    End Function

    Public Function AddQuery(ByVal Query As String, Optional ByVal Param As SqlClient.SqlParameter() = Nothing) As Integer
        ' Runs arbitrary text with optional SqlParameters at once on the SQL Server command,
        ' inside the bound transaction if any, and returns the affected-row count.
        With _SQLCmd
            .CommandText = Query
            .CommandType = CommandType.Text
            .Parameters.Clear()
            If Not Param Is Nothing Then
                .Parameters.AddRange(Param)
            End If
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()

            Return i
        End With
    End Function
    Public Function AddQueryStatement(ByVal Query As String) As Integer
        ' Buffers the text with a trailing semicolon so several statements run as one batch. It
        ' returns 0.
        QueryString.Append(Query + ";")

    End Function

    Public Sub AddRangeDeleteTransactionObject(ByVal Obj() As Object)
        ' One DELETE per element, in array order, each run at once.
        For i = 0 To Obj.Count - 1
            Me.AddDeleteTransactionObject(Obj(i))
        Next
    End Sub

    Public Function Backup(ByVal databaseName As String, ByVal Path As String, Optional ByVal UseDefaultPassword As Boolean = True) As Integer

        ' On SQL Server, backs up to the file at Path, appending to existing media (NOINIT), with
        ' a media password when UseDefaultPassword is True. Quotes in Path are doubled, and
        ' databaseName goes between brackets as given. It runs on the shared command without Open.
        ' On XML it copies the dataset file to Path + databaseName + .vdb, so Path needs its
        ' trailing separator, and it returns 0.
        If DatabaseType = DatabaseTypes.SQLServer Then
            Dim str = "BACKUP DATABASE [@var] TO DISK = N'" + Replace(Path, "'", "''") + "' WITH NOFORMAT, NOINIT,  NAME = N'@var-Full Database Backup', SKIP, NOREWIND, NOUNLOAD,  STATS = 10"
            If UseDefaultPassword Then
                str = "BACKUP DATABASE [@var] TO DISK = N'" + Replace(Path, "'", "''") + "' WITH NOFORMAT, NOINIT,MEDIAPASSWORD='YOUR_MEDIA_PASSWORD',  NAME = N'@var-Full Database Backup', SKIP, NOREWIND, NOUNLOAD,  STATS = 10"
            End If
            ' @var appears in both the database name and the backup set name, so both take
            ' databaseName, for example Shop-Full Database Backup.
            str = str.Replace("@var", databaseName)
            With _SQLCmd
                .CommandText = str
                Return .ExecuteNonQuery
            End With
        ElseIf DatabaseType = DatabaseTypes.XML Then
            My.Computer.FileSystem.CopyFile(DatasetPath, Path + databaseName + ".vdb")
        End If
    End Function

    Public Function Backup(ByVal databaseName As String, ByVal Path As String, ByVal Password As String) As Integer
        ' Same as the other overload, but with a caller-supplied media password whose quotes are
        ' doubled before it goes into the literal.
        If DatabaseType = DatabaseTypes.SQLServer Then
            Dim str = "BACKUP DATABASE [@var] TO DISK = N'" + Replace(Path, "'", "''") + "' WITH NOFORMAT, NOINIT,MEDIAPASSWORD='" + Replace(Password, "'", "''") + "',  NAME = N'@var-Full Database Backup', SKIP, NOREWIND, NOUNLOAD,  STATS = 10"
            str = str.Replace("@var", databaseName)
            With _SQLCmd
                .CommandText = str
                Return .ExecuteNonQuery
            End With
        ElseIf DatabaseType = DatabaseTypes.XML Then
            My.Computer.FileSystem.CopyFile(DatasetPath, Path + databaseName + ".vdb")
        End If
    End Function

    Public Function Restore(ByVal DbName As String, ByVal Path As String, Optional ByVal UseDefaultPassword As Boolean = True) As Boolean
        ' Restores a backup file over a database that already exists on the server, reusing that
        ' database's current file locations. The logical file names come from the backup itself.
        ' It returns False when no database of that name exists, and True after the RESTORE runs.
        Dim restoredb As String = "RESTORE DATABASE [@dbname] FROM  DISK = N'@path' WITH  FILE = 1,  MOVE N'@loginame' TO N'@destpath.mdf',  MOVE N'@logname' TO N'@logpath',  NOUNLOAD,  REPLACE,  STATS = 10"
        Dim getfilenames As String = "RESTORE FILELISTONLY FROM DISK = '@path'"
        ' With the default password, both the restore and the file listing send the same media
        ' password, which a backup made with that option needs.
        If UseDefaultPassword Then
            restoredb = "RESTORE DATABASE [@dbname] FROM  DISK = N'@path' WITH  FILE = 1, MEDIAPASSWORD='YOUR_MEDIA_PASSWORD',  MOVE N'@loginame' TO N'@destpath.mdf',  MOVE N'@logname' TO N'@logpath',  NOUNLOAD,  REPLACE,  STATS = 10"
            getfilenames = "RESTORE FILELISTONLY FROM DISK = '@path' WITH MEDIAPASSWORD='YOUR_MEDIA_PASSWORD'"
        Else

        End If
        ' Doubled quotes let the path sit inside the N'...' and '...' literals.
        Dim safePath As String = Replace(Path, "'", "''")
        Dim getdata As String = "SELECT DB_NAME(database_id) as DatabaseName,physical_name,type FROM sys.master_files"
        Open()
        ' Restoring a database cannot run while the connection is using it, so the connection
        ' moves to master. It stays there after Restore returns.
        _SQLCon.ChangeDatabase("master")

        ' Current file locations of every database on the server, used to place the restored files
        ' where the target database's files are now.
        Dim dbtable As DataTable = Fill(CommandType.Text, getdata, Nothing)
        Dim filename As String
        getfilenames = getfilenames.Replace("@path", safePath)


        ' RESTORE FILELISTONLY lists the backup's files in order. The first row's logical name
        ' becomes @loginame (data), and the second row's logical name becomes @logname (log).
        Dim dat As SqlClient.SqlDataReader = CType((
        ExecuteReader(CommandType.Text, getfilenames, Nothing)
        ), SqlDataReader)
        dat.Read()
        Dim loginame As String = dat.Item(0).ToString
        dat.Read()
        Dim logname As String = dat.Item(0).ToString
        filename = dat.Item(1).ToString
        ' The reader is closed before the next command, since the shared connection is busy while
        ' it is open.
        dat.Close()
        dat.Dispose()


        dat = Nothing

        ' Only a database that already exists on the server is restored; otherwise False is
        ' returned.
        Dim SelectD() As DataRow = dbtable.Select("DatabaseName='" & DbName.Trim & "'")
        If SelectD.Length > 0 Then
            Dim fn As FileInfo = New FileInfo(SelectD(0)("physical_name").ToString)
            ' The data file goes to the existing file's path with its extension replaced by .mdf,
            ' so ...\Shop_data.ndf becomes ...\Shop_data.mdf and ...\Shop.mdf stays as it is.
            restoredb = restoredb.Replace("@dbname", DbName.Trim).Replace("@path", safePath).Trim.Replace("@destpath", fn.FullName.Replace(fn.Extension, "")).Replace("@loginame", loginame)
            For i = 0 To SelectD.Length - 1
                ' type 1 in sys.master_files marks a log file, and its path becomes the log
                ' destination.
                If SelectD(i)("type").ToString = "1" Then
                    restoredb = restoredb.Replace("@logname", logname).Replace("@logpath", SelectD(i)("physical_name").ToString)
                    Exit For
                End If
            Next
            ' REPLACE in the statement lets the restore overwrite the existing database.
            ExecuteNonQuery(CommandType.Text, restoredb, Nothing)
        Else
            Return False
        End If

        Return True
    End Function


    Public Function Parse(ByVal Query As String) As Boolean


        ' With SET PARSEONLY ON, SQL Server checks the query's syntax without executing it. The
        ' three commands run on the shared command without Open, and any exception becomes False.
        Try
            Dim value As Integer = 0
            _SQLCmd.CommandText = "SET PARSEONLY ON"
            value = _SQLCmd.ExecuteNonQuery()
            _SQLCmd.CommandText = Query
            value = _SQLCmd.ExecuteNonQuery()

            _SQLCmd.CommandText = "SET PARSEONLY OFF"
            value = _SQLCmd.ExecuteNonQuery()

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public ReadOnly Property LastQuery As String
        Get
            Return Me._LastQuery
        End Get
    End Property
#End Region

#Region "Select Query"

    Public Function SelectTable(ByVal TableName As String, ByVal WhereQuery As String) As DataTable
        ' Both arguments are spliced into the text as given. Fill runs the result, so the
        ' connection must already be open.
        Dim str As String = "Select * From @TableName Where @WhereQuery"
        str = str.Replace("@TableName", TableName).Replace("@WhereQuery", WhereQuery)
        Return Fill(CommandType.Text, str, Nothing)
    End Function

    Public Function SelectTable(ByVal TableName As String, ByVal WhereQuery As String, ByVal Param As List(Of System.Data.Common.DbParameter)) As DataTable
        ' WhereQuery names its parameters, for example Qty > @MinQty, and Param supplies objects
        ' with matching names.
        Dim str As String = "Select * From @TableName Where @WhereQuery"
        str = str.Replace("@TableName", TableName).Replace("@WhereQuery", WhereQuery)
        Return Fill(CommandType.Text, str, Param.ToArray)
    End Function


    Public Function SelectTable(ByVal TableName As String, ByVal WhereColumn As String, ByVal WhereValue As Object) As DataTable
        ' WhereColumn goes into the text, and WhereValue is bound as @WhereValue. Replacing
        ' @WhereColumn does not touch @WhereValue, since neither name contains the other.
        Dim str As String = "Select * From @TableName Where @WhereColumn=@WhereValue"
        str = str.Replace("@TableName", TableName).Replace("@WhereColumn", WhereColumn)
        Dim param(0) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@WhereValue", WhereValue)
        Dim table As DataTable
        table = Fill(CommandType.Text, str, param)
        param = Nothing
        Return table
    End Function

    Public Function SelectTable(ByVal TableName As String, ByVal WhereColumn1 As String, ByVal WhereColumn2 As String, ByVal WhereValue1 As Object, ByVal WhereValue2 As Object) As DataTable
        ' Both column names are spliced in, and both values travel as parameters.
        Dim str As String = "Select * From @TableName Where @WhereColumn1=@WhereValue1 AND @WhereColumn2=@WhereValue2"
        str = str.Replace("@TableName", TableName).Replace("@WhereColumn1", WhereColumn1).Replace("@WhereColumn2", WhereColumn2)
        Dim param(1) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@WhereValue1", WhereValue1)
        param(1) = New SqlClient.SqlParameter("@WhereValue2", WhereValue2)
        Dim table As DataTable
        table = Fill(CommandType.Text, str, param)
        param = Nothing
        Return table
    End Function

    Public Function SelectTable(Of T As {New, Class})(ByVal WhereQuery As String, Optional ByVal TopData As Integer = -1, Optional ByVal LockSyntax As String = "") As List(Of T)
        ' Builds Select [TOP n] * From table plus LockSyntax, then attaches WhereQuery and runs it
        ' through a DataContext on the shared connection and transaction.
        Dim TableName As String = LinQQueryBuilder.GetTableName(GetType(T))
        Dim list As List(Of T) = Nothing
        Using dc As DataContext = New DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                Dim str As String = ""
                ' TopData -1 means no TOP. TopData 10 with LockSyntax WITH (NOLOCK) gives Select
                ' TOP 10 * From Customers WITH (NOLOCK).
                If TopData = -1 Then
                    str = "Select * From @TableName " + LockSyntax
                Else
                    str = "Select TOP " + CStr(TopData) + " * From @TableName " + LockSyntax
                End If
                ' How WhereQuery is attached: text containing WHERE goes in as is; ORDER BY Name
                ' goes in as is; Age>3 ORDER BY Name becomes WHERE Age>3 ORDER BY Name; and
                ' Name='A' becomes WHERE Name='A'. An empty or blank WhereQuery adds nothing.
                If Not WhereQuery.Trim = "" Then
                    If InStr(WhereQuery, "WHERE", CompareMethod.Text) > 0 Then
                        str = str + " @WhereQuery"
                    Else
                        If InStr(WhereQuery, "ORDER BY", CompareMethod.Text) > 0 Then
                            If Left(WhereQuery.Trim, 5).Trim.ToUpper = "WHERE" Then
                                str = str + " @WhereQuery"

                            ElseIf Left(WhereQuery.Trim, 8).Trim.ToUpper = "ORDER BY" Then
                                str = str + " @WhereQuery"
                            Else
                                str = str + " WHERE @WhereQuery"
                            End If

                        Else
                            str = str + " WHERE @WhereQuery"
                        End If

                    End If

                End If
                str = str.Replace("@TableName", TableName).Replace("@WhereQuery", WhereQuery)

                list = dc.ExecuteQuery(Of T)(str).ToList
            End Using
            dc.Dispose()
        End Using

        Return list
    End Function

    Public Function SelectTable(Of T As {New, Class})(ByVal WhereQuery As String, ByVal param() As Object, Optional ByVal TopData As Integer = -1, Optional ByVal LockSyntax As String = "") As List(Of T)
        ' Same text rules as the previous overload, but param() fills {0}, {1} and so on in
        ' WhereQuery. DataContext.ExecuteQuery turns those into command parameters, so Name={0}
        ' with the value A is bound, not spliced.
        Dim TableName As String = LinQQueryBuilder.GetTableName(GetType(T))
        Dim list As List(Of T) = Nothing
        Using dc As DataContext = New DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                Dim str As String = ""
                If TopData = -1 Then
                    str = "Select * From @TableName " + LockSyntax
                Else
                    str = "Select TOP " + CStr(TopData) + " * From @TableName " + LockSyntax
                End If
                If Not WhereQuery.Trim = "" Then
                    If InStr(WhereQuery, "WHERE", CompareMethod.Text) > 0 Then
                        str = str + " @WhereQuery"
                    Else
                        If InStr(WhereQuery, "ORDER BY", CompareMethod.Text) > 0 Then
                            If Left(WhereQuery.Trim, 5).Trim.ToUpper = "WHERE" Then
                                str = str + " @WhereQuery"

                            ElseIf Left(WhereQuery.Trim, 8).Trim.ToUpper = "ORDER BY" Then
                                str = str + " @WhereQuery"
                            Else
                                str = str + " WHERE @WhereQuery"
                            End If

                        Else
                            str = str + " WHERE @WhereQuery"
                        End If

                    End If

                End If
                str = str.Replace("@TableName", TableName).Replace("@WhereQuery", WhereQuery)

                list = dc.ExecuteQuery(Of T)(str, param).ToList
            End Using
            dc.Dispose()
        End Using

        Return list
    End Function


    Public Function SelectTable(Of T As {New, Class})(ByVal WhereColumn1 As String, ByVal WhereColumn2 As String, ByVal WhereValue1 As Object, ByVal WhereValue2 As Object, Optional ByVal LockSyntax As String = "") As T
        ' Returns the first matching row mapped to T by LinQDataset, or Nothing. It goes through
        ' Fill and the shared command, so it runs in the bound transaction but needs an open
        ' connection.
        Dim TableName As String = LinQQueryBuilder.GetTableName(GetType(T))
        Dim str As String = "Select * From @TableName " + LockSyntax + " Where @WhereColumn1=@WhereValue1 AND @WhereColumn2=@WhereValue2"
        str = str.Replace("@TableName", TableName).Replace("@WhereColumn1", WhereColumn1).Replace("@WhereColumn2", WhereColumn2)
        Dim param(1) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@WhereValue1", WhereValue1)
        param(1) = New SqlClient.SqlParameter("@WhereValue2", WhereValue2)
        Dim table As DataTable
        table = Fill(CommandType.Text, str, param)
        param = Nothing
        If table.Rows.Count > 0 Then
            Return LinQDataset.DataRowToObject(Of T)(table.Rows(0))
        Else
            Return Nothing
        End If

    End Function


    Public Function SelectTable(Of T As {New, Class})(ByVal ColumnName As String, ByVal Value As Object, Optional ByVal LockSyntax As String = "") As List(Of T)
        ' @WhereValue becomes {0} so ExecuteQuery binds Value as a parameter; ColumnName is
        ' concatenated into the text directly.
        Dim TableName As String = LinQQueryBuilder.GetTableName(GetType(T))
        Dim list As List(Of T) = Nothing

        Using dc As DataContext = New DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                Dim str As String = "Select * From @TableName " + LockSyntax + " Where " + ColumnName + "=@WhereValue"
                str = str.Replace("@TableName", TableName)
                str = str.Replace("@WhereValue", "{0}")

                list = dc.ExecuteQuery(Of T)(str, New Object() {Value}).ToList
            End Using
            dc.Dispose()
        End Using

        Return list
    End Function


    Public Function SelectObject(Of T As {New, Class})(ByVal ColumnName As String, ByVal Value As Object, Optional ByVal LockSyntax As String = "") As T
        ' First row mapped to T, or Nothing. Both the table and the column name are spliced in,
        ' and Value is bound as @Value through Fill.
        Dim TableName As String = LinQQueryBuilder.GetTableName(GetType(T))
        Dim str As String = "Select * From @TableName " + LockSyntax + " Where @ColumnName=@Value"
        str = str.Replace("@TableName", TableName).Replace("@ColumnName", ColumnName)
        Dim param(0) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@Value", Value)
        Dim table As DataTable
        table = Fill(CommandType.Text, str, param)
        param = Nothing
        If table.Rows.Count > 0 Then
            Return LinQDataset.DataRowToObject(Of T)(table.Rows(0))
        Else
            Return Nothing
        End If
    End Function

    Public Function SelectObject(Of T As {New, Class})(ByVal Query As String) As T
        ' Runs Query through the DataContext and returns the first mapped row, or Nothing. All
        ' rows are fetched before the first one is taken.
        Dim list As IList(Of T) = Nothing
        Using dc As DataContext = New DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                list = dc.ExecuteQuery(Of T)(Query).ToList
            End Using
            dc.Dispose()
        End Using
        If list.Count > 0 Then
            Return list(0)
        Else
            Return Nothing
        End If


    End Function


    Public Function SelectObject(Of T As {New, Class})(ByVal Query As String, ByVal param() As Object) As T
        ' Like the overload above, but param() fills the {0}, {1} placeholders in Query.
        Dim list As IList(Of T) = Nothing
        Using dc As DataContext = New DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                list = dc.ExecuteQuery(Of T)(Query, param).ToList
            End Using
            dc.Dispose()
        End Using
        If list.Count > 0 Then
            Return list(0)
        Else
            Return Nothing
        End If


    End Function


    ''' <summary>
    ''' Reads T's table through DataContext.GetTable. Because Where is a Func rather than an
    ''' Expression, the filter binds to Enumerable.Where and runs in memory after every row has been
    ''' fetched. This is the only read here that calls Complete on its scope.
    ''' </summary>
    <System.Runtime.CompilerServices.OverloadResolutionPriority(1)>
    Public Function SelectTable(Of T As {New, Class})(Optional ByVal Where As Func(Of T, Boolean) = Nothing) As List(Of T)
        Dim list As List(Of T) = Nothing
        Using dc As DataContext = New DataContext(Me._SQLCon)
            dc.ObjectTrackingEnabled = False
            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                If Where Is Nothing Then
                    list = dc.GetTable(Of T).ToList
                Else
                    list = dc.GetTable(Of T).Where(Where).ToList
                End If

                outertransac.Complete()
            End Using
            dc.Dispose()
        End Using
        Return list

    End Function


    Public Function SelectRecordCount(ByVal TableName1 As String, ByVal TableName2 As String, ByVal ColumnName1 As String, ByVal ColumnName2 As String, ByVal Value As Object) As Integer
        Dim result As Object
        ' Returns a COUNT as an Integer, with NULL or no result becoming 0. Table and column names
        ' are spliced into the text, and Value is bound as @Value.
        Dim str As String = "Select Count(@ColumnName1) from @TableName1 where WhereColumn=@Value and @ColumnName1 in (Select @ColumnName2 From @TableName2)"
        str = str.Replace("@TableName1", TableName1).Replace("@ColumnName1", ColumnName1).Replace("@TableName2", TableName2).Replace("@ColumnName2", ColumnName2)
        Dim param(0) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@Value", Value)
        result = ExecuteScalar(CommandType.Text, str, param)
        param = Nothing
        If result Is DBNull.Value Then
            Return 0
        ElseIf result Is Nothing Then
            Return 0
        End If
        Return CType(result, Integer)
    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="Type"></param>
    ''' <param name="TableName"></param>
    ''' <param name="ColumnTo"></param>
    ''' <param name="WhereColumn"></param>
    ''' <param name="WhereValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SelectRecord(ByVal Type As String, ByVal TableName As String, ByVal ColumnTo As String, ByVal WhereColumn As String, ByVal WhereValue As Object) As Double
        Dim result As Object
        ' Type names the aggregate function, such as SUM, MAX, MIN or AVG. Type SUM, table Orders,
        ' column Total and WhereColumn CustomerId give Select SUM(Total) from Orders where
        ' CustomerId=@Value. The result comes back as a Double, and NULL or no row gives 0.
        Dim str As String = "Select @Type(@ColumnToSum) from @TableName where @ColumnName=@Value"
        str = str.Replace("@Type", Type).Replace("@TableName", TableName).Replace("@ColumnName", WhereColumn).Replace("@ColumnToSum", ColumnTo)
        Dim param(0) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@Value", WhereValue)
        result = ExecuteScalar(CommandType.Text, str, param)
        param = Nothing
        If result Is DBNull.Value Then
            Return 0
        ElseIf result Is Nothing Then
            Return 0
        End If
        Return CType(result, Double)
    End Function


    Public Function SelectRecord(ByVal Type As String, ByVal TableName As String, ByVal ColumnTo As String, ByVal WhereQuery As String) As Double
        Dim result As Object
        ' Same aggregate form, with WhereQuery spliced in as raw text and no parameters.
        Dim str As String = "Select @Type(@ColumnToSum) from @TableName where @WhereQuery"
        str = str.Replace("@Type", Type).Replace("@TableName", TableName).Replace("@WhereQuery", WhereQuery).Replace("@ColumnToSum", ColumnTo)
        result = ExecuteScalar(CommandType.Text, str, Nothing)
        If result Is DBNull.Value Then
            Return 0
        ElseIf result Is Nothing Then
            Return 0
        End If
        Return CType(result, Double)
    End Function

    Public Function SelectRecord(ByVal Type As String, ByVal TableName As String, ByVal ColumnTo As String, ByVal WhereQuery As String, ByVal param As List(Of System.Data.Common.DbParameter)) As Double
        Dim result As Object
        ' Same as the previous overload, but the parameters that WhereQuery names are bound from
        ' param.
        Dim str As String = "Select @Type(@ColumnToSum) from @TableName where @WhereQuery"
        str = str.Replace("@Type", Type).Replace("@TableName", TableName).Replace("@WhereQuery", WhereQuery).Replace("@ColumnToSum", ColumnTo)
        result = ExecuteScalar(CommandType.Text, str, param.ToArray)
        If result Is DBNull.Value Then
            Return 0
        ElseIf result Is Nothing Then
            Return 0
        End If
        Return CType(result, Double)
    End Function


    Public Function SelectRecord(ByVal Type As String, ByVal TableName As String, ByVal ColumnTo As String) As Double
        Dim result As Object
        ' Aggregate over the whole table, with no WHERE, for example Select MAX(Id) from Orders.
        Dim str As String = "Select @Type(@ColumnToSum) from @TableName"
        str = str.Replace("@Type", Type).Replace("@TableName", TableName).Replace("@ColumnToSum", ColumnTo)
        result = ExecuteScalar(CommandType.Text, str, Nothing)
        If result Is DBNull.Value Then
            Return 0
        ElseIf result Is Nothing Then
            Return 0
        End If
        Return CType(result, Double)
    End Function

    Public Function SelectRecord(ByVal Type As String, ByVal TblName As String, ByVal ColumnToMax As String, ByVal WhereColumn1 As String, ByVal WhereValue1 As Object, ByVal WhereColumn2 As String, ByVal WhereValue2 As Object) As Double
        Dim result As Object
        ' Two-column filter; both values are bound as @WhereValue1 and @WhereValue2.
        Dim str As String = "Select @Type(@ColumnToSum) from @TableName where @WhereColumn1=@WhereValue1 and  @WhereColumn2=@WhereValue2 "
        str = str.Replace("@Type", Type).Replace("@TableName", TblName).Replace("@WhereColumn1", WhereColumn1).Replace("@WhereColumn2", WhereColumn2).Replace("@ColumnToSum", ColumnToMax)
        Dim param(1) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@WhereValue1", WhereValue1)
        param(1) = New SqlClient.SqlParameter("@WhereValue2", WhereValue2)
        result = ExecuteScalar(CommandType.Text, str, param)
        param = Nothing
        If result Is DBNull.Value Then
            Return 0
        ElseIf result Is Nothing Then
            Return 0
        End If
        Return CType(result, Double)
    End Function
#End Region

#Region "Counter"
    Public Function AddIncrementUpdate(ByVal TableName As String, ByVal ColumnName As String, ByVal WhereColumn As String, ByVal WhereValue As Object, ByVal Value As Object) As Integer

        ' @ColumnName occurs twice and both occurrences are replaced, so Stock, Qty and ItemId
        ' give UPDATE Stock SET Qty=Qty+@Value WHERE ItemId=@WhereValue. The server adds to the
        ' current value within this one statement. It runs at once on the SQL Server command
        ' without Open.
        Dim str As String = "UPDATE @TableName SET @ColumnName=@ColumnName+@Value WHERE @WhereColumn=@WhereValue"
        str = str.Replace("@TableName", TableName).Replace("@ColumnName", ColumnName).Replace("@WhereColumn", WhereColumn)
        Dim param(1) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@Value", Value)
        param(1) = New SqlClient.SqlParameter("@WhereValue", WhereValue)
        With _SQLCmd
            .CommandText = str
            .CommandType = CommandType.Text
            .Parameters.Clear()
            If Not param Is Nothing Then
                .Parameters.AddRange(param)
            End If
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()
            param = Nothing
            Return i
        End With

    End Function

    Public Function AddIncrementUpdate(ByVal TableName As String, ByVal ColumnName As String, ByVal WhereColumn1 As String, ByVal WhereColumn2 As String, ByVal WhereValue1 As Object, ByVal WhereValue2 As Object, ByVal Value As Object) As Integer

        ' Same increment, filtered on two columns whose values are bound as @WhereValue1 and
        ' @WhereValue2.
        Dim str As String = "UPDATE @TableName SET @ColumnName=@ColumnName+@Value WHERE @WhereColumn1=@WhereValue1 AND @WhereColumn2=@WhereValue2"
        str = str.Replace("@TableName", TableName).Replace("@ColumnName", ColumnName).Replace("@WhereColumn1", WhereColumn1).Replace("@WhereColumn2", WhereColumn2)
        Dim param(2) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@Value", Value)
        param(1) = New SqlClient.SqlParameter("@WhereValue1", WhereValue1)
        param(2) = New SqlClient.SqlParameter("@WhereValue2", WhereValue2)
        With _SQLCmd
            .CommandText = str
            .CommandType = CommandType.Text
            .Parameters.Clear()
            If Not param Is Nothing Then
                .Parameters.AddRange(param)
            End If
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()
            param = Nothing
            Return i
        End With


    End Function

    Public Function AddUpdateQuery(ByVal TableName As String, ByVal ColumnName As String, ByVal WhereColumn As String, ByVal WhereValue As Object, ByVal Value As Object) As Integer
        ' Sets one column to the bound @Value on the rows where WhereColumn equals @WhereValue.
        Dim str As String = "UPDATE @TableName SET @ColumnName=@Value WHERE @WhereColumn=@WhereValue"
        str = str.Replace("@TableName", TableName).Replace("@ColumnName", ColumnName).Replace("@WhereColumn", WhereColumn)
        Dim param(1) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@Value", Value)
        param(1) = New SqlClient.SqlParameter("@WhereValue", WhereValue)
        With _SQLCmd
            .CommandText = str
            .CommandType = CommandType.Text
            .Parameters.Clear()
            If Not param Is Nothing Then
                .Parameters.AddRange(param)
            End If
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()
            param = Nothing
            Return i
        End With
    End Function

    Public Function AddUpdateQuery(ByVal TableName As String, ByVal ColumnToSet As String, ByVal WhereColumn As String, ByVal WhereValue As Object) As Integer
        ' ColumnToSet is a complete assignment list inserted as text, for example Qty=0,
        ' Price=Price*2; only WhereValue is bound.
        Dim str As String = "UPDATE @TableName SET @ColumnToSet WHERE @WhereColumn=@WhereValue"
        str = str.Replace("@TableName", TableName).Replace("@ColumnToSet", ColumnToSet).Replace("@WhereColumn", WhereColumn)
        Dim param(0) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@WhereValue", WhereValue)
        With _SQLCmd
            .CommandText = str
            .CommandType = CommandType.Text
            .Parameters.Clear()
            If Not param Is Nothing Then
                .Parameters.AddRange(param)
            End If
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()
            param = Nothing
            Return i
        End With
    End Function

    Public Function AddUpdateQuery(ByVal TableName As String, ByVal ColumnName As String, ByVal Value As Object, ByVal WhereQuery As String) As Integer
        ' Value is bound as @Value, and WhereQuery is spliced in as raw SQL.
        Dim str As String = "UPDATE @TableName SET @ColumnName=@Value WHERE @WhereQuery"
        str = str.Replace("@TableName", TableName).Replace("@ColumnName", ColumnName).Replace("@WhereQuery", WhereQuery)
        Dim param(0) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@Value", Value)
        With _SQLCmd
            .CommandText = str
            .CommandType = CommandType.Text
            .Parameters.Clear()
            If Not param Is Nothing Then
                .Parameters.AddRange(param)
            End If
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()
            param = Nothing
            Return i
        End With
    End Function

    Public Function AddUpdateQuery(ByVal TableName As String, ByVal ColumnName As String, ByVal Value As Object) As Integer
        ' There is no WHERE clause, so every row of the table receives the value.
        Dim str As String = "UPDATE @TableName SET @ColumnName=@Value"
        str = str.Replace("@TableName", TableName).Replace("@ColumnName", ColumnName)
        Dim param(0) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@Value", Value)
        With _SQLCmd
            .CommandText = str
            .CommandType = CommandType.Text
            .Parameters.Clear()
            If Not param Is Nothing Then
                .Parameters.AddRange(param)
            End If
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()
            param = Nothing
            Return i
        End With
    End Function

    Public Function AddUpdateQuery(ByVal TableName As String, ByVal ColumnName1 As String, ByVal ColumnName2 As String, ByVal WhereColumn As String, ByVal WhereValue As Object, ByVal Value1 As Object, ByVal Value2 As Object) As Integer
        ' Two columns are set in one statement, with three parameters bound.
        Dim str As String = "UPDATE @TableName SET @ColumnName1=@Value1,@ColumnName2=@Value2 WHERE @WhereColumn=@WhereValue"
        str = str.Replace("@TableName", TableName).Replace("@ColumnName1", ColumnName1).Replace("@ColumnName2", ColumnName2).Replace("@WhereColumn", WhereColumn)
        Dim param(2) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@Value1", Value1)
        param(1) = New SqlClient.SqlParameter("@Value2", Value2)
        param(2) = New SqlClient.SqlParameter("@WhereValue", WhereValue)
        With _SQLCmd
            .CommandText = str
            .CommandType = CommandType.Text
            .Parameters.Clear()
            If Not param Is Nothing Then
                .Parameters.AddRange(param)
            End If
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()
            param = Nothing
            Return i
        End With
    End Function

    ''' <summary>
    ''' Copies SourceColumn into SetColumn on matching rows; both are column names in the text, as
    ''' in SET Price=ListPrice. A call whose fourth argument is a String also fits the WhereValue,
    ''' Value overload above, and the attribute ranks this one lower.
    ''' </summary>
    <System.Runtime.CompilerServices.OverloadResolutionPriority(-1)>
    Public Function AddUpdateQuery(ByVal TableName As String, ByVal SetColumn As String, ByVal SourceColumn As String, ByVal WhereColumn As String, ByVal WhereValue As Object) As Integer
        Dim str As String = "UPDATE @TableName SET @SetColumn=@SourceColumn WHERE @WhereColumn=@WhereValue"
        str = str.Replace("@TableName", TableName).Replace("@SetColumn", SetColumn).Replace("@SourceColumn", SourceColumn).Replace("@WhereColumn", WhereColumn)
        Dim param(0) As SqlParameter
        param(0) = New SqlClient.SqlParameter("@WhereValue", WhereValue)
        With _SQLCmd
            .CommandText = str
            .CommandType = CommandType.Text
            .Parameters.Clear()
            If Not param Is Nothing Then
                .Parameters.AddRange(param)
            End If
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()
            param = Nothing
            Return i
        End With
    End Function

    ''' <summary>
    ''' Sets several columns of the rows that match: ColumnNames(i) takes Values(i).
    ''' </summary>
    Public Function AddUpdateQuery(ByVal TableName As String, ByVal ColumnNames() As String, ByVal WhereColumn As String, ByVal WhereValue As Object, ByVal ParamArray Values() As Object) As Integer
        Dim sets As New List(Of String)
        Dim param As New List(Of SqlParameter)
        ' Pairs ColumnNames(i) with Values(i), so Values needs at least as many items as
        ' ColumnNames. For {Qty, Price} with 5 and 9.5 on Items keyed by Id: UPDATE Items SET
        ' Qty=@Value0,Price=@Value1 WHERE Id=@WhereValue.
        For i As Integer = 0 To ColumnNames.Length - 1
            sets.Add(ColumnNames(i) & "=@Value" & i)
            param.Add(New SqlClient.SqlParameter("@Value" & i, Values(i)))
        Next
        param.Add(New SqlClient.SqlParameter("@WhereValue", WhereValue))
        Dim str As String = "UPDATE " & TableName & " SET " & String.Join(",", sets) & " WHERE " & WhereColumn & "=@WhereValue"
        With _SQLCmd
            .CommandText = str
            .CommandType = CommandType.Text
            .Parameters.Clear()
            .Parameters.AddRange(param.ToArray())
            Dim i As Integer = .ExecuteNonQuery
            .Parameters.Clear()
            Return i
        End With
    End Function
#End Region

#Region "Data to Model"
    Public Function ConvertToObject(Of T As {New, Class})(ByVal row As DataRow) As T
        ' Maps one DataRow to a new T through LinQDataset.
        Return LinQDataset.DataRowToObject(Of T)(row)
    End Function


#End Region

#Region "Multiple Result SQL"
    Private Function Translate(ByVal dc As DataContext, ByVal reader As System.Data.Common.DbDataReader) As System.Data.Linq.IMultipleResults
        Try
            ' DataContext.Translate turns a reader with several result sets into IMultipleResults,
            ' which GetResult then reads in order.
            Return dc.Translate(reader)
        Catch ex As Exception
            Return dc.Translate(reader)
        End Try

    End Function

    Private Sub GenerateMultipleSelectStatement(Of T As {New, Class})(ByRef Query As String)
        ' Appends SELECT * FROM table; for T, so repeated calls build one batch, for example
        ' SELECT * FROM Customers;SELECT * FROM Orders;.
        Dim tableName As String = LinQQueryBuilder.GetTableName(GetType(T))
        Query = Query + ("SELECT * FROM " + (tableName + ";"))
    End Sub

    Public Function SelectTable(Of T1 As {New, Class}, T2 As {New, Class})(Optional ByVal Query As String = "") As List(Of Object)
        ' With an empty Query, one SELECT per type is generated in type order. A supplied Query
        ' must return its result sets in T1, T2 order, because GetResult reads them one after
        ' another. All rows are flattened into one List(Of Object), T1's first, and callers
        ' separate them with OfType. The reader comes from the shared command, so the connection
        ' must already be open.
        Dim list As List(Of Object) = New List(Of Object)
        Using dc As System.Data.Linq.DataContext = New System.Data.Linq.DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                If Query.Trim = "" Then
                    GenerateMultipleSelectStatement(Of T1)(Query)
                    GenerateMultipleSelectStatement(Of T2)(Query)

                End If
                ' Only CommandText is set; the command keeps its current CommandType, which the
                ' execute helpers always leave as Text.
                _SQLCmd.CommandText = Query

                Dim reader As System.Data.Common.DbDataReader = _SQLCmd.ExecuteReader()
                Dim m_result As System.Data.Linq.IMultipleResults = Me.Translate(dc, reader)
                If m_result Is Nothing Then

                    reader.Close()
                    reader.Dispose()
                    reader = Nothing
                    Return list
                End If
                ' Each AddRange enumerates its result set fully before the next GetResult moves on
                ' to the following set.
                list.AddRange(m_result.GetResult(Of T1).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T2).OfType(Of Object))
                ' Closing the reader frees the shared connection for the next command.
                reader.Close()
                reader.Dispose()
                reader = Nothing
            End Using
        End Using
        Return list
    End Function

    Public Function SelectTable(Of T1 As {New, Class}, T2 As {New, Class}, T3 As {New, Class})(Optional ByVal Query As String = "") As List(Of Object)
        ' Same flow as the two-type form with three result sets, read in T1, T2, T3 order.
        Dim list As List(Of Object) = New List(Of Object)
        Using dc As System.Data.Linq.DataContext = New System.Data.Linq.DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                If Query.Trim = "" Then
                    GenerateMultipleSelectStatement(Of T1)(Query)
                    GenerateMultipleSelectStatement(Of T2)(Query)
                    GenerateMultipleSelectStatement(Of T3)(Query)

                End If
                _SQLCmd.CommandText = Query

                Dim reader As System.Data.Common.DbDataReader = _SQLCmd.ExecuteReader()
                Dim m_result As System.Data.Linq.IMultipleResults = Me.Translate(dc, reader)
                If m_result Is Nothing Then

                    reader.Close()
                    reader.Dispose()
                    reader = Nothing
                    Return list
                End If
                list.AddRange(m_result.GetResult(Of T1).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T2).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T3).OfType(Of Object))
                reader.Close()
                reader.Dispose()
                reader = Nothing
            End Using
        End Using
        Return list
    End Function


    Public Function SelectTable(Of T1 As {New, Class}, T2 As {New, Class}, T3 As {New, Class}, T4 As {New, Class})(Optional ByVal Query As String = "") As List(Of Object)
        ' Same flow with four result sets, read in type order.
        Dim list As List(Of Object) = New List(Of Object)
        Using dc As System.Data.Linq.DataContext = New System.Data.Linq.DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                If Query.Trim = "" Then
                    GenerateMultipleSelectStatement(Of T1)(Query)
                    GenerateMultipleSelectStatement(Of T2)(Query)
                    GenerateMultipleSelectStatement(Of T3)(Query)
                    GenerateMultipleSelectStatement(Of T4)(Query)

                End If
                _SQLCmd.CommandText = Query

                Dim reader As System.Data.Common.DbDataReader = _SQLCmd.ExecuteReader()
                Dim m_result As System.Data.Linq.IMultipleResults = Me.Translate(dc, reader)
                If m_result Is Nothing Then

                    reader.Close()
                    reader.Dispose()
                    reader = Nothing
                    Return list
                End If
                list.AddRange(m_result.GetResult(Of T1).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T2).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T3).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T4).OfType(Of Object))
                reader.Close()
                reader.Dispose()
                reader = Nothing
            End Using
        End Using
        Return list
    End Function


    Public Function SelectTable(Of T1 As {New, Class}, T2 As {New, Class}, T3 As {New, Class}, T4 As {New, Class}, T5 As {New, Class})(Optional ByVal Query As String = "") As List(Of Object)
        ' Same flow with five result sets, read in type order.
        Dim list As List(Of Object) = New List(Of Object)
        Using dc As System.Data.Linq.DataContext = New System.Data.Linq.DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                If Query.Trim = "" Then
                    GenerateMultipleSelectStatement(Of T1)(Query)
                    GenerateMultipleSelectStatement(Of T2)(Query)
                    GenerateMultipleSelectStatement(Of T3)(Query)
                    GenerateMultipleSelectStatement(Of T4)(Query)
                    GenerateMultipleSelectStatement(Of T5)(Query)

                End If
                _SQLCmd.CommandText = Query

                Dim reader As System.Data.Common.DbDataReader = _SQLCmd.ExecuteReader()
                Dim m_result As System.Data.Linq.IMultipleResults = Me.Translate(dc, reader)
                If m_result Is Nothing Then

                    reader.Close()
                    reader.Dispose()
                    reader = Nothing
                    Return list
                End If
                list.AddRange(m_result.GetResult(Of T1).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T2).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T3).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T4).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T5).OfType(Of Object))
                reader.Close()
                reader.Dispose()
                reader = Nothing
            End Using
        End Using
        Return list
    End Function

    Public Function SelectTable(Of T1 As {New, Class}, T2 As {New, Class}, T3 As {New, Class}, T4 As {New, Class}, T5 As {New, Class}, T6 As {New, Class})(Optional ByVal Query As String = "") As List(Of Object)
        ' Same flow with six result sets, read in type order.
        Dim list As List(Of Object) = New List(Of Object)
        Using dc As System.Data.Linq.DataContext = New System.Data.Linq.DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                If Query.Trim = "" Then
                    GenerateMultipleSelectStatement(Of T1)(Query)
                    GenerateMultipleSelectStatement(Of T2)(Query)
                    GenerateMultipleSelectStatement(Of T3)(Query)
                    GenerateMultipleSelectStatement(Of T4)(Query)
                    GenerateMultipleSelectStatement(Of T5)(Query)
                    GenerateMultipleSelectStatement(Of T6)(Query)

                End If
                _SQLCmd.CommandText = Query

                Dim reader As System.Data.Common.DbDataReader = _SQLCmd.ExecuteReader()
                Dim m_result As System.Data.Linq.IMultipleResults = Me.Translate(dc, reader)
                If m_result Is Nothing Then

                    reader.Close()
                    reader.Dispose()
                    reader = Nothing
                    Return list
                End If
                list.AddRange(m_result.GetResult(Of T1).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T2).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T3).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T4).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T5).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T6).OfType(Of Object))
                reader.Close()
                reader.Dispose()
                reader = Nothing
            End Using
        End Using
        Return list
    End Function

    Public Function SelectTable(Of T1 As {New, Class}, T2 As {New, Class}, T3 As {New, Class}, T4 As {New, Class}, T5 As {New, Class}, T6 As {New, Class}, T7 As {New, Class})(Optional ByVal Query As String = "") As List(Of Object)
        ' Same flow with seven result sets, read in type order.
        Dim list As List(Of Object) = New List(Of Object)
        Using dc As System.Data.Linq.DataContext = New System.Data.Linq.DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                If Query.Trim = "" Then
                    GenerateMultipleSelectStatement(Of T1)(Query)
                    GenerateMultipleSelectStatement(Of T2)(Query)
                    GenerateMultipleSelectStatement(Of T3)(Query)
                    GenerateMultipleSelectStatement(Of T4)(Query)
                    GenerateMultipleSelectStatement(Of T5)(Query)
                    GenerateMultipleSelectStatement(Of T6)(Query)
                    GenerateMultipleSelectStatement(Of T7)(Query)

                End If
                _SQLCmd.CommandText = Query

                Dim reader As System.Data.Common.DbDataReader = _SQLCmd.ExecuteReader()
                Dim m_result As System.Data.Linq.IMultipleResults = Me.Translate(dc, reader)
                If m_result Is Nothing Then

                    reader.Close()
                    reader.Dispose()
                    reader = Nothing
                    Return list
                End If
                list.AddRange(m_result.GetResult(Of T1).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T2).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T3).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T4).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T5).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T6).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T7).OfType(Of Object))
                reader.Close()
                reader.Dispose()
                reader = Nothing
            End Using
        End Using
        Return list
    End Function


    Public Function SelectTable(Of T1 As {New, Class}, T2 As {New, Class}, T3 As {New, Class}, T4 As {New, Class}, T5 As {New, Class}, T6 As {New, Class}, T7 As {New, Class}, T8 As {New, Class})(Optional ByVal Query As String = "") As List(Of Object)
        ' Same flow with eight result sets, read in type order.
        Dim list As List(Of Object) = New List(Of Object)
        Using dc As System.Data.Linq.DataContext = New System.Data.Linq.DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                If Query.Trim = "" Then
                    GenerateMultipleSelectStatement(Of T1)(Query)
                    GenerateMultipleSelectStatement(Of T2)(Query)
                    GenerateMultipleSelectStatement(Of T3)(Query)
                    GenerateMultipleSelectStatement(Of T4)(Query)
                    GenerateMultipleSelectStatement(Of T5)(Query)
                    GenerateMultipleSelectStatement(Of T6)(Query)
                    GenerateMultipleSelectStatement(Of T7)(Query)
                    GenerateMultipleSelectStatement(Of T8)(Query)

                End If
                _SQLCmd.CommandText = Query

                Dim reader As System.Data.Common.DbDataReader = _SQLCmd.ExecuteReader()
                Dim m_result As System.Data.Linq.IMultipleResults = Me.Translate(dc, reader)
                If m_result Is Nothing Then

                    reader.Close()
                    reader.Dispose()
                    reader = Nothing
                    Return list
                End If
                list.AddRange(m_result.GetResult(Of T1).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T2).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T3).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T4).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T5).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T6).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T7).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T8).OfType(Of Object))
                reader.Close()
                reader.Dispose()
                reader = Nothing
            End Using
        End Using
        Return list
    End Function


    Public Function SelectTable(Of T1 As {New, Class}, T2 As {New, Class}, T3 As {New, Class}, T4 As {New, Class}, T5 As {New, Class}, T6 As {New, Class}, T7 As {New, Class}, T8 As {New, Class}, T9 As {New, Class})(Optional ByVal Query As String = "") As List(Of Object)
        ' Same flow with nine result sets, read in type order.
        Dim list As List(Of Object) = New List(Of Object)
        Using dc As System.Data.Linq.DataContext = New System.Data.Linq.DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                If Query.Trim = "" Then
                    GenerateMultipleSelectStatement(Of T1)(Query)
                    GenerateMultipleSelectStatement(Of T2)(Query)
                    GenerateMultipleSelectStatement(Of T3)(Query)
                    GenerateMultipleSelectStatement(Of T4)(Query)
                    GenerateMultipleSelectStatement(Of T5)(Query)
                    GenerateMultipleSelectStatement(Of T6)(Query)
                    GenerateMultipleSelectStatement(Of T7)(Query)
                    GenerateMultipleSelectStatement(Of T8)(Query)
                    GenerateMultipleSelectStatement(Of T9)(Query)

                End If
                _SQLCmd.CommandText = Query

                Dim reader As System.Data.Common.DbDataReader = _SQLCmd.ExecuteReader()
                Dim m_result As System.Data.Linq.IMultipleResults = Me.Translate(dc, reader)
                If m_result Is Nothing Then

                    reader.Close()
                    reader.Dispose()
                    reader = Nothing
                    Return list
                End If
                list.AddRange(m_result.GetResult(Of T1).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T2).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T3).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T4).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T5).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T6).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T7).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T8).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T9).OfType(Of Object))
                reader.Close()
                reader.Dispose()
                reader = Nothing
            End Using
        End Using
        Return list
    End Function

    Public Function SelectTable(Of T1 As {New, Class}, T2 As {New, Class}, T3 As {New, Class}, T4 As {New, Class}, T5 As {New, Class}, T6 As {New, Class}, T7 As {New, Class}, T8 As {New, Class}, T9 As {New, Class}, T10 As {New, Class})(Optional ByVal Query As String = "") As List(Of Object)
        ' Same flow with ten result sets, read in T1 to T10 order.
        Dim list As List(Of Object) = New List(Of Object)
        Using dc As System.Data.Linq.DataContext = New System.Data.Linq.DataContext(Me._SQLCon)

            Using outertransac As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = Me._Transac
                dc.CommandTimeout = Me._TimeOut
                If Query.Trim = "" Then
                    GenerateMultipleSelectStatement(Of T1)(Query)
                    GenerateMultipleSelectStatement(Of T2)(Query)
                    GenerateMultipleSelectStatement(Of T3)(Query)
                    GenerateMultipleSelectStatement(Of T4)(Query)
                    GenerateMultipleSelectStatement(Of T5)(Query)
                    GenerateMultipleSelectStatement(Of T6)(Query)
                    GenerateMultipleSelectStatement(Of T7)(Query)
                    GenerateMultipleSelectStatement(Of T8)(Query)
                    GenerateMultipleSelectStatement(Of T9)(Query)
                    GenerateMultipleSelectStatement(Of T10)(Query)

                End If
                _SQLCmd.CommandText = Query

                Dim reader As System.Data.Common.DbDataReader = _SQLCmd.ExecuteReader()
                Dim m_result As System.Data.Linq.IMultipleResults = Me.Translate(dc, reader)
                If m_result Is Nothing Then

                    reader.Close()
                    reader.Dispose()
                    reader = Nothing
                    Return list
                End If
                list.AddRange(m_result.GetResult(Of T1).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T2).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T3).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T4).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T5).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T6).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T7).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T8).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T9).OfType(Of Object))
                list.AddRange(m_result.GetResult(Of T10).OfType(Of Object))
                reader.Close()
                reader.Dispose()
                reader = Nothing
            End Using
        End Using
        Return list
    End Function
#End Region

#End Region

End Class
End Namespace
