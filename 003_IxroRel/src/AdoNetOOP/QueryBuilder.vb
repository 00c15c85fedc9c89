' Generates and runs SQL against one of several database engines, chosen by DatabaseType, and
' opens a new provider connection from the stored connection string for each statement it runs.
' Schema lookups (GetColumns, GetColumnsProperties, GetPrimaryKey, GetAllTables) feed the query
' builders SelectQuery, InsertQuery, UpdateQuery and DeleteQuery. These builders quote column and
' table names with FixName and write placeholders with FixParam. Insert, Update and Delete take a
' positional value array, passed in or stored through DataSources, and pair item i with the i-th
' placeholder name. They write null values into the text as NULL, wrap the other values with
' ConvertParam, and run the statement through ExecuteNonQuery, which counts as success when at
' least one row is affected. DatabaseType, ConnectionString and, for overloads without a table
' argument, TableName must be set before those calls, because every method branches on the engine
' and reads these fields directly.
Imports System.IO
Imports System.Text
Imports FirebirdSql.Data.FirebirdClient
Imports System.Xml
Imports MySql.Data.MySqlClient

Namespace AdoNetOOP
Partial Public Class QueryBuilder


#Region "variables"
    ''' <summary>
    ''' Read by every Execute method to open a new connection per call; ChangeDatabase rewrites it
    ''' and ParseDatabaseName parses it, so both see the latest value.
    ''' </summary>
    Private _ConnectionString As String
    ''' <summary>
    ''' Engine selector read by every Select Case in the class; until DatabaseType is assigned it
    ''' holds the enum's first member, SQLServer.
    ''' </summary>
    Private _dbType As DatabaseTypes
    ''' <summary>
    ''' Table used by every overload that takes no table name (SelectQuery(), InsertQuery(),
    ''' Update(), Delete() and so on), so TableName must be set before calling them.
    ''' </summary>
    Private _tableName As String
    Private _columnName As String
    ''' <summary>
    ''' Positional values for the Insert, Update and Delete overloads that take no value array; item
    ''' i is matched with the i-th placeholder name those methods compute, so order and count must
    ''' follow the table's column order.
    ''' </summary>
    Private _DataSource() As Object

    ''' <summary>
    ''' Every public method switches on this value; a new engine needs an arm in each Select Case
    ''' below, or that method reaches its final return without doing any work.
    ''' </summary>
    Public Enum DatabaseTypes
        SQLServer
        Access
        MySQL
        FoxPro
        Excel
        Firebird
        XML
        PostgreSQL
        Oracle
    End Enum

    Public Shared ReadOnly SQlConnectionString As String = "Data Source=localhost; Initial Catalog=master; Integrated Security=true"
    Public Shared ReadOnly ExcelConnectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=d:\MJA.xlsx;Extended Properties=""Excel 12.0 xml;HDR=Yes;IMEX=1"""
    Public Shared ReadOnly FoxproConnectionString As String = "Provider = VFPOLEDB;Data Source=C:\MyFoxProdbFolder;Mode=Write;Collating Sequence=MACHINE;"
    Public Shared ReadOnly AccessConnectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\myFolder\myAccess2007file.accdb;Jet OLEDB:Database Password=MyDbPassword;"
    Public Shared ReadOnly MySQLConnectionString As String = "Server=localhost;Port=3306;Database=mySQL;Uid=root;Pwd=myPassword;"


#End Region

#Region "ctor and dtor"

    ''' <summary>
    ''' Leaves the connection string unset, so ConnectionString and DatabaseType must be assigned
    ''' before any schema, Execute or query-building call.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Stores the connection string only; no connection is opened until an Execute or schema method
    ''' runs.
    ''' </summary>
    Public Sub New(ByVal ConnectionString As String)
        _ConnectionString = ConnectionString
    End Sub

    ''' <summary>
    ''' Setting this changes the database used by every later call, because each call builds its
    ''' connection from this value at that moment.
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            Return _ConnectionString
        End Get
        Set(ByVal value As String)
            _ConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' Consulted by the parameterless overloads; SelectQuery() and its siblings return an empty
    ''' string when it is blank, while Insert, Update and Delete pass it on unchanged.
    ''' </summary>
    Public Property TableName() As String
        Get
            Return _tableName
        End Get
        Set(ByVal value As String)
            _tableName = value
        End Set


    End Property

    ''' <summary>
    ''' The value is stored before the XML check runs, so the field already holds the new value when
    ''' the setter throws.
    ''' </summary>
    Public Property DatabaseType() As DatabaseTypes
        Get
            Return _dbType
        End Get
        Set(ByVal value As DatabaseTypes)
            _dbType = value
            If value = DatabaseTypes.XML Then
                Throw New Exception("Temporary unsupported")
            End If

        End Set
    End Property

    ''' <summary>
    ''' The array is kept by reference, so a caller that changes its items after assignment changes
    ''' what the parameterless Insert, Update and Delete will send.
    ''' </summary>
    Public Property DataSources() As Object()
        Get
            Return _DataSource
        End Get
        Set(ByVal value As Object())
            _DataSource = value
        End Set
    End Property
#End Region

#Region "Fix Param"

    ''' <summary>
    ''' Turns a column name into the placeholder text used in generated SQL. SQL Server and MySQL
    ''' get named placeholders with spaces removed, and AddOldParam switches to the 'Old' form used
    ''' in WHERE clauses that match a row's current key values. OleDb-based engines and Firebird get
    ''' a bare '?'. The remaining engines get an empty string.
    ''' </summary>
    Private Function FixParam(ByVal name As String, Optional ByVal AddOldParam As Boolean = False) As String
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                ' Example: 'Unit Price' with AddOldParam gives '@OldUnitPrice', so an UPDATE can
                ' bind the key's new value as @UnitPrice and its current value as @OldUnitPrice as
                ' two separate parameters.
                If AddOldParam Then
                    Return "@Old" & name.Replace(" ", "").Trim
                Else
                    ' A name that already contains '@' is returned unchanged; names from
                    ' ParseParamater keep their '@' prefix, so ConvertParam can pass them through
                    ' here without getting '@@'.
                    If name.Contains("@") Then
                        Return name
                    Else
                        ' Example: 'Unit Price' becomes '@UnitPrice'; spaces are removed rather
                        ' than bracketed because a parameter name cannot be quoted like a column
                        ' name.
                        Return "@" & name.Replace(" ", "").Trim
                    End If

                End If

            ' For these engines the marker carries no name; OleDb binds '?' markers by the order
            ' parameters are added, so callers must add values in the same order the markers
            ' appear in the text.
            Case DatabaseTypes.Access
                Return "?"
            Case DatabaseTypes.Firebird
                Return "?"
            Case DatabaseTypes.Excel
                Return "?"
            Case DatabaseTypes.FoxPro
                Return "?"
            Case DatabaseTypes.MySQL
                ' MySQL named placeholders use a '?' prefix followed by the name, e.g. 'Qty' gives
                ' '?Qty' and, for key matches, '?OldQty'.
                If AddOldParam Then
                    Return "?Old" & name.Replace(" ", "").Trim
                Else
                    Return "?" & name.Replace(" ", "").Trim
                End If

            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select
        ' Reached by the engines whose arms above return nothing, giving an empty placeholder
        ' string.
        Return ""
    End Function

#End Region

#Region "Base SQL Function"

    ''' <summary>
    ''' Binds a command to a connection, opening the connection only when it is not already open,
    ''' and attaches the caller's parameters. The connection is left open on return; the caller's
    ''' Using block closes it once the command has run.
    ''' </summary>
    Private Sub PrepareCommand(cmd As Common.DbCommand, conn As Common.DbConnection, cmdType As CommandType, cmdText As String, cmdParams() As Common.DbParameter)

        ' The state check lets a caller open the connection beforehand (the SQL Server arm of
        ' ExecuteScalar does) without a second Open call raising an exception.
        If conn.State <> ConnectionState.Open Then
            conn.Open()
        End If

        cmd.Connection = conn
        cmd.CommandText = cmdText

        cmd.CommandType = cmdType
        ' Nothing means a command with no parameters, which is how the schema queries and
        ' generated SELECT statements are run.
        If Not (cmdParams Is Nothing) Then
            ' After executing, the Execute methods call Parameters.Clear so these parameter
            ' objects are detached from the command before it is disposed.
            cmd.Parameters.AddRange(cmdParams)
        End If

    End Sub

    ''' <summary>
    ''' Wraps a name and value in the parameter class of the current engine's provider. Only the SQL
    ''' Server arm passes the name through FixParam; the other arms keep the name exactly as given,
    ''' which for OleDb does not affect binding because '?' markers bind by position. Engines
    ''' without a provider arm get Nothing.
    ''' </summary>
    Private Function ConvertParam(ByVal ParameterName As String, Value As Object) As Common.DbParameter


        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Dim Param As New SqlClient.SqlParameter
                Param = New SqlClient.SqlParameter
                ' Example: 'Qty' becomes '@Qty' and '@Qty' stays '@Qty', so values paired with
                ' names from FixParam or from ParseParamater reach the same SQL Server
                ' placeholder.
                Param.ParameterName = FixParam(ParameterName)
                Param.Value = Value

                Return Param
            Case DatabaseTypes.Access
                Dim Param As New OleDb.OleDbParameter
                Param = New OleDb.OleDbParameter

                ' The name is kept as given; for OleDb commands the order in which the parameter
                ' is added, not this name, decides which '?' it fills.
                Param.ParameterName = ParameterName
                Param.Value = Value

                Return Param

            Case DatabaseTypes.Firebird
                Dim Param As New FirebirdSql.Data.FirebirdClient.FbParameter
                Param = New FirebirdSql.Data.FirebirdClient.FbParameter

                Param.ParameterName = ParameterName
                Param.Value = Value

                Return Param

            Case DatabaseTypes.FoxPro
                Dim Param As New OleDb.OleDbParameter
                Param = New OleDb.OleDbParameter

                Param.ParameterName = ParameterName
                Param.Value = Value

                Return Param
            Case DatabaseTypes.MySQL
                Dim Param As New MySql.Data.MySqlClient.MySqlParameter
                Param = New MySql.Data.MySqlClient.MySqlParameter

                ' MySQL names are not normalised here, so the caller must pass the exact
                ' placeholder text used in the statement, such as '?Qty'.
                Param.ParameterName = ParameterName
                Param.Value = Value

                Return Param
            Case DatabaseTypes.Excel
                Dim Param As New OleDb.OleDbParameter
                Param = New OleDb.OleDbParameter

                Param.ParameterName = ParameterName
                Param.Value = Value

                Return Param
            Case DatabaseTypes.PostgreSQL
                Return Nothing

            Case DatabaseTypes.Oracle
                Return Nothing

        End Select

        Return Nothing
    End Function

#End Region

#Region "Additional Function"

    ''' <summary>
    ''' Parsed from the connection string on every read and not cached, so it reflects any later
    ''' change made by ChangeDatabase or the ConnectionString setter.
    ''' </summary>
    Public ReadOnly Property DatabaseName() As String
        Get
            Return ParseDatabaseName(_ConnectionString)
        End Get

    End Property

    ''' <summary>
    ''' Opens a connection to learn the database name the provider reports, then replaces that text
    ''' everywhere it appears in the connection string with the new name. Example: with 'Initial
    ''' Catalog=master', the provider reports 'master' and ChangeDatabase("Sales") leaves 'Initial
    ''' Catalog=Sales'. The change applies to later calls only; the connection opened here is
    ''' disposed at the end of the Using block.
    ''' </summary>
    Public Sub ChangeDatabase(ByVal DatabaseName As String)
        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Using con As New SqlClient.SqlConnection(_ConnectionString)
                    con.Open()
                    ' Written through the ConnectionString property, which updates the same field
                    ' the Execute methods read; String.Replace is a plain ordinal text swap of
                    ' every occurrence.
                    ConnectionString = ConnectionString.Replace(con.Database, DatabaseName)
                End Using
            Case DatabaseTypes.Access
                Using con As New OleDb.OleDbConnection(_ConnectionString)
                    con.Open()
                    ConnectionString = ConnectionString.Replace(con.Database, DatabaseName)
                End Using
            Case DatabaseTypes.Firebird
                Using con As New FirebirdSql.Data.FirebirdClient.FbConnection(_ConnectionString)
                    con.Open()
                    ConnectionString = ConnectionString.Replace(con.Database, DatabaseName)
                End Using
            Case DatabaseTypes.FoxPro
                Using con As New OleDb.OleDbConnection(_ConnectionString)
                    con.Open()
                    ConnectionString = ConnectionString.Replace(con.Database, DatabaseName)
                End Using
            Case DatabaseTypes.MySQL
                Using con As New MySql.Data.MySqlClient.MySqlConnection(_ConnectionString)
                    con.Open()
                    ConnectionString = ConnectionString.Replace(con.Database, DatabaseName)
                End Using
            Case DatabaseTypes.Excel
                Using con As New OleDb.OleDbConnection(_ConnectionString)
                    con.Open()
                    ConnectionString = ConnectionString.Replace(con.Database, DatabaseName)
                End Using
            Case DatabaseTypes.XML
                Throw New Exception("Not supported for XML")

            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select

    End Sub

    Public Sub Detach(ByVal DatabaseName As String)

        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Dim cmdText As String

                Dim Params(0) As SqlClient.SqlParameter


                ' The name travels as a parameter to a stored procedure, so it needs no bracket or
                ' quote escaping here, unlike the DDL text built in Attach, Backup and Restore.
                Params(0) = New SqlClient.SqlParameter("@dbname", SqlDbType.VarChar)
                Params(0).Value = DatabaseName
                cmdText = "sp_detach_db"

                ExecuteNonQuery(CommandType.StoredProcedure, cmdText, Params)
                Params = Nothing

            Case DatabaseTypes.Access
                Throw New Exception("Detach database not support for Access database files")

            Case DatabaseTypes.Firebird
                Throw New Exception("Not Implemented")

            Case DatabaseTypes.FoxPro

            Case DatabaseTypes.MySQL
                Throw New Exception("Not Implemented")
            Case DatabaseTypes.Excel
                Throw New Exception("Detach database not support for excel database files")
            Case DatabaseTypes.XML
                Throw New Exception("Not supported for XML")

            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select


    End Sub

    ''' <summary>
    ''' For SQL Server, builds CREATE DATABASE ... FOR ATTACH. The database is named after the file
    ''' without its extension, the data file is SourcePath, and the log file is taken to be
    ''' '&lt;base name&gt;_log.ldf' in the same folder. Example: 'D:\Data\Shop.mdf' gives database
    ''' [Shop], data file 'D:\Data\Shop.mdf' and log file 'D:\Data\Shop_log.ldf'. The other listed
    ''' engines throw.
    ''' </summary>
    Public Sub Attach(ByVal SourcePath As String)
        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Dim cmdText As String

                ' FileInfo supplies Name, Extension and FullName, from which both the database
                ' name and the log path are derived by text replacement.
                Dim f As New IO.FileInfo(SourcePath)
                ' Names and paths are written into the statement as text: ']' is doubled inside
                ' the bracketed identifier and "'" is doubled inside the N'...' literals, so a
                ' value such as O'Brien.mdf stays inside its literal.
                cmdText = "CREATE DATABASE [" & Replace(f.Name.Replace(f.Extension, "").Trim, "]", "]]") & "] ON ( FILENAME = N'" & Replace(f.FullName, "'", "''") & "' )," & _
                 "( FILENAME = N'" & Replace(f.FullName.Replace(f.Name, "").Trim & f.Name.Replace(f.Extension, "").Trim, "'", "''") & "_log.ldf' ) FOR ATTACH"

                ExecuteNonQuery(CommandType.Text, cmdText, Nothing)
            Case DatabaseTypes.Access
                Throw New Exception("Attach database not support for access database files")

            Case DatabaseTypes.Firebird
                Throw New Exception("Not Implemented")

            Case DatabaseTypes.FoxPro
                Throw New Exception("Not Implemented")

            Case DatabaseTypes.MySQL
                Throw New Exception("Not Implemented")
            Case DatabaseTypes.Excel
                Throw New Exception("Attach database not support for excel database files")
            Case DatabaseTypes.XML
                Throw New Exception("Not supported for XML")

            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select

    End Sub

    ''' <summary>
    ''' For SQL Server, writes a full backup of one database to the file Path. For MySQL, backs up
    ''' every table of the database into the folder that contains Path. Example (SQL Server):
    ''' Backup("Shop", "D:\bk\shop.bak") sends BACKUP DATABASE [Shop] TO DISK = N'D:\bk\shop.bak'
    ''' with the backup name N'Shop-Full Database Backup'.
    ''' </summary>
    Public Sub Backup(ByVal databaseName As String, ByVal Path As String)
        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Dim cmdText As String
                ' The template holds '@var' twice: once as the bracketed identifier and once
                ' inside the N'...' backup-set name. The two Replace calls below fill them with
                ' different escaping.
                cmdText = "BACKUP DATABASE [@var] TO DISK = N'" & Replace(Path, "'", "''") & "' WITH NOFORMAT, NOINIT, " & _
                    " NAME = N'@var-Full Database Backup', SKIP, NOREWIND, NOUNLOAD, " & _
                    " STATS = 10"
                ' Replacing '[@var]' first fills the identifier with ']' doubled; only then is the
                ' remaining '@var' in the name literal replaced with quotes doubled, so each spot
                ' gets the escaping that matches its quoting.
                cmdText = cmdText.Replace("[@var]", "[" & Replace(databaseName, "]", "]]") & "]")
                cmdText = cmdText.Replace("@var", Replace(databaseName, "'", "''"))
                ExecuteNonQuery(CommandType.Text, cmdText, Nothing)

            Case DatabaseTypes.Access
                Throw New Exception("Backup database not support for excel database files")
            Case DatabaseTypes.Firebird
                Throw New Exception("Not Implemented")

            Case DatabaseTypes.FoxPro
                Throw New Exception("Not Implemented")

            Case DatabaseTypes.MySQL
                ' The table list comes from SHOW TABLE STATUS on the named database; the names are
                ' joined into the statement as they are returned, without quoting.
                Dim Tables() As String = GetAllTables(databaseName)
                ' Only the directory part of Path is used: 'C:\bk\shop.sql' sends the tables to
                ' 'C:\bk'.
                Dim f As New IO.FileInfo(Path)
                Dim cmdText As String = "BACKUP TABLE "
                For i As Integer = 0 To Tables.Length - 1
                    cmdText &= Tables(i) & ","
                Next
                ' Drops the trailing comma after the last table name; with tables a and b the
                ' statement becomes BACKUP TABLE a,b TO '<folder>'.
                cmdText = cmdText.Remove(cmdText.Length - 1, 1)
                cmdText &= " TO '" & Replace(f.DirectoryName, "'", "''") & "'"
                ExecuteNonQuery(CommandType.Text, cmdText, Nothing)
                Tables = Nothing


            Case DatabaseTypes.Excel
                Throw New Exception("Backup database not support for excel database files")
            Case DatabaseTypes.XML
                Throw New Exception("Not supported for XML")

            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select
    End Sub

    ''' <summary>
    ''' For SQL Server, restores the first backup set in the file (FILE = 1) into the database
    ''' RestoreTo. The REPLACE option lets the restore overwrite an existing database of that name.
    ''' Escaping follows the same rules as Attach: ']' is doubled inside the identifier and "'"
    ''' inside the path literal.
    ''' </summary>
    Public Sub Restore(ByVal RestoreTo As String, ByVal BackupPath As String)
        Select Case _dbType
            Case DatabaseTypes.SQLServer

                Dim cmdText As String
                cmdText = "RESTORE DATABASE [" & Replace(RestoreTo, "]", "]]") & "] FROM  DISK = N'" & Replace(BackupPath, "'", "''") & _
                    "' WITH  FILE = 1,  NOUNLOAD,  REPLACE,  STATS = 10"

                ExecuteNonQuery(CommandType.Text, cmdText, Nothing)
            Case DatabaseTypes.Access
                Throw New Exception("Restore database not support for access database files")

            Case DatabaseTypes.Firebird
                Throw New Exception("Not Implemented")

            Case DatabaseTypes.FoxPro
                Throw New Exception("Not Implemented")

            Case DatabaseTypes.MySQL
                Throw New Exception("Not Implemented")
            Case DatabaseTypes.Excel
                Throw New Exception("Restore database not support for excel database files")
            Case DatabaseTypes.XML
                Throw New Exception("Not supported for XML")

            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select
    End Sub

#End Region

#Region "Execute Query"

    ''' <summary>
    ''' Creates a connection and command for the current engine's provider, runs the statement, and
    ''' returns the rows-affected count the provider reports. The connection is opened inside
    ''' PrepareCommand and closed when the Using blocks end, so each call is self-contained and no
    ''' transaction spans two calls.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal commandParameters() As Common.DbParameter) As Integer

        Dim RowsAffected As Integer
        ' The count starts at 0 and stays 0 for any engine whose arm does not run a command, which
        ' callers read as 'no row affected'.
        RowsAffected = 0

        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Using conn As New SqlClient.SqlConnection(_ConnectionString)
                    Using cmd As New SqlClient.SqlCommand
                        ' PrepareCommand opens the new connection, so nothing here needs an
                        ' explicit Open.
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        RowsAffected = cmd.ExecuteNonQuery()
                        ' Detaches the caller's parameter objects before the command is disposed.
                        cmd.Parameters.Clear()
                    End Using
                End Using
            Case DatabaseTypes.Access
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    Using cmd As New OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        RowsAffected = cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                    End Using
                End Using
            Case DatabaseTypes.Firebird
                Using conn As New FirebirdSql.Data.FirebirdClient.FbConnection(_ConnectionString)
                    Using cmd As New FirebirdSql.Data.FirebirdClient.FbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        RowsAffected = cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                    End Using
                End Using
            Case DatabaseTypes.FoxPro
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    Using cmd As New OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        RowsAffected = cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                    End Using
                End Using
            Case DatabaseTypes.MySQL
                Using conn As New MySql.Data.MySqlClient.MySqlConnection(_ConnectionString)
                    Using cmd As New MySql.Data.MySqlClient.MySqlCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        RowsAffected = cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                    End Using
                End Using
            Case DatabaseTypes.Excel
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    Using cmd As New OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        RowsAffected = cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                    End Using
                End Using
            Case DatabaseTypes.XML
                Throw New Exception("Not supported for XML")

            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select


        ' Insert, Update, Delete and their Custom forms treat any value above zero as success and
        ' zero as failure.
        Return RowsAffected
    End Function


    ''' <summary>
    ''' Runs a query and loads its whole result into a new DataTable before the connection closes,
    ''' so the table can be used after the call returns. The table is named by parsing the command
    ''' text with ParseTableName. Callers such as SelectData rename it afterwards.
    ''' </summary>
    Public Function ExecuteReader(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal commandParameters() As Common.DbParameter) As DataTable
        Dim ReturnTable As New DataTable

        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Using conn As New SqlClient.SqlConnection(_ConnectionString)
                    Using cmd As New SqlClient.SqlCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)

                        ' DataTable.Load reads all rows from the reader while the connection is
                        ' still open inside the Using block.
                        ReturnTable.Load(cmd.ExecuteReader)
                        ' Example: 'SELECT a FROM Orders WHERE id = @id' names the table 'Orders';
                        ' a stored procedure name such as 'SP_TABLES' holds neither 'Select' nor
                        ' 'Show' and gives an empty name.
                        ReturnTable.TableName = ParseTableName(cmdText)
                        cmd.Parameters.Clear()
                    End Using
                End Using
                Return ReturnTable
            Case DatabaseTypes.Access
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    Using cmd As New OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)

                        ReturnTable.Load(cmd.ExecuteReader)
                        ReturnTable.TableName = ParseTableName(cmdText)
                        cmd.Parameters.Clear()
                    End Using
                End Using
                Return ReturnTable

            Case DatabaseTypes.Firebird
                Using conn As New FirebirdSql.Data.FirebirdClient.FbConnection(_ConnectionString)
                    Using cmd As New FirebirdSql.Data.FirebirdClient.FbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)

                        ReturnTable.Load(cmd.ExecuteReader)
                        ReturnTable.TableName = ParseTableName(cmdText)
                        cmd.Parameters.Clear()
                    End Using
                End Using
                Return ReturnTable

            Case DatabaseTypes.FoxPro
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    Using cmd As New OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)

                        ReturnTable.Load(cmd.ExecuteReader)
                        ReturnTable.TableName = ParseTableName(cmdText)
                        cmd.Parameters.Clear()
                    End Using
                End Using
                Return ReturnTable

            Case DatabaseTypes.MySQL
                Using conn As New MySql.Data.MySqlClient.MySqlConnection(_ConnectionString)
                    Using cmd As New MySql.Data.MySqlClient.MySqlCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)

                        ReturnTable.Load(cmd.ExecuteReader)
                        ReturnTable.TableName = ParseTableName(cmdText)
                        cmd.Parameters.Clear()
                    End Using
                End Using
                Return ReturnTable

            Case DatabaseTypes.Excel
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    Using cmd As New OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)

                        ReturnTable.Load(cmd.ExecuteReader)
                        ReturnTable.TableName = ParseTableName(cmdText)
                        cmd.Parameters.Clear()
                    End Using
                End Using
                Return ReturnTable
            Case DatabaseTypes.XML
                Throw New Exception("Not supported for XML")

            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select

        Return Nothing
    End Function


#End Region

#Region "Parse Table and Database Name"

    ''' <summary>
    ''' Guesses a table name from query text with case-insensitive searches. For a SELECT it takes
    ''' the text between 'From' and 'Where', or after 'From' when there is no Where. For a SHOW
    ''' statement it takes the text after 'FROM'. Any other text gives an empty string.
    ''' </summary>
    Private Function ParseTableName(ByVal Query As String) As String
        Dim idx1, idx2, idx3 As Integer
        ' InStr with CompareMethod.Text is case-insensitive, 1-based, and returns 0 when the word
        ' is missing. Because the search is for a substring, 'Select' also matches inside a longer
        ' word.
        If InStr(Query, "Select", CompareMethod.Text) > 0 Then
            idx1 = InStr(Query, "From", CompareMethod.Text)
            idx2 = InStr(Query, "Where", CompareMethod.Text)
            If idx2 <= 0 Then
                ' Without a WHERE, everything after 'FROM ' is kept: 'SELECT * FROM Orders' gives
                ' InStr 10 for 'From', and Substring(14) starts at 'Orders'.
                Return Query.Substring(idx1 + 4, Query.Length - idx1 - 4).Trim
            Else
                ' Example: 'SELECT a FROM Orders WHERE id = 1' has 'From' at 10 and 'Where' at 22
                ' (both 1-based), so the length is 22 - 1 - 10 - 4 = 7, giving 'Orders ', trimmed
                ' to 'Orders'.
                Return Query.Substring(idx1 + 4, idx2 - 1 - idx1 - 4).Trim
            End If

        ElseIf InStr(Query, "Show", CompareMethod.Text) > 0 Then
            idx3 = InStr(Query, "FROM", CompareMethod.Text)
            ' Example: 'SHOW DATABASES' has no 'FROM', so the position is 0, Substring(5) runs to
            ' the end of the text, and the name becomes 'DATABASES'.
            Return Query.Substring(idx3 + 5, Query.Length - idx3 - 5).Trim
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Extracts the database name from a connection string by splitting it on ';' and taking the
    ''' value of the first segment whose text contains the engine's keyword. SQL Server looks for
    ''' 'catalog', MySQL for 'Database', and the file-based engines for 'Data Source'. For Firebird
    ''' only the file name without its extension is kept. An empty string is returned when no
    ''' segment matches.
    ''' </summary>
    Private Function ParseDatabaseName(ByVal ConnString As String) As String
        Select Case _dbType
            Case DatabaseTypes.SQLServer
                ' Plain Split on ';' does not honour quoted values, so a value that contains ';'
                ' is cut at that point.
                Dim StrConn() As String = ConnString.Split(";")

                For i As Integer = 0 To StrConn.Length - 1
                    ' The match is case-insensitive and the first matching segment wins, so
                    ' 'Initial Catalog=...' is found wherever it sits in the string.
                    If InStr(StrConn(i), "catalog", CompareMethod.Text) > 0 Then
                        Dim p As Integer = StrConn(i).IndexOf("=")
                        Dim msg As String = StrConn(i)
                        StrConn = Nothing
                        ' IndexOf is 0-based and Mid is 1-based, so p + 2 starts just after '='.
                        ' Example: 'Initial Catalog=master' has '=' at 15, so Mid(msg, 17) gives
                        ' 'master'.
                        Return Mid(msg, p + 2).Trim
                    End If
                Next
                StrConn = Nothing
                Return ""
            Case DatabaseTypes.Access
                Dim StrConn() As String = ConnString.Split(";")

                For i As Integer = 0 To StrConn.Length - 1
                    ' The file path after 'Data Source=' is returned whole, e.g.
                    ' 'C:\data\shop.accdb', so for file engines the 'database name' is the path.
                    If InStr(StrConn(i), "Data Source", CompareMethod.Text) > 0 Then
                        Dim p As Integer = StrConn(i).IndexOf("=")
                        Dim msg As String = StrConn(i)
                        StrConn = Nothing
                        Return Mid(msg, p + 2).Trim
                    End If
                Next
                StrConn = Nothing
                Return ""
            Case DatabaseTypes.Firebird
                Dim StrConn() As String = ConnString.Split(";")

                For i As Integer = 0 To StrConn.Length - 1
                    If InStr(StrConn(i), "Data Source", CompareMethod.Text) > 0 Then
                        Dim p As Integer = StrConn(i).IndexOf("=")
                        Dim msg As String = StrConn(i)
                        StrConn = Nothing
                        Dim value As String = Mid(msg, p + 2).Trim
                        ' Example: 'Data Source=D:\db\shop.fdb' gives the value 'D:\db\shop.fdb'
                        ' and returns 'shop'.
                        Dim f As New FileInfo(value)
                        Return f.Name.Replace(f.Extension, "").Trim

                    End If
                Next
                StrConn = Nothing
                Return ""
            Case DatabaseTypes.FoxPro
                Dim StrConn() As String = ConnString.Split(";")

                For i As Integer = 0 To StrConn.Length - 1
                    If InStr(StrConn(i), "Data Source", CompareMethod.Text) > 0 Then
                        Dim p As Integer = StrConn(i).IndexOf("=")
                        Dim msg As String = StrConn(i)
                        StrConn = Nothing
                        Return Mid(msg, p + 2).Trim
                    End If
                Next
                StrConn = Nothing
                Return ""
            Case DatabaseTypes.MySQL
                Dim StrConn() As String = ConnString.Split(";")

                For i As Integer = 0 To StrConn.Length - 1
                    ' Matches the 'Database=' segment of a MySQL string, e.g. 'Database=shop'
                    ' returns 'shop'; a segment earlier in the string that also contains
                    ' 'database' would win instead.
                    If InStr(StrConn(i), "Database", CompareMethod.Text) > 0 Then
                        Dim p As Integer = StrConn(i).IndexOf("=")
                        Dim msg As String = StrConn(i)
                        StrConn = Nothing
                        Return Mid(msg, p + 2).Trim
                    End If
                Next
                StrConn = Nothing
                Return ""

            Case DatabaseTypes.Excel
                Dim StrConn() As String = ConnString.Split(";")

                For i As Integer = 0 To StrConn.Length - 1
                    If InStr(StrConn(i), "Data Source", CompareMethod.Text) > 0 Then
                        Dim p As Integer = StrConn(i).IndexOf("=")
                        Dim msg As String = StrConn(i)
                        StrConn = Nothing
                        Return Mid(msg, p + 2).Trim

                    End If
                Next
                StrConn = Nothing
                Return ""
            Case DatabaseTypes.XML
                Throw New Exception("Not supported for XML")



        End Select

        Return Nothing
    End Function

#End Region

#Region "Parsing Function"

    Private Function FindChar(ByVal txt As String, ByVal chr As Char, ByVal startIdx As Integer) As Integer
        For i As Integer = startIdx To txt.Length
            If Mid(txt, i, 1) = chr Then
                Return i - 1
            End If
        Next
        Return -1
    End Function

    Public Function ParseParamater(ByVal Query As String) As String()
        Dim StrCol() As String = Query.Split(",")
        Dim ParamNames() As String = Nothing
        Dim cnt As Integer = 0
        For i As Integer = 0 To StrCol.Length - 1
            If StrCol(i).Contains("@") Then
                Dim setValue As String
                Dim j As Integer = 1
                ' The number of '@' characters in the piece sets how many names are read from it.
                Dim cntAdd As Integer = StrCol(i).Count(Function(x As Char) x = "@")



                For ctr As Integer = 0 To cntAdd - 1
                    ' ReDim Preserve to index cnt keeps the names found so far and makes room for
                    ' one more. If FindChar then finds nothing, cnt is not advanced, so the next
                    ' pass resizes to the same size.
                    ReDim Preserve ParamNames(cnt)
                    ' j is the 1-based position to resume searching from; it starts at 1 and moves
                    ' past each '@' found in this piece.
                    Dim ctr1 As Integer = FindChar(StrCol(i), "@", j)
                    If ctr1 > -1 Then

                        setValue = ""
                        ' Mid is 1-based, so position ctr1 + 1 is the '@' itself. The '@' branch
                        ' below accepts it, so each name keeps its prefix, e.g. '@Qty'.
                        For jdx As Integer = ctr1 + 1 To StrCol(i).Length
                            Dim Testchar As String = Mid(StrCol(i), jdx, 1)
                            Dim gotChar As Integer = Asc(Testchar)
                            ' Lower-case ASCII (97-122) or '@' extends the name; digits, '_',
                            ' spaces and punctuation end it, so '@Qty1' yields '@Qty'.
                            If (gotChar >= 97 And gotChar <= 122) Or Testchar = "@" Then
                                setValue &= Testchar
                            ElseIf gotChar >= 65 And gotChar <= 90 Then
                                setValue &= Testchar

                            Else
                                Exit For
                            End If
                        Next

                        ' Storing at cnt and then incrementing keeps the names dense and in order
                        ' of appearance.
                        ParamNames(cnt) = setValue.Trim
                        cnt += 1
                        ' ctr1 is the 0-based index of the '@' just read, so ctr1 + 2 is the
                        ' 1-based position right after it. Example: in '@a=@b' the first '@' is at
                        ' 0, the search resumes at 2 and finds the next '@' at index 3.
                        j = ctr1 + 2
                    End If

                Next
            End If
        Next
        StrCol = Nothing
        Return ParamNames
    End Function

#End Region

#Region "Scalar Query"

    ''' <summary>
    ''' Runs a command and returns the first column of the first row as the provider gives it. Under
    ''' ADO.NET this is Nothing when there are no rows and DBNull when the value is null. Each call
    ''' opens and disposes its own connection, as ExecuteNonQuery does.
    ''' </summary>
    Public Function ExecuteScalar(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal commandParameters() As Common.DbParameter) As Object
        Dim o As New Object
        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Using conn As New SqlClient.SqlConnection(_ConnectionString)
                    ' The connection is opened before PrepareCommand; its state check then skips a
                    ' second Open.
                    conn.Open()
                    Using cmd As New SqlClient.SqlCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        o = cmd.ExecuteScalar()
                        cmd.Parameters.Clear()
                    End Using
                End Using
                Return o
            Case DatabaseTypes.Access
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    Using cmd As New OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        o = cmd.ExecuteScalar()
                        cmd.Parameters.Clear()
                    End Using
                End Using
                Return o

            Case DatabaseTypes.Firebird
                Using conn As New FirebirdSql.Data.FirebirdClient.FbConnection(_ConnectionString)
                    Using cmd As New FirebirdSql.Data.FirebirdClient.FbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        o = cmd.ExecuteScalar()
                        cmd.Parameters.Clear()
                    End Using
                End Using
                Return o

            Case DatabaseTypes.FoxPro
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    Using cmd As New OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        o = cmd.ExecuteScalar()
                        cmd.Parameters.Clear()
                    End Using
                End Using
                Return o

            Case DatabaseTypes.MySQL
                Using conn As New MySql.Data.MySqlClient.MySqlConnection(_ConnectionString)
                    Using cmd As New MySql.Data.MySqlClient.MySqlCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        o = cmd.ExecuteScalar()
                        cmd.Parameters.Clear()
                    End Using
                End Using
                Return o
            Case DatabaseTypes.Excel
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    Using cmd As New OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        o = cmd.ExecuteScalar()
                        cmd.Parameters.Clear()
                    End Using
                End Using
                Return o
            Case DatabaseTypes.XML
                Throw New Exception("Not supported for XML")

            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select
        Return Nothing

    End Function

#End Region

#Region "CheckTable"


    ''' <summary>
    ''' Lists database names. SQL Server uses the sp_databases procedure and reads DATABASE_NAME.
    ''' MySQL runs SHOW DATABASES. Access, FoxPro and Excel return a one-item array holding the
    ''' parsed Data Source path, since the connection string names a single file or folder.
    ''' </summary>
    Public Function GetAllDatabase() As String()

        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Dim Tables As DataTable = ExecuteReader(CommandType.StoredProcedure, "SP_DATABASES", Nothing)
                ' VB arrays are declared by upper bound, so Rows.Count - 1 gives exactly
                ' Rows.Count slots; zero rows gives bound -1, an empty array.
                Dim DatabaseName(Tables.Rows.Count - 1) As String

                For i As Integer = 0 To Tables.Rows.Count - 1
                    DatabaseName(i) = Tables.Rows(i).Item("DATABASE_NAME").ToString
                Next
                Tables.Dispose()
                Tables = Nothing
                Return DatabaseName
            Case DatabaseTypes.Access
                Dim DatabaseName(0) As String
                DatabaseName(0) = ParseDatabaseName(_ConnectionString)
                Return DatabaseName
            Case DatabaseTypes.Firebird
                ' This arm sends the same stored-procedure name and reads the same column as the
                ' SQL Server arm, through the Firebird provider chosen in ExecuteReader.
                Dim Tables As DataTable = ExecuteReader(CommandType.StoredProcedure, "SP_DATABASES", Nothing)
                Dim DatabaseName(Tables.Rows.Count - 1) As String

                For i As Integer = 0 To Tables.Rows.Count - 1
                    DatabaseName(i) = Tables.Rows(i).Item("DATABASE_NAME").ToString
                Next
                Tables.Dispose()
                Tables = Nothing
                Return DatabaseName
            Case DatabaseTypes.FoxPro
                Dim DatabaseName(0) As String
                DatabaseName(0) = ParseDatabaseName(_ConnectionString)
                Return DatabaseName
            Case DatabaseTypes.MySQL
                Dim Tables As DataTable = ExecuteReader(CommandType.Text, "SHOW DATABASES", Nothing)
                Dim DatabaseName(Tables.Rows.Count - 1) As String

                For i As Integer = 0 To Tables.Rows.Count - 1
                    ' DataTable column lookup by name falls back to a case-insensitive match, so
                    ' 'DATABASE' finds the result column whatever its casing.
                    DatabaseName(i) = Tables.Rows(i).Item("DATABASE").ToString
                Next
                Tables.Dispose()
                Tables = Nothing
                Return DatabaseName
            Case DatabaseTypes.Excel
                Dim DatabaseName(0) As String
                DatabaseName(0) = ParseDatabaseName(_ConnectionString)
                Return DatabaseName
            Case DatabaseTypes.XML
                Throw New Exception("Get all database not support for XML database files")
            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Uses the database named in the current connection string, via DatabaseName.
    ''' </summary>
    Public Function GetAllTables() As String()

        Return GetAllTables(Me.DatabaseName)

    End Function

    ''' <summary>
    ''' Lists the tables of a database. SQL Server uses sp_tables filtered to owner 'dbo'. Access,
    ''' FoxPro and Excel read the OleDb Tables schema of the open file. MySQL runs SHOW TABLE STATUS
    ''' on the database named by the argument; the other arms list the tables of the database the
    ''' connection string opens.
    ''' </summary>
    Public Function GetAllTables(ByVal DatabaseName As String) As String()


        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Dim SqlParams(0) As SqlClient.SqlParameter

                SqlParams(0) = New SqlClient.SqlParameter("@table_owner", SqlDbType.VarChar)
                ' Only objects owned by 'dbo' are listed; tables under other schemas are not
                ' returned.
                SqlParams(0).Value = "dbo"

                Dim Tables As DataTable = ExecuteReader(CommandType.StoredProcedure, "SP_TABLES", SqlParams)

                Dim TableName(Tables.Rows.Count - 1) As String

                For i As Integer = 0 To Tables.Rows.Count - 1
                    TableName(i) = Tables.Rows(i).Item("TABLE_NAME").ToString
                Next
                Tables.Dispose()
                Tables = Nothing
                SqlParams = Nothing
                Return TableName
            Case DatabaseTypes.Access
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    conn.Open()
                    Dim dt As DataTable = conn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing)
                    Dim TableName As New List(Of String)
                    For i As Integer = 0 To dt.Rows.Count - 1
                        ' The empty Then branch means 'skip this row'. Rows whose TABLE_TYPE
                        ' contains 'access' or 'system' (case-insensitive) are dropped, so only
                        ' user tables are added.
                        If InStr(dt.Rows(i).Item("TABLE_TYPE").ToString, "access", CompareMethod.Text) > 0 Or InStr(dt.Rows(i).Item("TABLE_TYPE").ToString, "system", CompareMethod.Text) > 0 Then
                        Else
                            TableName.Add(dt.Rows(i).Item("TABLE_NAME").ToString)
                        End If
                    Next
                    dt.Dispose()
                    dt = Nothing
                    ' Returning inside the Using block still disposes the connection on the way
                    ' out.
                    Return TableName.ToArray
                End Using
            Case DatabaseTypes.Firebird

            Case DatabaseTypes.FoxPro
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    conn.Open()
                    Dim dt As DataTable = conn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing)
                    Dim TableName(dt.Rows.Count - 1) As String
                    For i As Integer = 0 To dt.Rows.Count - 1
                        TableName(i) = dt.Rows(i).Item("TABLE_NAME").ToString
                    Next
                    dt.Dispose()
                    dt = Nothing
                    Return TableName
                End Using

            Case DatabaseTypes.MySQL
                ' The database name is backtick-quoted by QuoteMySqlName, so a name with spaces or
                ' backticks stays one identifier.
                Dim Tables As DataTable = ExecuteReader(CommandType.Text, "Show Table STATUS FROM " & QuoteMySqlName(DatabaseName), Nothing)
                Dim TableName(Tables.Rows.Count - 1) As String

                For i As Integer = 0 To Tables.Rows.Count - 1
                    ' SHOW TABLE STATUS returns one row per table; its name column holds the table
                    ' name.
                    TableName(i) = Tables.Rows(i).Item("name").ToString
                Next
                Tables.Dispose()
                Tables = Nothing
                Return TableName
            Case DatabaseTypes.Excel
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    conn.Open()
                    Dim dt As DataTable = conn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing)
                    Dim TableName(dt.Rows.Count - 1) As String
                    For i As Integer = 0 To dt.Rows.Count - 1
                        TableName(i) = dt.Rows(i).Item("TABLE_NAME").ToString
                        ' Left(..., Length - 1) drops the last character of each sheet name, e.g.
                        ' 'Sheet1$' becomes 'Sheet1'; the Excel SQL elsewhere adds the '$' back in
                        ' '[name$]'.
                        TableName(i) = Left(TableName(i), TableName(i).Length - 1)
                    Next
                    dt.Dispose()
                    dt = Nothing
                    Return TableName
                End Using
            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select
        Return Nothing  ' to satisfy compiler
    End Function


    ''' <summary>
    ''' Uses the configured table.
    ''' </summary>
    Public Function TableParameter() As String()
        Return TableParameter(_tableName)
    End Function

    ''' <summary>
    ''' Returns one placeholder per non-identity column, in column order, produced by FixParam.
    ''' Insert and Delete pair item i of their value array with item i of this list. For OleDb-based
    ''' engines every entry is '?'.
    ''' </summary>
    Public Function TableParameter(ByVal tableName As String) As String()
        Dim ColName() As String = GetColumnsExcluedIdentityColumns(tableName)
        Dim Params(ColName.Length - 1) As String

        For i As Integer = 0 To ColName.Length - 1
            Params(i) = FixParam(ColName(i))

        Next

        ColName = Nothing
        Return Params
    End Function

    Public Function TableParameter(ByVal tableName As String, ByVal UnUsedColumn() As String) As String()
        Dim ColName() As String = GetColumnsExcluedIdentityColumns(tableName, UnUsedColumn)
        Dim Params(ColName.Length - 1) As String

        For i As Integer = 0 To ColName.Length - 1
            Params(i) = "@" & ColName(i)

        Next

        ColName = Nothing
        Return Params
    End Function

    ''' <summary>
    ''' Lists the columns that an INSERT should supply, by filtering GetColumnsProperties on
    ''' IsIdentity so auto-numbered columns are left out. Excel returns every column from
    ''' GetColumns. When the property array is Nothing, an empty array is returned instead, so
    ''' callers can test Length.
    ''' </summary>
    Private Function GetColumnsExcluedIdentityColumns(ByVal tableName As String) As String()

        Select Case DatabaseType
            Case DatabaseTypes.SQLServer

                Dim colProp() As ColumnProperties = GetColumnsProperties(tableName)
                If Not colProp Is Nothing Then

                    ' The LINQ query keeps the original column order, which the positional value
                    ' arrays depend on.
                    Dim res = From p In colProp
                        Where p.IsIdentity = False
                        Select p.ColumnName

                    Return res.ToArray
                Else
                    Dim res As New List(Of String)
                    Return res.ToArray
                End If

            Case DatabaseTypes.Access
                Dim colProp() As ColumnProperties = GetColumnsProperties(tableName)
                If Not colProp Is Nothing Then

                    Dim res = From p In colProp
                        Where p.IsIdentity = False
                        Select p.ColumnName

                    Return res.ToArray
                Else
                    Dim res As New List(Of String)
                    Return res.ToArray
                End If
            Case DatabaseTypes.Firebird

            Case DatabaseTypes.FoxPro
                Dim colProp() As ColumnProperties = GetColumnsProperties(tableName)
                If Not colProp Is Nothing Then

                    Dim res = From p In colProp
                        Where p.IsIdentity = False
                        Select p.ColumnName

                    Return res.ToArray
                Else
                    Dim res As New List(Of String)
                    Return res.ToArray
                End If

            Case DatabaseTypes.MySQL
                Dim colProp() As ColumnProperties = GetColumnsProperties(tableName)
                If Not colProp Is Nothing Then

                    Dim res = From p In colProp
                        Where p.IsIdentity = False
                        Select p.ColumnName

                    Return res.ToArray
                Else
                    Dim res As New List(Of String)
                    Return res.ToArray
                End If
            Case DatabaseTypes.Excel
                Return GetColumns(tableName)
            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Removes each listed column from the identity-filtered list. Array.Contains and List.Remove
    ''' compare exactly and case-sensitively, and Remove drops only the first occurrence. Example:
    ''' {Name, Qty, Price} with {'Qty', 'price'} gives {Name, Price}, because 'price' differs in
    ''' case from 'Price'.
    ''' </summary>
    Private Function GetColumnsExcluedIdentityColumns(ByVal tableName As String, ByVal UnSelectedColumn() As String) As String()
        Dim CorrectParam As String() = GetColumnsExcluedIdentityColumns(tableName)
        Dim FinalParameter As List(Of String) = CorrectParam.ToList
        ' Nothing means no exclusions, and the filtered list is returned as is.
        If Not UnSelectedColumn Is Nothing Then
            For i As Integer = 0 To UnSelectedColumn.Length - 1
                If CorrectParam.Contains(UnSelectedColumn(i)) Then
                    FinalParameter.Remove(UnSelectedColumn(i))
                End If
            Next
        End If

        CorrectParam = Nothing
        CorrectParam = FinalParameter.ToArray

        Return CorrectParam
    End Function

    Public Function GetColumns() As String()
        Return GetColumns(_tableName)
    End Function

    ''' <summary>
    ''' Lists column names in the order the source returns them. SQL Server reads COLUMN_NAME from
    ''' sp_columns. Access, FoxPro, Firebird and Excel run SELECT * and take the loaded DataTable's
    ''' column names, which also loads every row of the table. MySQL reads the field column of SHOW
    ''' COLUMNS.
    ''' </summary>
    Public Function GetColumns(ByVal TableName As String) As String()
        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Dim SqlParams(0) As SqlClient.SqlParameter
                SqlParams(0) = New SqlClient.SqlParameter("@table_name", SqlDbType.VarChar)
                ' Replace removes every 'dbo.' in the name, so 'dbo.Orders' becomes 'Orders' for
                ' the @table_name argument; the match is case-sensitive, so 'DBO.Orders' is passed
                ' unchanged.
                SqlParams(0).Value = TableName.Replace("dbo.", "")

                Dim Columns As DataTable = ExecuteReader(CommandType.StoredProcedure, "SP_COLUMNS", SqlParams)
                Dim ColName(Columns.Rows.Count - 1) As String

                For i As Integer = 0 To Columns.Rows.Count - 1
                    ColName(i) = Columns.Rows(i).Item("COLUMN_NAME").ToString
                Next
                Columns.Dispose()
                Columns = Nothing

                SqlParams = Nothing

                Return ColName
            Case DatabaseTypes.Access
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    Using cmd As New OleDb.OleDbCommand
                        ' FixName leaves a plain name as is and brackets any other, e.g. 'Order
                        ' Lines' becomes '[Order Lines]'.
                        PrepareCommand(cmd, conn, CommandType.Text, "Select * from " & FixName(TableName), Nothing)
                        Dim Columns As New DataTable
                        Columns.Load(cmd.ExecuteReader)

                        Dim ColName(Columns.Columns.Count - 1) As String

                        For i As Integer = 0 To Columns.Columns.Count - 1
                            ' DataColumn names come from the reader's result schema, so they
                            ' follow the order of the table's columns.
                            ColName(i) = Columns.Columns(i).ColumnName
                        Next
                        Columns.Dispose()
                        Columns = Nothing
                        Return ColName
                    End Using
                End Using
            Case DatabaseTypes.Firebird
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    Using cmd As New OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, CommandType.Text, "Select * from [" & TableName.Replace("]", "]]") & "$]", Nothing)
                        Dim Columns As New DataTable
                        Columns.Load(cmd.ExecuteReader)

                        Dim ColName(Columns.Columns.Count - 1) As String

                        For i As Integer = 0 To Columns.Columns.Count - 1
                            ColName(i) = Columns.Columns(i).ColumnName
                        Next
                        Columns.Dispose()
                        Columns = Nothing
                        Return ColName
                    End Using
                End Using

            Case DatabaseTypes.FoxPro
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    Using cmd As New OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, CommandType.Text, "Select * from " & FixName(TableName), Nothing)
                        Dim Columns As New DataTable
                        Columns.Load(cmd.ExecuteReader)

                        Dim ColName(Columns.Columns.Count - 1) As String

                        For i As Integer = 0 To Columns.Columns.Count - 1
                            ColName(i) = Columns.Columns(i).ColumnName
                        Next
                        Columns.Dispose()
                        Columns = Nothing
                        Return ColName
                    End Using
                End Using

            Case DatabaseTypes.MySQL
                ' The name is backtick-quoted, and each row of SHOW COLUMNS describes one column
                ' in table order.
                Dim Columns As DataTable = ExecuteReader(CommandType.Text, "SHOW COLUMNS FROM " & QuoteMySqlName(TableName), Nothing)
                Dim ColName(Columns.Rows.Count - 1) As String

                For i As Integer = 0 To Columns.Rows.Count - 1
                    ColName(i) = Columns.Rows(i).Item("field").ToString
                Next
                Columns.Dispose()
                Columns = Nothing
                Return ColName
            Case DatabaseTypes.Excel
                Using conn As New OleDb.OleDbConnection(_ConnectionString)
                    Using cmd As New OleDb.OleDbCommand
                        ' Excel sheets are addressed as '[name$]', e.g. 'Sheet1' becomes
                        ' '[Sheet1$]', with ']' doubled inside the brackets.
                        PrepareCommand(cmd, conn, CommandType.Text, "Select * from [" & TableName.Replace("]", "]]") & "$]", Nothing)
                        Dim Columns As New DataTable
                        Columns.Load(cmd.ExecuteReader)

                        Dim ColName(Columns.Columns.Count - 1) As String

                        For i As Integer = 0 To Columns.Columns.Count - 1
                            ColName(i) = Columns.Columns(i).ColumnName
                        Next
                        Columns.Dispose()
                        Columns = Nothing
                        Return ColName
                    End Using
                End Using
            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Uses the configured table.
    ''' </summary>
    Public Function GetColumnsProperties() As ColumnProperties()
        Return GetColumnsProperties(_tableName)
    End Function

    ''' <summary>
    ''' Builds one ColumnProperties per column for the current engine. SQL Server combines
    ''' sp_columns with sp_pkeys. Access, FoxPro and Excel read the column metadata of a DataTable
    ''' loaded with SELECT *. MySQL parses SHOW COLUMNS. The result drives identity filtering for
    ''' INSERT and UPDATE and primary-key lookup for Access and MySQL.
    ''' </summary>
    Public Function GetColumnsProperties(ByVal tableName As String) As ColumnProperties()
        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Dim SqlParams(0) As SqlClient.SqlParameter
                SqlParams(0) = New SqlClient.SqlParameter("@table_name", SqlDbType.VarChar)
                SqlParams(0).Value = tableName.Replace("dbo.", "")

                Dim Columns As DataTable = ExecuteReader(CommandType.StoredProcedure, "SP_COLUMNS", SqlParams)
                ' A second round trip (sp_pkeys) supplies the key column names that each column is
                ' compared against below.
                Dim PrimaryKey() As String = GetPrimaryKey(tableName)
                ' One slot per sp_columns row, in the order the procedure returns them.
                Dim ColName(Columns.Rows.Count - 1) As ColumnProperties

                For i As Integer = 0 To Columns.Rows.Count - 1
                    Dim NextCol As New ColumnProperties
                    NextCol.isPrimaryKey = False
                    NextCol.ColumnName = Columns.Rows(i).Item("COLUMN_NAME").ToString
                    NextCol.DatabaseName = Columns.Rows(i).Item("TABLE_QUALIFIER").ToString
                    NextCol.TableName = Columns.Rows(i).Item("TABLE_NAME").ToString
                    NextCol.ColumnName = Columns.Rows(i).Item("COLUMN_NAME").ToString
                    ' CInt and CLng throw on DBNull; SCALE is the only value guarded below, so the
                    ' other columns are expected to be filled for every row.
                    NextCol.DataType = CInt(Columns.Rows(i).Item("DATA_TYPE"))
                    NextCol.DataTypeLength = CLng(Columns.Rows(i).Item("LENGTH"))
                    NextCol.DataTypePrecision = CLng(Columns.Rows(i).Item("PRECISION"))
                    NextCol.DataTypeName = Columns.Rows(i).Item("TYPE_NAME").ToString
                    NextCol.isNull = CBool(Columns.Rows(i).Item("NULLABLE"))
                    ' ORDINAL_POSITION from sp_columns is 1-based, while the DataTable-based arms
                    ' store a 0-based index.
                    NextCol.Position = CInt(Columns.Rows(i).Item("ORDINAL_POSITION"))
                    NextCol.Remarks = Columns.Rows(i).Item("REMARKS").ToString

                    ' SCALE is checked for DBNull before conversion; when it is null, Scale keeps
                    ' its previous value.
                    If Not IsDBNull(Columns.Rows(i).Item("SCALE")) Then
                        NextCol.Scale = CInt(Columns.Rows(i).Item("SCALE"))
                    End If


                    For j As Integer = 0 To PrimaryKey.Length - 1
                        ' Comparison is case-insensitive via ToUpper, e.g. key 'ID' marks column
                        ' 'Id'.
                        If PrimaryKey(j).ToUpper = NextCol.ColumnName.ToUpper Then
                            NextCol.isPrimaryKey = True
                            Exit For
                        End If
                    Next


                    ColName(i) = NextCol

                Next
                Columns.Dispose()
                Columns = Nothing
                PrimaryKey = Nothing
                SqlParams = Nothing

                Return ColName
            Case DatabaseTypes.Access
                ' SELECT * loads the whole table; the column facts below come from the DataTable
                ' that Load filled.
                Dim Columns As DataTable = ExecuteReader(CommandType.Text, "Select * from [" & tableName.Replace("]", "]]") & "]", Nothing)
                Dim ColName(Columns.Columns.Count - 1) As ColumnProperties

                For i As Integer = 0 To Columns.Columns.Count - 1
                    Dim NextCol As New ColumnProperties
                    NextCol.isPrimaryKey = False
                    ' PrimaryKey is read from the DataTable; when it is empty no column is marked
                    ' as a key, and GetPrimaryKey then returns an empty list.
                    If Not Columns.PrimaryKey Is Nothing Then
                        If Columns.PrimaryKey.Length > 0 Then
                            For j As Integer = 0 To Columns.PrimaryKey.Length - 1
                                If Columns.Columns(i).ColumnName = Columns.PrimaryKey(j).ColumnName Then
                                    NextCol.isPrimaryKey = True
                                    Exit For
                                End If
                            Next
                        End If

                    End If
                    NextCol.ColumnName = Columns.Columns(i).ColumnName
                    NextCol.DatabaseName = ParseDatabaseName(_ConnectionString)
                    NextCol.TableName = tableName
                    NextCol.DataType = 0
                    ' DataColumn.MaxLength is -1 for non-string columns, and this value is copied
                    ' into both DataTypeLength and DataTypePrecision.
                    NextCol.DataTypeLength = Columns.Columns(i).MaxLength
                    NextCol.DataTypePrecision = Columns.Columns(i).MaxLength
                    ' Example: System.Int32 becomes 'Int32', so type names here are .NET type
                    ' names rather than engine type names.
                    NextCol.DataTypeName = Columns.Columns(i).DataType.ToString.Replace("System.", "").Trim
                    NextCol.isNull = Columns.Columns(i).AllowDBNull
                    NextCol.Position = i
                    NextCol.Remarks = ""
                    NextCol.Scale = 0
                    ' AutoIncrement from the loaded schema is what
                    ' GetColumnsExcluedIdentityColumns later filters on to leave identity columns
                    ' out of INSERT.
                    NextCol.IsIdentity = Columns.Columns(i).AutoIncrement

                    ColName(i) = NextCol
                Next
                Columns.Dispose()
                Return ColName
            Case DatabaseTypes.FoxPro
                Dim Columns As DataTable = ExecuteReader(CommandType.Text, "Select * from [" & tableName.Replace("]", "]]") & "]", Nothing)
                Dim ColName(Columns.Columns.Count - 1) As ColumnProperties

                For i As Integer = 0 To Columns.Columns.Count - 1
                    Dim NextCol As New ColumnProperties
                    NextCol.isPrimaryKey = False
                    If Not Columns.PrimaryKey Is Nothing Then
                        If Columns.PrimaryKey.Length > 0 Then
                            For j As Integer = 0 To Columns.PrimaryKey.Length - 1
                                If Columns.Columns(i).ColumnName = Columns.PrimaryKey(j).ColumnName Then
                                    NextCol.isPrimaryKey = True
                                    Exit For
                                End If
                            Next
                        End If

                    End If
                    NextCol.ColumnName = Columns.Columns(i).ColumnName
                    NextCol.DatabaseName = ParseDatabaseName(_ConnectionString)
                    NextCol.TableName = tableName
                    NextCol.DataType = 0
                    NextCol.DataTypeLength = Columns.Columns(i).MaxLength
                    NextCol.DataTypePrecision = Columns.Columns(i).MaxLength
                    NextCol.DataTypeName = Columns.Columns(i).DataType.ToString.Replace("System.", "").Trim
                    NextCol.isNull = Columns.Columns(i).AllowDBNull
                    NextCol.Position = i
                    NextCol.Remarks = ""
                    NextCol.Scale = 0
                    NextCol.IsIdentity = Columns.Columns(i).AutoIncrement

                    ColName(i) = NextCol
                Next
                Columns.Dispose()
                Return ColName
            Case DatabaseTypes.Firebird

            Case DatabaseTypes.MySQL
                Dim Columns As DataTable = ExecuteReader(CommandType.Text, "SHOW COLUMNS from " & QuoteMySqlName(tableName), Nothing)
                Dim ColName(Columns.Rows.Count - 1) As ColumnProperties

                For i As Integer = 0 To Columns.Rows.Count - 1
                    Dim NextCol As New ColumnProperties
                    ' SHOW COLUMNS reports 'PRI' in the Key column for primary-key columns; the
                    ' compare is made on the upper-cased value.
                    If Columns.Rows(i).Item("KEY").ToString.ToUpper = "PRI" Then
                        NextCol.isPrimaryKey = True
                    Else
                        NextCol.isPrimaryKey = False
                    End If

                    NextCol.ColumnName = Columns.Rows(i).Item("field").ToString
                    NextCol.DatabaseName = ParseDatabaseName(_ConnectionString)
                    NextCol.TableName = tableName
                    NextCol.DataType = 0
                    NextCol.DataTypeLength = 0
                    NextCol.DataTypePrecision = 0
                    NextCol.DataTypeName = Columns.Rows(i).Item("type").ToString
                    NextCol.Position = i
                    NextCol.Remarks = ""
                    NextCol.Scale = 0

                    ' The Null column reads 'YES' or 'NO'; anything other than 'NO' is treated as
                    ' nullable.
                    If Columns.Rows(i).Item("null").ToString.ToUpper = "NO" Then
                        NextCol.isNull = False
                    Else
                        NextCol.isNull = True
                    End If

                    ' Only an Extra value equal to 'auto_increment' (any case) marks the column as
                    ' identity.
                    If Columns.Rows(i).Item("extra").ToString.ToUpper = "AUTO_INCREMENT" Then
                        NextCol.IsIdentity = True
                    Else
                        NextCol.IsIdentity = False
                    End If

                    ColName(i) = NextCol
                Next
                Columns.Dispose()
                Return ColName

            Case DatabaseTypes.Excel
                Dim Columns As DataTable = ExecuteReader(CommandType.Text, "Select * from [" & tableName.Replace("]", "]]") & "$]", Nothing)
                Dim ColName(Columns.Columns.Count - 1) As ColumnProperties

                For i As Integer = 0 To Columns.Columns.Count - 1
                    Dim NextCol As New ColumnProperties
                    ' No key information is read for Excel sheets, so this arm marks no column as
                    ' a key.
                    NextCol.isPrimaryKey = False
                    NextCol.ColumnName = Columns.Columns(i).ColumnName
                    NextCol.DatabaseName = ParseDatabaseName(_ConnectionString)
                    NextCol.TableName = tableName
                    NextCol.DataType = 0
                    NextCol.DataTypeLength = Columns.Columns(i).MaxLength
                    NextCol.DataTypePrecision = Columns.Columns(i).MaxLength
                    NextCol.DataTypeName = Columns.Columns(i).DataType.ToString.Replace("System.", "").Trim
                    NextCol.isNull = Columns.Columns(i).AllowDBNull
                    NextCol.Position = i
                    NextCol.Remarks = ""
                    NextCol.Scale = 0
                    NextCol.IsIdentity = Columns.Columns(i).AutoIncrement

                    ColName(i) = NextCol
                Next
                Columns.Dispose()
                Return ColName
            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select
        Return Nothing ' to satisfy compiler
    End Function


    ''' <summary>
    ''' Returns primary-key column names. SQL Server reads COLUMN_NAME from sp_pkeys. Access and
    ''' MySQL filter GetColumnsProperties on isPrimaryKey. Excel returns every column, so
    ''' UpdateQuery and DeleteQuery match an Excel row on all its columns.
    ''' </summary>
    Public Function GetPrimaryKey(ByVal TableName As String) As String()
        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Dim SqlParams(0) As SqlClient.SqlParameter
                SqlParams(0) = New SqlClient.SqlParameter("@table_name", SqlDbType.VarChar)
                ' 'dbo.' is removed, as in GetColumns, so the procedure receives the bare table
                ' name.
                SqlParams(0).Value = TableName.Replace("dbo.", "")

                Dim PrimaryKeyTable As DataTable = ExecuteReader(CommandType.StoredProcedure, "sp_pkeys", SqlParams)
                Dim PrimaryKey(PrimaryKeyTable.Rows.Count - 1) As String

                For i As Integer = 0 To PrimaryKeyTable.Rows.Count - 1
                    PrimaryKey(i) = PrimaryKeyTable.Rows(i).Item("COLUMN_NAME").ToString
                Next
                PrimaryKeyTable.Dispose()
                PrimaryKeyTable = Nothing
                SqlParams = Nothing
                Return PrimaryKey
            Case DatabaseTypes.Access
                Dim ColProp() As ColumnProperties = GetColumnsProperties(TableName)
                If Not ColProp Is Nothing Then

                    Dim res = From p In ColProp
                        Where p.isPrimaryKey = True
                        Select p.ColumnName

                    Return res.ToArray
                Else
                    Dim res As New List(Of String)
                    Return res.ToArray
                End If
            Case DatabaseTypes.Firebird

            Case DatabaseTypes.FoxPro

            Case DatabaseTypes.MySQL
                Dim ColProp() As ColumnProperties = GetColumnsProperties(TableName)
                If Not ColProp Is Nothing Then

                    Dim res = From p In ColProp
                        Where p.isPrimaryKey = True
                        Select p.ColumnName

                    Return res.ToArray
                Else
                    Dim res As New List(Of String)
                    Return res.ToArray
                End If
            Case DatabaseTypes.Excel
                ' Every column counts as a key here, so the WHERE clauses built from this list
                ' compare all columns.
                Return GetColumns(TableName)

            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Uses the configured table.
    ''' </summary>
    Public Function GetPrimaryKey() As String()
        Return GetPrimaryKey(_tableName)
    End Function

    ''' <summary>
    ''' SQL Server runs sp_fkeys and returns its COLUMN_NAME values; the other listed engines return
    ''' Nothing.
    ''' </summary>
    Public Function GetForeignKey(ByVal TableName As String) As String()


        Select Case _dbType
            Case DatabaseTypes.SQLServer
                Dim SqlParams(0) As SqlClient.SqlParameter
                SqlParams(0) = New SqlClient.SqlParameter("@table_name", SqlDbType.VarChar)
                SqlParams(0).Value = TableName

                Dim ForeignKeyTable As DataTable = ExecuteReader(CommandType.StoredProcedure, "sp_fkeys", SqlParams)
                Dim ForeignKey(ForeignKeyTable.Rows.Count - 1) As String

                For i As Integer = 0 To ForeignKeyTable.Rows.Count - 1
                    ForeignKey(i) = ForeignKeyTable.Rows(i).Item("COLUMN_NAME").ToString
                Next
                ForeignKeyTable.Dispose()
                ForeignKeyTable = Nothing
                SqlParams = Nothing
                Return ForeignKey
            Case DatabaseTypes.Access
                Return Nothing
            Case DatabaseTypes.Firebird
                Return Nothing

            Case DatabaseTypes.FoxPro
                Return Nothing
            Case DatabaseTypes.MySQL
                Return Nothing
            Case DatabaseTypes.Excel
                Return Nothing
            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select
        Return Nothing
    End Function

    Public Function GetForeignKey() As String()
        Return GetForeignKey(_tableName)
    End Function

#End Region

#Region "Table Information"

    ''' <summary>
    ''' Case-insensitive membership test used for exclusion lists; a Nothing array counts as 'not
    ''' found'. Example: {'Qty'} with 'QTY' gives True.
    ''' </summary>
    Private Function InArray(ByVal Data() As String, ByVal SearchString As String) As Boolean
        If Data Is Nothing Then
            Return False
        Else
            Dim ret = From p In Data
                        Where p.ToUpper = SearchString.ToUpper
                        Select p
            If ret.Count > 0 Then
                Return True
            End If
            Return False
        End If
    End Function

    ''' <summary>
    ''' Leaves a plain identifier unchanged and wraps any other in square brackets with ']' doubled.
    ''' Letters, digits, '_', '.', '$' and '#' count as plain, so 'dbo.Orders' and 'Order_Id' pass
    ''' through, while 'Unit Price' becomes '[Unit Price]' and 'a]b' becomes '[a]]b]'.
    ''' </summary>
    Private Function FixName(ByVal name As String) As String
        ' A name already wrapped in brackets passes through only if its sole ']' is the last
        ' character. Example: '[a]b]' fails that test and is wrapped again as '[[a]]b]]]'.
        If name.StartsWith("[") AndAlso name.EndsWith("]") AndAlso name.IndexOf("]") = name.Length - 1 Then
            Return name
        End If
        For Each c As Char In name.Trim
            If Not (Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "."c OrElse c = "$"c OrElse c = "#"c) Then
                Return "[" & name.Replace("]", "]]") & "]"
            End If
        Next
        Return name
    End Function

    ''' <summary>
    ''' Backtick quoting with embedded backticks doubled, e.g. 'my`t' becomes '`my``t`'.
    ''' </summary>
    Private Function QuoteMySqlName(ByVal name As String) As String
        Return "`" & name.Replace("`", "``") & "`"
    End Function
#End Region

#Region "Select Query"

    ''' <summary>
    ''' Reads every table of a database into a DataSet named after it and writes the set, schema
    ''' included, to an XML file. With ShowDialog, a save dialog picks the file and cancelling
    ''' returns Nothing before any table is read. Returns the filled DataSet, or Nothing when the
    ''' table list is empty.
    ''' </summary>
    Public Function ConvertDatabaseToXML(ByVal DatabaseName As String, Optional ByVal ShowDialog As Boolean = False, Optional ByVal SavePath As String = "C:\") As System.Data.DataSet

        If ShowDialog Then
            Using sdf As New SaveFileDialog
                sdf.AddExtension = False
                sdf.AutoUpgradeEnabled = True
                sdf.Filter = "XML Files (*.xml)|*.xml"


                If sdf.ShowDialog = Windows.Forms.DialogResult.OK Then
                    SavePath = sdf.FileName
                Else
                    ' An empty path is what the check below reads as 'cancelled'.
                    SavePath = ""
                End If
            End Using
        End If

        If SavePath <> "" Then
            Dim Tables() As String = GetAllTables(DatabaseName)

            If Tables.Length > 0 Then
                Dim d As New DataSet
                d.DataSetName = DatabaseName
                For i As Integer = 0 To Tables.Length - 1
                    ' SelectData(tableName) runs an explicit column list from SelectQuery and
                    ' names the resulting DataTable after the table.
                    Dim s As DataTable = SelectData(Tables(i))
                    ' DataSet table names must be unique; each table name comes from the table
                    ' list, and ADO.NET rejects a duplicate name with an exception.
                    d.Tables.Add(s)
                Next

                ' The default 'C:\' is matched exactly and treated as a folder, giving
                ' 'C:\<DatabaseName>.xml'. Any other value, including another folder path, is used
                ' as the full file name.
                If SavePath <> "C:\" Then
                    ' WriteSchema stores the schema inline, so the file can be read back with
                    ' column types intact.
                    d.WriteXml(SavePath, XmlWriteMode.WriteSchema)
                Else
                    d.WriteXml(SavePath & DatabaseName & ".xml", XmlWriteMode.WriteSchema)
                End If
                Tables = Nothing
                Return d
            Else
                Tables = Nothing
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Builds the SELECT for the configured table and names the result after it, replacing the name
    ''' ExecuteReader parsed.
    ''' </summary>
    Public Function SelectData() As DataTable
        Dim sql As String = SelectQuery()

        Dim SelectTable As DataTable = ExecuteReader(CommandType.Text, sql, Nothing)
        SelectTable.TableName = _tableName
        Return SelectTable

    End Function

    ''' <summary>
    ''' Same as above with the listed columns left out of the SELECT list.
    ''' </summary>
    Public Function SelectData(ByVal UnSelectedColumn() As String) As DataTable
        Dim sql As String = SelectQuery(UnSelectedColumn)

        Dim SelectTable As DataTable = ExecuteReader(CommandType.Text, sql, Nothing)
        SelectTable.TableName = _tableName
        Return SelectTable

    End Function

    ''' <summary>
    ''' Uses the given table instead of the configured one; ConvertDatabaseToXML calls this for each
    ''' table.
    ''' </summary>
    Public Function SelectData(ByVal tableName As String) As DataTable
        Dim sql As String = SelectQuery(tableName)

        Dim SelectTable As DataTable = ExecuteReader(CommandType.Text, sql, Nothing)
        SelectTable.TableName = tableName
        Return SelectTable

    End Function

    Public Function SelectData(ByVal tableName As String, ByVal UnSelectedColumn() As String) As DataTable
        Dim sql As String = SelectQuery(tableName, UnSelectedColumn)

        Dim SelectTable As DataTable = ExecuteReader(CommandType.Text, sql, Nothing)
        SelectTable.TableName = tableName
        Return SelectTable

    End Function

    Public Function SelectData(ByVal tableName As String, ByVal UnselectedColumn() As String, ByVal WhereColumn() As String) As DataTable

        Dim sql As String = SelectQuery(tableName, UnselectedColumn, WhereColumn)

        Dim SelectTable As DataTable = ExecuteReader(CommandType.Text, sql, Nothing)
        SelectTable.TableName = tableName
        Return SelectTable

    End Function

    Public Function SelectData(ByVal UnselectedColumn() As String, ByVal WhereColumn() As String) As DataTable

        Dim sql As String = SelectQuery(Me.TableName, UnselectedColumn, WhereColumn)

        Dim SelectTable As DataTable = ExecuteReader(CommandType.Text, sql, Nothing)
        SelectTable.TableName = Me.TableName
        Return SelectTable

    End Function

    Public Function CustomSelectData(ByVal Query As String, ByVal ParamValues() As Object) As DataTable
        Dim StrCol() As String = ParseParamater(Query)

        Dim SqlParams(StrCol.Length - 1) As Common.DbParameter
        For i As Integer = 0 To SqlParams.Length - 1
            ' ConvertParam builds the provider's parameter type; for SQL Server the '@' already in
            ' the name is kept as is.
            SqlParams(i) = ConvertParam(StrCol(i), ParamValues(i))
        Next

        Dim SelectTable As DataTable = ExecuteReader(CommandType.Text, Query, SqlParams)
        ' The result is named after the configured table, not after the table in the query.
        SelectTable.TableName = TableName

        SqlParams = Nothing
        StrCol = Nothing

        Return SelectTable
    End Function

    ''' <summary>
    ''' A blank or whitespace table name yields an empty string instead of SQL.
    ''' </summary>
    Public Function SelectQuery() As String
        If _tableName.Trim = "" Then
            Return ""
        Else
            Return SelectQuery(_tableName)
        End If


    End Function

    Public Function SelectQuery(ByVal tableName As String) As String
        If tableName.Trim = "" Then
            Return ""
        Else
            Return SelectQuery(tableName, Nothing)
        End If
    End Function

    ''' <summary>
    ''' Nothing means no exclusions and takes the same path as SelectQuery().
    ''' </summary>
    Public Function SelectQuery(ByVal UnselectedColumn() As String) As String

        If _tableName.Trim = "" Then
            Return ""
        Else
            If UnselectedColumn Is Nothing Then
                Return SelectQuery(_tableName)
            Else
                Return SelectQuery(_tableName, UnselectedColumn)
            End If

        End If

    End Function

    Public Function SelectQuery(ByVal UnselectedColumn() As String, ByVal WhereColumn() As String) As String
        If _tableName.Trim = "" Then
            Return ""
        Else
            ' Named arguments select the three-argument overload with the configured table.
            Return SelectQuery(_tableName, UnselectedColumns:=UnselectedColumn, WhereColumn:=WhereColumn)
        End If
    End Function

    Public Function SelectQuery(ByVal tableName As String, ByVal UnselectedColumns() As String) As String
        If tableName.Trim = "" Then
            Return ""
        Else
            Return SelectQuery(tableName, UnselectedColumns, Nothing)
        End If
    End Function

    Public Function SelectQuery(ByVal tableName As String, ByVal UnselectedColumns() As String, ByVal WhereColumn() As String) As String
        If tableName.Trim = "" Then
            Return ""
        Else

            Dim UnSelected() As String = Nothing
            If UnselectedColumns Is Nothing Then
                ' Nothing becomes a one-element array so that InArray always searches an array.
                ReDim UnSelected(0)
                UnSelected(0) = ""
            Else
                UnSelected = UnselectedColumns
            End If

            ' This list sets the order of the SELECT columns, so it follows the table's own column
            ' order.
            Dim cols() As String = GetColumns(tableName)

            Dim sbSQL As New Text.StringBuilder
            sbSQL.Append("SELECT ")
            For i As Integer = 0 To cols.Length - 1

                ' The last column is handled on its own so that FROM follows it without a trailing
                ' comma; Exit For then ends the loop.
                If i = cols.Length - 1 Then
                    If InArray(UnSelected, cols(i)) = False Then
                        Select Case _dbType
                            Case DatabaseTypes.SQLServer
                                sbSQL.Append(FixName(cols(i)) & " FROM " & FixName(tableName))
                            Case DatabaseTypes.Access
                                sbSQL.Append(FixName(cols(i)) & " FROM " & FixName(tableName))
                            Case DatabaseTypes.Firebird
                                sbSQL.Append(FixName(cols(i)) & " FROM " & FixName(tableName))
                            Case DatabaseTypes.FoxPro
                                sbSQL.Append(FixName(cols(i)) & " FROM " & FixName(tableName))
                            Case DatabaseTypes.MySQL
                                sbSQL.Append(FixName(cols(i)) & " FROM " & FixName(tableName))
                            Case DatabaseTypes.Excel
                                ' Excel addresses the sheet as '[name$]' instead of using FixName.
                                sbSQL.Append(FixName(cols(i)) & " FROM [" & tableName.Replace("]", "]]") & "$]")
                            Case DatabaseTypes.PostgreSQL

                            Case DatabaseTypes.Oracle

                        End Select

                    Else
                        ' When the last column is excluded, the text ends with ', '; removing the
                        ' one character at Length - 2 drops the comma and keeps the space.
                        ' Example: 'SELECT Id, ' becomes 'SELECT Id ' before ' FROM Orders' is
                        ' added.
                        If Microsoft.VisualBasic.Right(sbSQL.ToString, 2).Trim = "," Then
                            sbSQL = sbSQL.Remove(sbSQL.Length - 2, 1)
                        End If
                        Select Case _dbType
                            Case DatabaseTypes.SQLServer
                                sbSQL.Append(" FROM " & FixName(tableName))
                            Case DatabaseTypes.Access
                                sbSQL.Append(" FROM " & FixName(tableName))
                            Case DatabaseTypes.Firebird
                                sbSQL.Append(" FROM " & FixName(tableName))
                            Case DatabaseTypes.FoxPro
                                sbSQL.Append(" FROM " & FixName(tableName))
                            Case DatabaseTypes.MySQL
                                sbSQL.Append(" FROM " & FixName(tableName))
                            Case DatabaseTypes.Excel
                                sbSQL.Append(" FROM [" & tableName.Replace("]", "]]") & "$]")
                            Case DatabaseTypes.PostgreSQL


                            Case DatabaseTypes.Oracle

                        End Select

                    End If
                    Exit For
                End If

                If InArray(UnSelected, cols(i)) = False Then
                    sbSQL.Append(FixName(cols(i)))
                Else
                    ' Excluded columns add neither a name nor a separator.
                    Continue For
                End If
                sbSQL.Append(", ")

            Next
            If Not WhereColumn Is Nothing Then
                If WhereColumn.Length > 0 Then
                    sbSQL.Append(" Where ")
                    For i As Integer = 0 To WhereColumn.Length - 1
                        ' The placeholder comes from FixParam, so OleDb engines get '?' markers
                        ' whose values must be supplied in WhereColumn order.
                        sbSQL.Append(FixName(WhereColumn(i)) & " = " & FixParam(WhereColumn(i)))
                        sbSQL.Append(" AND ")
                    Next

                End If
            End If

            If WhereColumn Is Nothing Then
                ' do nothing
            Else
                ' Strips the five characters of the trailing ' AND ' left by the loop above.
                sbSQL.Remove(sbSQL.Length - 5, 5)
            End If

            cols = Nothing
            WhereColumn = Nothing
            UnSelected = Nothing

            Return sbSQL.ToString
        End If
    End Function

    Public Function InnerJoinTable(ByVal tables() As String) As String
        Return Nothing
    End Function

#End Region

#Region "Insert Query"

    ''' <summary>
    ''' Uses the configured table with no exclusions.
    ''' </summary>
    Public Function InsertQuery() As String
        Return InsertQuery(_tableName)
    End Function

    ''' <summary>
    ''' Returns an empty string when the configured table has no insertable column left after
    ''' identity columns and exclusions are removed.
    ''' </summary>
    Public Function InsertQuery(ByVal UnInsertedColumn() As String) As String
        Dim ColName() As String = GetColumnsExcluedIdentityColumns(_tableName, UnInsertedColumn)
        If ColName.Length = 0 Then
            Return ""
        End If

        Return InsertQuery(_tableName, UnInsertedColumn)
    End Function

    ''' <summary>
    ''' Returns an empty string when every column is an identity column or no columns are found.
    ''' </summary>
    Public Function InsertQuery(ByVal tableName As String) As String
        Dim ColName() As String = GetColumnsExcluedIdentityColumns(tableName)
        If ColName.Length = 0 Then
            Return ""
        End If

        Return InsertQuery(tableName, Nothing)
    End Function

    Public Function InsertQuery(ByVal tableName As String, ByVal UnInsertedColumn() As String) As String
        Dim ColName() As String = GetColumnsExcluedIdentityColumns(tableName, UnInsertedColumn)

        If ColName.Length = 0 Then
            Return ""
        End If

        Dim sbQuery As New Text.StringBuilder
        Select Case _dbType
            Case DatabaseTypes.SQLServer
                sbQuery.Append("INSERT INTO " & FixName(tableName.ToUpper) & " (")
            Case DatabaseTypes.Access
                sbQuery.Append("INSERT INTO " & FixName(tableName.ToUpper) & " (")
            Case DatabaseTypes.Firebird
                sbQuery.Append("INSERT INTO " & FixName(tableName.ToUpper) & " (")
            Case DatabaseTypes.FoxPro
                sbQuery.Append("INSERT INTO " & FixName(tableName.ToUpper) & " (")
            Case DatabaseTypes.MySQL
                sbQuery.Append("INSERT INTO " & FixName(tableName.ToUpper) & " (")
            Case DatabaseTypes.Excel
                ' Excel sheets are written as '[NAME$]', with ']' doubled.
                sbQuery.Append("INSERT INTO [" & tableName.ToUpper.Replace("]", "]]") & "$] (")
            Case DatabaseTypes.XML
                Throw New Exception("Not supported for XML database file")
            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select


        For i As Integer = 0 To ColName.Length - 1
            sbQuery.Append(FixName(ColName(i)) & ", ")
        Next
        ' Drops the final ', ' left after the last column name.
        sbQuery = sbQuery.Remove(sbQuery.Length - 2, 2)
        sbQuery.Append(") ")
        sbQuery.Append(" VALUES (")
        For i As Integer = 0 To ColName.Length - 1
            ' Placeholders are listed in the same column order as the names, which keeps
            ' positional '?' binding and the value arrays in step.
            sbQuery.Append(FixParam(ColName(i)) & ", ")
        Next
        sbQuery = sbQuery.Remove(sbQuery.Length - 2, 2)
        sbQuery.Append(") ")

        ColName = Nothing

        ' Trim removes the trailing space after the closing parenthesis.
        Return sbQuery.ToString.Trim
    End Function
#End Region

#Region "Update Query"

    ''' <summary>
    ''' Returns an empty string when the configured table has no columns; otherwise delegates with
    ''' no exclusions.
    ''' </summary>
    Public Function UpdateQuery() As String
        Dim ColName() As String = GetColumns()
        Dim PrimaryKey() As String = GetPrimaryKey()

        If ColName.Length = 0 Then
            Return ""
        End If

        Return UpdateQuery(_tableName)
    End Function

    Public Function UpdateQuery(ByVal UnUpdatedColumn() As String) As String
        Dim ColName() As String = GetColumns()
        Dim PrimaryKey() As String = GetPrimaryKey()

        If ColName.Length = 0 Then
            Return ""
        End If

        ' The check compares counts only: an exclusion list as long as the column list yields an
        ' empty string, whatever names it holds.
        If UnUpdatedColumn.Length = ColName.Length Then
            ColName = Nothing
            Return ""
        End If

        Return UpdateQuery(_tableName, UnUpdatedColumn)
    End Function

    ''' <summary>
    ''' Returns an empty string for a table with no columns.
    ''' </summary>
    Public Function UpdateQuery(ByVal tableName As String) As String
        Dim ColName() As String = GetColumns(tableName)


        If ColName.Length = 0 Then
            Return ""
        End If

        Return UpdateQuery(tableName, Nothing)
    End Function

    Public Function UpdateQuery(ByVal tableName As String, ByVal UnUpdatedColumn() As String) As String
        Dim ColName() As ColumnProperties = GetColumnsProperties(tableName)
        Dim PrimaryKey() As String = GetPrimaryKey(tableName)

        If ColName.Length = 0 Then
            Return ""
        End If

        If UnUpdatedColumn Is Nothing Then

        Else
            ' An exclusion list with as many entries as there are columns yields an empty string,
            ' since nothing would be left to set.
            If UnUpdatedColumn.Length = ColName.Length Then
                ColName = Nothing
                Return ""
            End If
        End If

        Dim SbQuery As New Text.StringBuilder

        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                ' SQL Server quotes the upper-cased name with FixName; the other arms bracket it
                ' directly, Excel and Firebird with a '$' suffix.
                SbQuery.Append("UPDATE " & FixName(tableName.ToUpper) & " SET ")
            Case DatabaseTypes.Access
                SbQuery.Append("UPDATE [" & tableName.ToUpper.Replace("]", "]]") & "] SET ")
            Case DatabaseTypes.Firebird
                SbQuery.Append("UPDATE [" & tableName.ToUpper.Replace("]", "]]") & "$] SET ")
            Case DatabaseTypes.FoxPro
                SbQuery.Append("UPDATE [" & tableName.ToUpper.Replace("]", "]]") & "] SET ")
            Case DatabaseTypes.MySQL
                SbQuery.Append("UPDATE [" & tableName.ToUpper.Replace("]", "]]") & "] SET ")
            Case DatabaseTypes.Excel
                SbQuery.Append("UPDATE [" & tableName.ToUpper.Replace("]", "]]") & "$] SET ")
            Case DatabaseTypes.XML
                Throw New Exception("Not supported for XML database file")
            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select


        If Not UnUpdatedColumn Is Nothing Then
            For i As Integer = 0 To ColName.Length - 1
                ' Identity columns are never assigned, with or without an exclusion list.
                If ColName(i).IsIdentity Then
                    Continue For
                End If
                ' Exclusions are matched case-insensitively through InArray.
                If Not InArray(UnUpdatedColumn, ColName(i).ColumnName) Then
                    SbQuery.Append(FixName(ColName(i).ColumnName) & " = " & FixParam(ColName(i).ColumnName) & ", ")
                End If
            Next
        Else
            For i As Integer = 0 To ColName.Length - 1
                If ColName(i).IsIdentity Then
                    Continue For
                End If
                SbQuery.Append(FixName(ColName(i).ColumnName) & " = " & FixParam(ColName(i).ColumnName) & ", ")
            Next
        End If
        ' Drops the final ', ' after the last assignment.
        SbQuery = SbQuery.Remove(SbQuery.Length - 2, 2)

        If PrimaryKey Is Nothing Then
            'do nothing
        Else
            If PrimaryKey.Length > 0 Then
                SbQuery.Append(" WHERE ")
                For i As Integer = 0 To PrimaryKey.Length - 1
                    ' The key's 'Old' placeholder, e.g. '@OldCode' on SQL Server or '?OldCode' on
                    ' MySQL; OleDb engines get '?'.
                    SbQuery.Append(FixName(PrimaryKey(i)) & " = " & FixParam(PrimaryKey(i).ToString, True) & " AND ")
                Next
                ' Removes the last four characters 'AND ', leaving a trailing space that the Trim
                ' on return removes.
                SbQuery = SbQuery.Remove(SbQuery.Length - 4, 4)
            End If
        End If


        ColName = Nothing
        PrimaryKey = Nothing

        Return SbQuery.ToString.Trim
    End Function

#End Region

#Region "Delete Query"

    Public Function DeleteQuery(ByVal tableName As String) As String
        Dim PrimaryKey() As String = GetPrimaryKey(tableName)
        Dim SbQuery As New Text.StringBuilder

        Select Case _dbType
            Case DatabaseTypes.SQLServer
                SbQuery.Append("DELETE FROM " & FixName(tableName.ToUpper))
            Case DatabaseTypes.Access
                SbQuery.Append("DELETE FROM " & FixName(tableName.ToUpper))
            Case DatabaseTypes.Firebird
                SbQuery.Append("DELETE FROM " & FixName(tableName.ToUpper))
            Case DatabaseTypes.FoxPro
                SbQuery.Append("DELETE FROM " & FixName(tableName.ToUpper))
            Case DatabaseTypes.MySQL
                SbQuery.Append("DELETE FROM " & FixName(tableName.ToUpper))
            Case DatabaseTypes.Excel
                ' Excel rows are deleted from '[NAME$]'; Excel has all columns as keys through
                ' GetPrimaryKey, so every column is compared.
                SbQuery.Append("DELETE FROM [" & tableName.ToUpper.Replace("]", "]]") & "$]")
            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select
        If Not PrimaryKey Is Nothing Then

            If PrimaryKey.Length > 0 Then
                SbQuery.Append(" WHERE ")
                For i As Integer = 0 To PrimaryKey.Length - 1
                    SbQuery.Append(FixName(PrimaryKey(i)) & " = " & FixParam(PrimaryKey(i).ToString) & " AND ")
                Next
                ' Removes the trailing 'AND '; the leftover space is trimmed on return.
                SbQuery = SbQuery.Remove(SbQuery.Length - 4, 4)
            Else
                ' With an empty key list every column becomes a condition, e.g. 'WHERE Name =
                ' @Name AND Qty = @Qty'.
                Dim ColName() As String = GetColumns(tableName)
                SbQuery.Append(" WHERE ")

                For j As Integer = 0 To ColName.Length - 1
                    SbQuery.Append(FixName(ColName(j)) & " = " & FixParam(ColName(j).ToString) & " AND ")

                Next
                SbQuery = SbQuery.Remove(SbQuery.Length - 4, 4)
                ColName = Nothing
            End If
        Else
            Dim ColName() As String = GetColumns(tableName)
            SbQuery.Append(" WHERE ")

            For j As Integer = 0 To ColName.Length - 1
                SbQuery.Append(FixName(ColName(j)) & " = " & FixParam(ColName(j).ToString) & " AND ")

            Next
            SbQuery = SbQuery.Remove(SbQuery.Length - 4, 4)
            ColName = Nothing
        End If

        PrimaryKey = Nothing


        Return SbQuery.ToString.Trim
    End Function

    Public Function DeleteQuery() As String
        ' Uses the configured table.
        Return DeleteQuery(_tableName)
    End Function

#End Region

#Region "Insert Datatype"

    ''' <summary>
    ''' Returns False without touching the database when the array is Nothing or empty; otherwise
    ''' inserts into the configured table.
    ''' </summary>
    Public Function Insert(ByVal dataSource() As Object) As Boolean
        If dataSource Is Nothing Then
            Return False
        Else
            If dataSource.Length = 0 Then
                Return False
            End If
        End If

        Return Insert(_tableName, dataSource)
    End Function

    ''' <summary>
    ''' Inserts the stored DataSources values into the configured table; Nothing or empty values
    ''' return False before any schema query.
    ''' </summary>
    Public Function Insert() As Boolean
        If _DataSource Is Nothing Then
            Return False
        Else
            If _DataSource.Length = 0 Then
                Return False
            End If
        End If

        Return Insert(_tableName)
    End Function

    ''' <summary>
    ''' Inserts the stored DataSources values into the configured table with some columns left out.
    ''' Item i pairs with the i-th name from TableParameter, and the counts must match exactly or
    ''' False is returned before any SQL runs. Null and DBNull values are written into the statement
    ''' as the literal NULL; only the other values become parameters.
    ''' </summary>
    Public Function Insert(ByVal UnInsertedColumn() As String) As Boolean
        If _DataSource Is Nothing Then
            Return False
        Else
            If _DataSource.Length = 0 Then
                Return False
            End If
        End If

        Dim TableParam() As String = TableParameter(_tableName, UnInsertedColumn)
        If TableParam.Length = 0 Then
            TableParam = Nothing
            Return False
        End If
        ' Example: three insertable columns and a two-item array return False here.
        If TableParam.Length <> _DataSource.Length Then
            TableParam = Nothing
            Return False
        End If

        ' InsertQuery with exclusions works on the configured table, the same table the parameter
        ' list was built for.
        Dim InsertStr As String = InsertQuery(UnInsertedColumn)

        Dim SqlParams As New List(Of Common.DbParameter)

        For i As Integer = 0 To TableParam.Length - 1
            If _DataSource(i) Is Nothing Then
                ' A null value is written as NULL in the SQL text and gets no parameter, so the
                ' parameter list can be shorter than the column list.
                InsertStr = InsertStr.Replace(TableParam(i), "NULL")
            Else
                If IsDBNull(_DataSource(i)) Then
                    InsertStr = InsertStr.Replace(TableParam(i), "NULL")
                Else
                    SqlParams.Add(ConvertParam(TableParam(i), _DataSource(i)))
                End If

            End If
        Next

        ' True only when the provider reports at least one affected row; provider exceptions are
        ' not caught and reach the caller.
        If ExecuteNonQuery(CommandType.Text, InsertStr, SqlParams.ToArray) > 0 Then
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing

            Return True
        Else
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

    Public Function Insert(ByVal tableName As String, ByVal dataSource() As Object) As Boolean
        If dataSource Is Nothing Then
            Return False
        Else
            If dataSource.Length = 0 Then
                Return False
            End If
        End If

        Dim TableParam() As String = TableParameter(tableName)
        If TableParam.Length = 0 Then
            TableParam = Nothing
            Return False
        End If
        ' The value array must hold exactly one entry per non-identity column; identity columns
        ' get no value.
        If TableParam.Length <> dataSource.Length Then
            TableParam = Nothing
            Return False
        End If

        Dim InsertStr As String = InsertQuery(tableName)

        Dim SqlParams As New List(Of Common.DbParameter)

        For i As Integer = 0 To TableParam.Length - 1
            If dataSource(i) Is Nothing Then
                InsertStr = InsertStr.Replace(TableParam(i), "NULL")
            Else
                If IsDBNull(dataSource(i)) Then
                    InsertStr = InsertStr.Replace(TableParam(i), "NULL")
                Else
                    ' ConvertParam wraps the value in the provider's parameter type under the
                    ' placeholder name.
                    SqlParams.Add(ConvertParam(TableParam(i), dataSource(i)))
                End If

            End If
        Next

        If ExecuteNonQuery(CommandType.Text, InsertStr, SqlParams.ToArray) > 0 Then
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing

            Return True
        Else
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same flow as the two-argument overload, with the listed columns left out of both the
    ''' placeholder list and the INSERT text.
    ''' </summary>
    Public Function Insert(ByVal tableName As String, ByVal dataSource() As Object, ByVal UnInsertedColumn() As String) As Boolean
        If dataSource Is Nothing Then
            Return False
        Else
            If dataSource.Length = 0 Then
                Return False
            End If
        End If

        Dim TableParam() As String = TableParameter(tableName, UnInsertedColumn)
        If TableParam.Length = 0 Then
            TableParam = Nothing
            Return False
        End If
        If TableParam.Length <> dataSource.Length Then
            TableParam = Nothing
            Return False
        End If

        Dim InsertStr As String = InsertQuery(tableName, UnInsertedColumn)

        Dim SqlParams As New List(Of Common.DbParameter)

        For i As Integer = 0 To TableParam.Length - 1
            If dataSource(i) Is Nothing Then
                InsertStr = InsertStr.Replace(TableParam(i), "NULL")
            Else
                If IsDBNull(dataSource(i)) Then
                    InsertStr = InsertStr.Replace(TableParam(i), "NULL")
                Else
                    SqlParams.Add(ConvertParam(TableParam(i), dataSource(i)))
                End If

            End If
        Next

        If ExecuteNonQuery(CommandType.Text, InsertStr, SqlParams.ToArray) > 0 Then
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing

            Return True
        Else
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same as the two-argument overload, but the values come from DataSources.
    ''' </summary>
    Public Function Insert(ByVal tableName As String) As Boolean
        If _DataSource Is Nothing Then
            Return False
        Else
            If _DataSource.Length = 0 Then
                Return False
            End If
        End If

        Dim TableParam() As String = TableParameter(tableName)
        If TableParam.Length = 0 Then
            TableParam = Nothing
            Return False
        End If
        If TableParam.Length <> _DataSource.Length Then
            TableParam = Nothing
            Return False
        End If

        Dim InsertStr As String = InsertQuery(tableName)

        Dim SqlParams As New List(Of Common.DbParameter)

        For i As Integer = 0 To TableParam.Length - 1
            If _DataSource(i) Is Nothing Then
                InsertStr = InsertStr.Replace(TableParam(i), "NULL")
            Else
                If IsDBNull(_DataSource(i)) Then
                    InsertStr = InsertStr.Replace(TableParam(i), "NULL")
                Else
                    SqlParams.Add(ConvertParam(TableParam(i), _DataSource(i)))
                End If

            End If
        Next

        If ExecuteNonQuery(CommandType.Text, InsertStr, SqlParams.ToArray) > 0 Then
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing

            Return True
        Else
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same as the three-argument overload, but the values come from DataSources.
    ''' </summary>
    Public Function Insert(ByVal tableName As String, ByVal UnInsertedColumn() As String) As Boolean
        If _DataSource Is Nothing Then
            Return False
        Else
            If _DataSource.Length = 0 Then
                Return False
            End If
        End If

        Dim TableParam() As String = TableParameter(tableName, UnInsertedColumn)
        If TableParam.Length = 0 Then
            TableParam = Nothing
            Return False
        End If
        If TableParam.Length <> _DataSource.Length Then
            TableParam = Nothing
            Return False
        End If

        Dim InsertStr As String = InsertQuery(tableName, UnInsertedColumn)

        Dim SqlParams As New List(Of Common.DbParameter)

        For i As Integer = 0 To TableParam.Length - 1
            If _DataSource(i) Is Nothing Then
                InsertStr = InsertStr.Replace(TableParam(i), "NULL")
            Else
                If IsDBNull(_DataSource(i)) Then
                    InsertStr = InsertStr.Replace(TableParam(i), "NULL")
                Else
                    SqlParams.Add(ConvertParam(TableParam(i), _DataSource(i)))
                End If

            End If
        Next

        If ExecuteNonQuery(CommandType.Text, InsertStr, SqlParams.ToArray) > 0 Then
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing

            Return True
        Else
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

    Public Function CustomInsert(ByVal Query As String, ByVal ParamDataSource() As Object) As Boolean
        Dim ColParam() As String = ParseParamater(Query)
        Dim SqlParams As New List(Of SqlClient.SqlParameter)

        For i As Integer = 0 To ColParam.Length - 1
            If ParamDataSource(i) Is Nothing Then
                ' A null value is written as NULL in the SQL text, so no parameter is created for
                ' that name.
                Query = Query.Replace(ColParam(i), "NULL")
            Else
                If IsDBNull(ParamDataSource(i)) Then
                    Query = Query.Replace(ColParam(i), "NULL")
                Else
                    Dim Param As New SqlClient.SqlParameter
                    Param = New SqlClient.SqlParameter
                    Param.ParameterName = ColParam(i)
                    Param.Value = ParamDataSource(i)

                    SqlParams.Add(Param)
                End If
            End If

        Next

        ' The SqlParameter array is passed where DbParameter() is expected through VB array
        ' covariance.
        If ExecuteNonQuery(CommandType.Text, Query, SqlParams.ToArray) > 0 Then
            ColParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return True
        Else
            ColParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

#End Region

#Region "Update datatype"

    ''' <summary>
    ''' Updates the configured table from the stored DataSources values, or returns False when there
    ''' are none.
    ''' </summary>
    Public Function Update() As Boolean
        If _DataSource Is Nothing Then
            Return False
        Else
            If _DataSource.Length = 0 Then
                Return False
            End If
        End If

        Return Update(_tableName)
    End Function

    ''' <summary>
    ''' Same with the listed columns left unchanged.
    ''' </summary>
    Public Function Update(ByVal UnUpdatedColumn() As String) As Boolean

        If _DataSource Is Nothing Then
            Return False
        Else
            If _DataSource.Length = 0 Then
                Return False
            End If
        End If

        Return Update(_tableName, UnUpdatedColumn)
    End Function

    ''' <summary>
    ''' Updates the configured table from an explicit value array.
    ''' </summary>
    Public Function Update(ByVal dataSource() As Object) As Boolean
        If dataSource Is Nothing Then
            Return False
        Else
            If dataSource.Length = 0 Then
                Return False
            End If
        End If

        Return Update(_tableName, dataSource)
    End Function

    Public Function Update(ByVal dataSource() As Object, ByVal UnUpdatedColumn() As String) As Boolean
        If dataSource Is Nothing Then
            Return False
        Else
            If dataSource.Length = 0 Then
                Return False
            End If
        End If

        Dim TableParam() As String = GetUpdateParameter(_tableName, UnUpdatedColumn)
        If TableParam.Length = 0 Then
            TableParam = Nothing
            Return False
        End If
        ' Counts must match exactly, including one value per key for the WHERE clause.
        If TableParam.Length <> dataSource.Length Then
            TableParam = Nothing
            Return False
        End If

        ' UpdateQuery with exclusions works on the configured table, the same table the names
        ' above were taken from.
        Dim UpdateStr As String = UpdateQuery(UnUpdatedColumn)

        Dim SqlParams As New List(Of Common.DbParameter)

        For i As Integer = 0 To TableParam.Length - 1
            If dataSource(i) Is Nothing Then
                UpdateStr = UpdateStr.Replace(TableParam(i), "NULL")
            Else
                If IsDBNull(dataSource(i)) Then
                    UpdateStr = UpdateStr.Replace(TableParam(i), "NULL")
                Else
                    SqlParams.Add(ConvertParam(TableParam(i), dataSource(i)))
                End If

            End If
        Next

        If ExecuteNonQuery(CommandType.Text, UpdateStr, SqlParams.ToArray) > 0 Then
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing

            Return True
        Else
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

    Private Function GetUpdateParameter(ByVal TableName As String) As String()
        Dim ColName() As String = GetColumns(TableName)
        Dim PrimaryKey() As String = GetPrimaryKey(TableName)
        If ColName.Length = 0 Then
            Return Nothing
        End If

        Dim SbQuery As New Text.StringBuilder

        Select Case _dbType
            Case DatabaseTypes.SQLServer
                SbQuery.Append("UPDATE " & FixName(TableName.ToUpper) & " SET ")
            Case DatabaseTypes.Access

            Case DatabaseTypes.Firebird

            Case DatabaseTypes.FoxPro

            Case DatabaseTypes.MySQL

            Case DatabaseTypes.Excel
                SbQuery.Append("UPDATE [" & FixName(TableName.ToUpper) & "$] SET ")
            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select

        Dim ParamNames As New List(Of String)

        For i As Integer = 0 To ColName.Length - 1
            SbQuery.Append(FixName(ColName(i)) & " = " & FixParam(ColName(i).ToString) & ", ")
            ' The names come from the same FixParam calls as the text, so they match the
            ' placeholders in UpdateQuery's output on named-parameter engines.
            ParamNames.Add(FixParam(ColName(i).ToString))
        Next
        SbQuery = SbQuery.Remove(SbQuery.Length - 2, 2)
        If PrimaryKey.Length > 0 Then
            SbQuery.Append(" WHERE ")
            For j As Integer = 0 To PrimaryKey.Length - 1
                SbQuery.Append(FixName(PrimaryKey(j)) & " = " & FixParam(PrimaryKey(j).ToString, True) & " AND ")
                ' Key names are added after all column names, which fixes where key values go in
                ' the caller's array.
                ParamNames.Add(FixParam(PrimaryKey(j).ToString, True))
            Next
            SbQuery = SbQuery.Remove(SbQuery.Length - 4, 4)

        End If

        ColName = Nothing
        PrimaryKey = Nothing

        Return ParamNames.ToArray
    End Function

    ''' <summary>
    ''' Same as the single-argument form, but columns in UnUpdatedColumn (case-insensitive) are
    ''' skipped. Nothing is returned when the exclusion list is as long as the column list.
    ''' </summary>
    Private Function GetUpdateParameter(ByVal tableName As String, ByVal UnUpdatedColumn() As String) As String()
        Dim ColName() As String = GetColumns(tableName)
        Dim PrimaryKey() As String = GetPrimaryKey(tableName)
        If ColName.Length = 0 Then
            Return Nothing
        End If

        If UnUpdatedColumn.Length = ColName.Length Then
            ColName = Nothing
            Return Nothing
        End If

        Dim SbQuery As New Text.StringBuilder

        Select Case _dbType
            Case DatabaseTypes.SQLServer
                SbQuery.Append("UPDATE " & FixName(tableName.ToUpper) & " SET ")
            Case DatabaseTypes.Access

            Case DatabaseTypes.Firebird

            Case DatabaseTypes.FoxPro

            Case DatabaseTypes.MySQL

            Case DatabaseTypes.Excel
                SbQuery.Append("UPDATE [" & tableName.ToUpper & "$] SET ")
            Case DatabaseTypes.PostgreSQL

            Case DatabaseTypes.Oracle

        End Select
        Dim ParamNames As New List(Of String)
        For i As Integer = 0 To ColName.Length - 1

            ' Excluded columns are left out of both the text and the returned names, so the value
            ' array must omit them as well.
            If Not InArray(UnUpdatedColumn, ColName(i)) Then
                SbQuery.Append(FixName(ColName(i)) & " = " & FixParam(ColName(i).ToString) & ", ")
                ParamNames.Add(FixParam(ColName(i).ToString))
            End If

        Next
        SbQuery = SbQuery.Remove(SbQuery.Length - 2, 2)
        If PrimaryKey.Length > 0 Then
            SbQuery.Append(" WHERE ")
            For j As Integer = 0 To PrimaryKey.Length - 1
                SbQuery.Append(FixName(PrimaryKey(j)) & " = " & FixParam(PrimaryKey(j).ToString, True) & " AND ")
                ParamNames.Add(FixParam(PrimaryKey(j).ToString, True))
            Next
            SbQuery = SbQuery.Remove(SbQuery.Length - 4, 4)

        End If

        ColName = Nothing
        PrimaryKey = Nothing

        Return ParamNames.ToArray
    End Function

    ''' <summary>
    ''' Updates one row of the given table from an explicit value array ordered as
    ''' GetUpdateParameter lists its names. Values that are Nothing or DBNull are written as NULL in
    ''' the text. The statement is built before the name list, so its schema queries run even when
    ''' the counts then fail to match.
    ''' </summary>
    Public Function Update(ByVal tableName As String, ByVal dataSource() As Object) As Boolean
        If dataSource Is Nothing Then
            Return False
        Else
            If dataSource.Length = 0 Then
                Return False
            End If
        End If

        Dim UpdateStr As String = UpdateQuery(tableName)
        Dim TableParam() As String = GetUpdateParameter(tableName)

        If TableParam.Length = 0 Then
            TableParam = Nothing
            Return False
        End If
        If TableParam.Length <> dataSource.Length Then
            TableParam = Nothing
            Return False
        End If


        Dim SqlParams As New List(Of Common.DbParameter)

        For i As Integer = 0 To TableParam.Length - 1
            If dataSource(i) Is Nothing Then
                UpdateStr = UpdateStr.Replace(TableParam(i), "NULL")
            Else
                If IsDBNull(dataSource(i)) Then
                    UpdateStr = UpdateStr.Replace(TableParam(i), "NULL")
                Else
                    SqlParams.Add(ConvertParam(TableParam(i), dataSource(i)))
                End If

            End If
        Next

        If ExecuteNonQuery(CommandType.Text, UpdateStr, SqlParams.ToArray) > 0 Then
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing

            Return True
        Else
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same as above with the listed columns left unchanged; the value array must omit them as
    ''' well.
    ''' </summary>
    Public Function Update(ByVal tableName As String, ByVal dataSource() As Object, ByVal UnUpdatedColumn() As String) As Boolean
        If dataSource Is Nothing Then
            Return False
        Else
            If dataSource.Length = 0 Then
                Return False
            End If
        End If

        Dim UpdateStr As String = UpdateQuery(tableName, UnUpdatedColumn)
        Dim TableParam() As String = GetUpdateParameter(tableName, UnUpdatedColumn)
        If TableParam.Length = 0 Then
            TableParam = Nothing
            Return False
        End If
        If TableParam.Length <> dataSource.Length Then
            TableParam = Nothing
            Return False
        End If

        Dim SqlParams As New List(Of Common.DbParameter)

        For i As Integer = 0 To TableParam.Length - 1
            If dataSource(i) Is Nothing Then
                UpdateStr = UpdateStr.Replace(TableParam(i), "NULL")
            Else
                If IsDBNull(dataSource(i)) Then
                    UpdateStr = UpdateStr.Replace(TableParam(i), "NULL")
                Else
                    SqlParams.Add(ConvertParam(TableParam(i), dataSource(i)))
                End If

            End If
        Next

        If ExecuteNonQuery(CommandType.Text, UpdateStr, SqlParams.ToArray) > 0 Then
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing

            Return True
        Else
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

    ''' <summary>
    ''' Updates the given table from the stored DataSources values, ordered as GetUpdateParameter
    ''' lists its names.
    ''' </summary>
    Public Function Update(ByVal tableName As String) As Boolean
        If _DataSource Is Nothing Then
            Return False
        Else
            If _DataSource.Length = 0 Then
                Return False
            End If
        End If

        Dim TableParam() As String = GetUpdateParameter(tableName)
        If TableParam.Length = 0 Then
            TableParam = Nothing
            Return False
        End If
        If TableParam.Length <> _DataSource.Length Then
            TableParam = Nothing
            Return False
        End If

        Dim UpdateStr As String = UpdateQuery(tableName)

        Dim SqlParams As New List(Of Common.DbParameter)

        For i As Integer = 0 To TableParam.Length - 1
            If _DataSource(i) Is Nothing Then
                UpdateStr = UpdateStr.Replace(TableParam(i), "NULL")
            Else
                If IsDBNull(_DataSource(i)) Then
                    UpdateStr = UpdateStr.Replace(TableParam(i), "NULL")
                Else
                    SqlParams.Add(ConvertParam(TableParam(i), _DataSource(i)))
                End If

            End If
        Next

        If ExecuteNonQuery(CommandType.Text, UpdateStr, SqlParams.ToArray) > 0 Then
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing

            Return True
        Else
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same as above with the listed columns left unchanged.
    ''' </summary>
    Public Function Update(ByVal tableName As String, ByVal UnUpdatedColumn() As String) As Boolean
        If _DataSource Is Nothing Then
            Return False
        Else
            If _DataSource.Length = 0 Then
                Return False
            End If
        End If

        Dim TableParam() As String = GetUpdateParameter(tableName, UnUpdatedColumn)
        If TableParam.Length = 0 Then
            TableParam = Nothing
            Return False
        End If
        If TableParam.Length <> _DataSource.Length Then
            TableParam = Nothing
            Return False
        End If

        Dim UpdateStr As String = UpdateQuery(tableName, UnUpdatedColumn)

        Dim SqlParams As New List(Of Common.DbParameter)

        For i As Integer = 0 To TableParam.Length - 1
            If _DataSource(i) Is Nothing Then
                UpdateStr = UpdateStr.Replace(TableParam(i), "NULL")
            Else
                If IsDBNull(_DataSource(i)) Then
                    UpdateStr = UpdateStr.Replace(TableParam(i), "NULL")
                Else
                    SqlParams.Add(ConvertParam(TableParam(i), _DataSource(i)))
                End If

            End If
        Next

        If ExecuteNonQuery(CommandType.Text, UpdateStr, SqlParams.ToArray) > 0 Then
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing

            Return True
        Else
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

    Public Function CustomUpdate(ByVal Query As String, ByVal ParamDataSource() As Object) As Boolean
        Dim ColParam() As String = ParseParamater(Query)
        Dim SqlParams As New List(Of SqlClient.SqlParameter)

        For i As Integer = 0 To ColParam.Length - 1
            If ParamDataSource(i) Is Nothing Then
                Query = Query.Replace(ColParam(i), "NULL")
            Else
                If IsDBNull(ParamDataSource(i)) Then
                    Query = Query.Replace(ColParam(i), "NULL")
                Else
                    Dim Param As New SqlClient.SqlParameter
                    Param = New SqlClient.SqlParameter
                    Param.ParameterName = ColParam(i)
                    Param.Value = ParamDataSource(i)

                    SqlParams.Add(Param)
                End If
            End If

        Next

        If ExecuteNonQuery(CommandType.Text, Query, SqlParams.ToArray) > 0 Then
            ColParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return True
        Else
            ColParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

#End Region

#Region "Delete Datatype"

    ''' <summary>
    ''' Deletes from the configured table using the stored DataSources values, or returns False when
    ''' there are none.
    ''' </summary>
    Public Function Delete() As Boolean
        If _DataSource Is Nothing Then
            Return False
        Else
            If _DataSource.Length = 0 Then
                Return False
            End If
        End If

        Return Delete(_tableName)

    End Function

    ''' <summary>
    ''' Deletes from the configured table using an explicit value array.
    ''' </summary>
    Public Function Delete(ByVal dataSource() As Object) As Boolean
        If dataSource Is Nothing Then
            Return False
        Else
            If dataSource.Length = 0 Then
                Return False
            End If
        End If

        Return Delete(_tableName, dataSource)

    End Function

    ''' <summary>
    ''' Deletes one row of the given table. The value array must hold one entry per non-identity
    ''' column in column order (the TableParameter list), even when DeleteQuery compares only key
    ''' columns. Each value is paired with the placeholder at the same index, and null values are
    ''' written as NULL in the text.
    ''' </summary>
    Public Function Delete(ByVal tableName As String, ByVal dataSource() As Object) As Boolean
        If dataSource Is Nothing Then
            Return False
        Else
            If dataSource.Length = 0 Then
                Return False
            End If
        End If

        Dim TableParam() As String = TableParameter(tableName)
        If TableParam.Length = 0 Then
            TableParam = Nothing
            Return False
        End If
        If TableParam.Length <> dataSource.Length Then
            TableParam = Nothing
            Return False
        End If


        ' The WHERE shape depends on the key information GetPrimaryKey returns: key columns only,
        ' or every column.
        Dim DeleteStr As String = DeleteQuery(tableName)

        Dim SqlParams As New List(Of Common.DbParameter)

        For i As Integer = 0 To TableParam.Length - 1
            If dataSource(i) Is Nothing Then
                DeleteStr = DeleteStr.Replace(TableParam(i), "NULL")
            Else
                If IsDBNull(dataSource(i)) Then
                    DeleteStr = DeleteStr.Replace(TableParam(i), "NULL")
                Else
                    SqlParams.Add(ConvertParam(TableParam(i), dataSource(i)))
                End If

            End If
        Next

        If ExecuteNonQuery(CommandType.Text, DeleteStr, SqlParams.ToArray) > 0 Then
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing

            Return True
        Else
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same as above, but the values come from DataSources.
    ''' </summary>
    Public Function Delete(ByVal tableName As String) As Boolean
        If _DataSource Is Nothing Then
            Return False
        Else
            If _DataSource.Length = 0 Then
                Return False
            End If
        End If

        Dim TableParam() As String = TableParameter(tableName)
        If TableParam.Length = 0 Then
            TableParam = Nothing
            Return False
        End If
        If TableParam.Length <> _DataSource.Length Then
            TableParam = Nothing
            Return False
        End If

        Dim DeleteStr As String = DeleteQuery(tableName)

        Dim SqlParams As New List(Of Common.DbParameter)

        For i As Integer = 0 To TableParam.Length - 1
            If _DataSource(i) Is Nothing Then
                DeleteStr = DeleteStr.Replace(TableParam(i), "NULL")
            Else
                If IsDBNull(_DataSource(i)) Then
                    DeleteStr = DeleteStr.Replace(TableParam(i), "NULL")
                Else
                    SqlParams.Add(ConvertParam(TableParam(i), _DataSource(i)))
                End If

            End If
        Next

        If ExecuteNonQuery(CommandType.Text, DeleteStr, SqlParams.ToArray) > 0 Then
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing

            Return True
        Else
            TableParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

    Public Function CustomDelete(ByVal Query As String, ByVal ParamDataSource() As Object) As Boolean
        Dim ColParam() As String = ParseParamater(Query)
        Dim SqlParams As New List(Of SqlClient.SqlParameter)

        For i As Integer = 0 To ColParam.Length - 1
            If ParamDataSource(i) Is Nothing Then
                Query = Query.Replace(ColParam(i), "NULL")
            Else
                If IsDBNull(ParamDataSource(i)) Then
                    Query = Query.Replace(ColParam(i), "NULL")
                Else
                    Dim Param As New SqlClient.SqlParameter
                    Param = New SqlClient.SqlParameter
                    Param.ParameterName = ColParam(i)
                    Param.Value = ParamDataSource(i)

                    SqlParams.Add(Param)
                End If
            End If

        Next

        ' Returns True only when at least one row was deleted; zero matching rows gives False.
        If ExecuteNonQuery(CommandType.Text, Query, SqlParams.ToArray) > 0 Then
            ColParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return True
        Else
            ColParam = Nothing
            SqlParams.Clear()
            SqlParams = Nothing
            Return False
        End If
    End Function

#End Region

End Class
End Namespace
