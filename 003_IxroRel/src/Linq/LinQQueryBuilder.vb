' Maps objects whose classes carry LINQ to SQL Table and Column attributes to Insert, Update and
' Delete statements, then runs those statements and plain queries against the provider chosen by
' the shared DatabaseType. Reflection over the mapped properties builds both the SQL text and the
' matching typed parameters, and the placeholder style and parameter types are chosen per
' database. All configuration and the pending-transaction queue are shared fields, so callers set
' ConnectionString and DatabaseType before any call. Single-object calls run on a fresh connection
' each time. Queued work is added with the Add methods and run in one transaction by
' ExecuteTransaction, while the XML type routes work to LinQDataset and saves it to the .vdb file.
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Reflection
Imports FirebirdSql.Data.FirebirdClient
Imports IxroRel.AdoNetOOP
Namespace Linq
Partial Public Class LinQQueryBuilder
    ''' <summary>
    ''' Selects the SQL dialect, placeholder style and ADO.NET provider used by every method here.
    ''' SQL Server, MySQL and Firebird use their own clients, and Access, FoxPro and Excel use
    ''' OleDb. XML routes to LinQDataset. PostgreSQL gets OleDb only when statements are built and
    ''' in Transaction, and Oracle has no branch that executes anything.
    ''' </summary>
    Public Enum DatabaseTypes
        SQLServer
        Access
        MySQL
        FoxPro
        Excel
        Firebird
        ''' <summary>
        ''' Handled in memory by LinQDataset and written to DatasetPath by SaveDatabase after each
        ''' change that reports at least one row.
        ''' </summary>
        XML
        PostgreSQL
        Oracle
    End Enum


    ''' <summary>
    ''' Every execute method opens a new connection from this string, so a change takes effect on
    ''' the next call.
    ''' </summary>
    Public Shared ConnectionString As String = ""
    ''' <summary>
    ''' Read on every call rather than cached, so changing it alters the dialect of every statement
    ''' built afterwards.
    ''' </summary>
    Public Shared DatabaseType As DatabaseTypes = DatabaseTypes.SQLServer
    ''' <summary>
    ''' Used only when Transaction begins its SQL Server transaction; the PostgreSQL branch uses the
    ''' provider's default level.
    ''' </summary>
    Public Shared SQLLockIsolationLevel As System.Data.IsolationLevel = IsolationLevel.ReadCommitted
    ''' <summary>
    ''' Set by Insert, Update, Delete and Transaction, and exposed read-only through LastQuery.
    ''' </summary>
    Private Shared _LastQuery As String = ""
    ''' <summary>
    ''' Joins the application folder, title and .vdb, adding a backslash only when the folder lacks
    ''' one: folder C:\App with title Shop gives C:\App\Shop.vdb. SaveDatabase writes to this path
    ''' and Backup copies from it.
    ''' </summary>
    Public Shared DatasetPath As String = IIf(Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath & My.Application.Info.Title & ".vdb", My.Application.Info.DirectoryPath & "\" & My.Application.Info.Title & ".vdb").ToString
    ''' <summary>
    ''' Pending work shared by the whole process: the Add methods append to it, Clear empties it,
    ''' and ExecuteTransaction drains it in insertion order.
    ''' </summary>
    Private Shared _Queue As New Queue(Of LinQTransactionObject)

    ''' <summary>
    ''' Forwards to LinQDataset.Dataset, so assigning it replaces the data that XML mode reads and
    ''' writes.
    ''' </summary>
    Public Shared Property Dataset As DataSet
        Get
            Return LinQDataset.Dataset
        End Get
        Set(value As DataSet)
            LinQDataset.Dataset = value
        End Set
    End Property
    ''' <summary>
    ''' Brackets a name that contains a space or hyphen so it parses as one identifier, as Order
    ''' Details becomes [Order Details]. Other names pass through unchanged.
    ''' </summary>
    Private Shared Function FixName(ByVal name As String) As String
        If name.Trim.Contains(" ") Or name.Trim.Contains("-") Then
            Return "[" & name & "]"
        Else
            Return name
        End If
    End Function
    Private Shared Function FixParam(ByVal name As String, Optional AddOldParam As Boolean = False) As String
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                If AddOldParam Then
                    Return "@Old" & name.Replace(" ", "").Trim()
                Else
                    Return "@" & name.Replace(" ", "").Trim()
                End If

            Case DatabaseTypes.Access
                Return "?"
            Case DatabaseTypes.Firebird
                Return "?"
            Case DatabaseTypes.FoxPro
                Return "?"
            Case DatabaseTypes.Excel
                Return "?"
            Case DatabaseTypes.PostgreSQL
                Return "?"
            Case DatabaseTypes.MySQL
                If AddOldParam Then
                    Return "?Old" & name.Replace(" ", "").Trim()
                Else
                    Return "?" & name.Replace(" ", "").Trim()
                End If
        End Select
        ' XML and Oracle have no case and get an empty placeholder.
        Return ""
    End Function
    ''' <summary>
    ''' Returns only the SQL text with placeholders; no object is read, so no parameters are built.
    ''' </summary>
    Public Shared Function GenerateInsertStatement(ByVal Instance As Type) As String
        Return GenerateInsertStatement(Instance, Nothing, False).Query
    End Function
    Private Shared Function GenerateInsertStatement(ByVal Instance As Type, ByVal obj As Object, ByVal GenerateParam As Boolean) As LinQParameter
        Dim sb As New System.Text.StringBuilder
        Dim param As New List(Of DbParameter)
        Dim value As String = ""
        Dim LinQparam As New LinQParameter
        sb.Append("Insert Into ")
        ' Only the first TableAttribute is used; if the type has none, no table name is written.
        For Each attr As Attribute In System.ComponentModel.TypeDescriptor.GetAttributes(Instance)
            If TypeOf (attr) Is TableAttribute Then
                Dim tblAttr As System.Data.Linq.Mapping.TableAttribute = attr
                Select Case DatabaseType
                    Case DatabaseTypes.Excel
                        ' Excel sheets are addressed as [Name$], and the dbo. prefix is dropped.
                        sb.Append("[" & tblAttr.Name.Replace("dbo.", "").Trim & "$] ")
                    Case Else
                        ' FixName runs before dbo. is removed, so dbo.Order Details becomes [Order
                        ' Details].
                        sb.Append(FixName(tblAttr.Name).Replace("dbo.", "").Trim & " ")
                End Select
                Exit For
            End If
        Next
        sb.Append("(")
        ' Columns follow the order in which reflection returns the properties. Placeholders and
        ' parameters follow that same order, which the positional ? style depends on.
        Dim props() As PropertyInfo = Instance.GetProperties()
        For i As Integer = 0 To props.Length - 1
            Dim prop As PropertyInfo = props(i)
            Dim attrs() As Object = prop.GetCustomAttributes(False)
            For j As Integer = 0 To attrs.Length - 1
                Dim attr As Object = attrs(j)
                If TypeOf (attr) Is ColumnAttribute Then
                    Dim colAttr As System.Data.Linq.Mapping.ColumnAttribute = CType(attr, System.Data.Linq.Mapping.ColumnAttribute)
                    ' Identity columns are left out of the column, placeholder and parameter lists
                    ' so the database assigns them. The test is case-insensitive and matches
                    ' anywhere in the DbType text.
                    If InStr(colAttr.DbType, "identity", CompareMethod.Text) > 0 Then
                        Continue For
                    Else
                        Dim ColumnName As String = ""
                        ' Column names come from the Storage field, not the property name, with
                        ' one leading underscore dropped: _CustomerName gives CustomerName.
                        If Left(colAttr.Storage, 1) = "_" Then
                            ColumnName = Mid(colAttr.Storage, 2, colAttr.Storage.Length)
                        Else
                            ColumnName = Mid(colAttr.Storage, 1, colAttr.Storage.Length)
                        End If

                        sb.Append(FixName(ColumnName) & ",")
                        value = value & FixParam(ColumnName) & ","
                        If GenerateParam Then
                            Dim DbParam As DbParameter = Nothing
                            ' The parameter class follows the provider, and its type comes from
                            ' the column's DbType text through the matching Convert function.
                            Select Case DatabaseType
                                Case DatabaseTypes.SQLServer
                                    DbParam = New SqlParameter
                                    CType(DbParam, SqlParameter).SqlDbType = ConvertSQLDataType(colAttr.DbType)
                                Case DatabaseTypes.Access, DatabaseTypes.PostgreSQL
                                    DbParam = New OleDbParameter
                                    CType(DbParam, OleDbParameter).OleDbType = ConvertOleDBDataType(colAttr.DbType)
                                Case DatabaseTypes.Excel
                                    DbParam = New OleDbParameter
                                    CType(DbParam, OleDbParameter).OleDbType = ConvertOleDBDataType(colAttr.DbType)
                                Case DatabaseTypes.FoxPro
                                    DbParam = New OleDbParameter
                                    CType(DbParam, OleDbParameter).OleDbType = ConvertOleDBDataType(colAttr.DbType)
                                Case DatabaseTypes.Firebird
                                    DbParam = New FbParameter
                                    CType(DbParam, FbParameter).FbDbType = ConvertToFBDataType(colAttr.DbType)
                                Case DatabaseTypes.MySQL
                                    DbParam = New MySqlParameter
                                    CType(DbParam, MySqlParameter).MySqlDbType = ConvertToMySQLDataType(colAttr.DbType)
                            End Select
                            DbParam.ParameterName = FixParam(ColumnName)

                            ' Nothing becomes DBNull.Value, because providers send SQL NULL only
                            ' for DBNull.Value.
                            DbParam.Value = prop.GetValue(obj, Nothing)
                            If DbParam.Value Is Nothing Then
                                DbParam.Value = DBNull.Value
                            Else
                                ' Images become bytes encoded in their own RawFormat, and LINQ
                                ' Binary values are unwrapped, so the provider only ever receives
                                ' byte arrays for these.
                                If TypeOf DbParam.Value Is Image Then
                                    Dim img As Image = DbParam.Value
                                    Dim ms As New IO.MemoryStream
                                    img.Save(ms, img.RawFormat)
                                    DbParam.Value = ms.ToArray
                                    ms.Dispose()
                                ElseIf TypeOf (DbParam.Value) Is Binary Then
                                    DbParam.Value = CType(DbParam.Value, Binary).ToArray
                                End If
                            End If

                            param.Add(DbParam)
                        End If


                    End If

                    ' Only the first ColumnAttribute on a property is used, and properties without
                    ' one are skipped entirely.
                    Exit For
                End If
            Next

        Next
        ' Removes the trailing comma from each list. If there is no mapped non-identity column,
        ' value is empty and Remove throws ArgumentOutOfRangeException.
        sb.Remove(sb.Length - 1, 1)
        value = value.Remove(value.Length - 1, 1)
        sb.Append(") Values (" & value & ")")
        LinQparam.QueryType = LinQParameter.QuertyTypes.InsertQuery
        LinQparam.Query = sb.ToString
        ' Parameters stays unset when only the text was requested.
        If GenerateParam Then LinQparam.Parameters = param
        props = Nothing
        Return LinQparam
    End Function
    ''' <summary>
    ''' Returns only the Update text; no objects are read and no parameters are built.
    ''' </summary>
    Public Shared Function GenerateUpdateStatement(ByVal Instance As Type) As String
        Return GenerateUpdateStatement(Instance, Nothing, Nothing, False).Query
    End Function
    Private Shared Function GenerateUpdateStatement(ByVal Instance As Type, ByVal NewObject As Object, ByVal OldObject As Object, ByVal GenerateParam As Boolean) As LinQParameter
        Dim param As New List(Of DbParameter)
        Dim LinQparam As New LinQParameter
        Dim sb As New System.Text.StringBuilder
        Dim value As String = ""
        sb.Append("Update ")
        For Each attr As Attribute In System.ComponentModel.TypeDescriptor.GetAttributes(Instance)
            If TypeOf (attr) Is TableAttribute Then
                Dim tblAttr As System.Data.Linq.Mapping.TableAttribute = attr

                Select Case DatabaseType
                    Case DatabaseTypes.Excel
                        sb.Append("[" & tblAttr.Name.Replace("dbo.", "").Trim & "$] ")
                    Case Else
                        sb.Append(FixName(tblAttr.Name).Replace("dbo.", "").Trim & " ")
                End Select
                Exit For
            End If
        Next
        sb.Append(" Set ")
        Dim props() As PropertyInfo = Instance.GetProperties()
        For i As Integer = 0 To props.Length - 1
            Dim prop As PropertyInfo = props(i)
            Dim attrs() As Object = prop.GetCustomAttributes(False)
            For j As Integer = 0 To attrs.Length - 1
                Dim attr As Object = attrs(j)
                If TypeOf (attr) Is ColumnAttribute Then
                    Dim colAttr As System.Data.Linq.Mapping.ColumnAttribute = CType(attr, System.Data.Linq.Mapping.ColumnAttribute)
                    Dim ColumnName As String = ""
                    If Left(colAttr.Storage, 1) = "_" Then
                        ColumnName = Mid(colAttr.Storage, 2, colAttr.Storage.Length)
                    Else
                        ColumnName = Mid(colAttr.Storage, 1, colAttr.Storage.Length)
                    End If
                    ' Primary keys are joined into the Where clause with AND and use the Old
                    ' placeholder, so a row whose key was edited is still found by its stored key.
                    If colAttr.IsPrimaryKey Then
                        If value = "" Then
                            value = " Where " & FixName(ColumnName) & "=" & FixParam(ColumnName, True)
                        Else
                            value = value & " AND " & FixName(ColumnName) & "=" & FixParam(ColumnName, True)
                        End If
                        ' An identity key stays in Where but is kept out of Set. A non-identity
                        ' key is also written to Set, which lets the key itself change.
                        If InStr(colAttr.DbType, "identity", CompareMethod.Text) > 0 Then
                            Continue For
                        End If
                    Else
                        ' A non-key identity column is neither set nor matched.
                        If InStr(colAttr.DbType, "identity", CompareMethod.Text) > 0 Then
                            Continue For
                        End If

                    End If

                    sb.Append(FixName(ColumnName) & "=" & FixParam(ColumnName) & ",")
                    If GenerateParam Then
                        'NewObject Parameter
                        Dim DbParam As DbParameter = Nothing
                        Select Case DatabaseType
                            Case DatabaseTypes.SQLServer
                                DbParam = New SqlParameter
                                CType(DbParam, SqlParameter).SqlDbType = ConvertSQLDataType(colAttr.DbType)
                            Case DatabaseTypes.Access, DatabaseTypes.PostgreSQL
                                DbParam = New OleDbParameter
                                CType(DbParam, OleDbParameter).OleDbType = ConvertOleDBDataType(colAttr.DbType)
                            Case DatabaseTypes.Excel
                                DbParam = New OleDbParameter
                                CType(DbParam, OleDbParameter).OleDbType = ConvertOleDBDataType(colAttr.DbType)
                            Case DatabaseTypes.FoxPro
                                DbParam = New OleDbParameter
                                CType(DbParam, OleDbParameter).OleDbType = ConvertOleDBDataType(colAttr.DbType)
                            Case DatabaseTypes.Firebird
                                DbParam = New FbParameter
                                CType(DbParam, FbParameter).FbDbType = ConvertToFBDataType(colAttr.DbType)
                            Case DatabaseTypes.MySQL
                                DbParam = New MySqlParameter
                                CType(DbParam, MySqlParameter).MySqlDbType = ConvertToMySQLDataType(colAttr.DbType)
                        End Select
                        DbParam.ParameterName = FixParam(ColumnName)
                        DbParam.Value = prop.GetValue(NewObject, Nothing)
                        If DbParam.Value Is Nothing Then
                            DbParam.Value = DBNull.Value
                        Else
                            If TypeOf DbParam.Value Is Image Then
                                Dim img As Image = DbParam.Value
                                Dim ms As New IO.MemoryStream
                                img.Save(ms, img.RawFormat)
                                DbParam.Value = ms.ToArray
                                ms.Dispose()
                            ElseIf TypeOf (DbParam.Value) Is Binary Then
                                DbParam.Value = CType(DbParam.Value, Binary).ToArray
                            End If
                        End If
                        param.Add(DbParam)

                    End If


                    Exit For
                End If
            Next
        Next
        ' The second walk exists only to append the key parameters after every Set parameter.
        Dim props2() As PropertyInfo = Instance.GetProperties()
        For i As Integer = 0 To props2.Length - 1

            Dim prop2 As PropertyInfo = props2(i)
            Dim attrs() As Object = prop2.GetCustomAttributes(False)
            For j As Integer = 0 To attrs.Length - 1
                Dim attr As Object = attrs(j)
                If TypeOf (attr) Is ColumnAttribute Then
                    Dim colAttr As System.Data.Linq.Mapping.ColumnAttribute = CType(attr, System.Data.Linq.Mapping.ColumnAttribute)
                    Dim ColumnName As String = ""
                    If Left(colAttr.Storage, 1) = "_" Then
                        ColumnName = Mid(colAttr.Storage, 2, colAttr.Storage.Length)
                    Else
                        ColumnName = Mid(colAttr.Storage, 1, colAttr.Storage.Length)
                    End If
                    If colAttr.IsPrimaryKey Then

                        'OldObject Parameter
                        If GenerateParam Then
                            Dim DbParam As DbParameter = Nothing
                            Select Case DatabaseType
                                Case DatabaseTypes.SQLServer
                                    DbParam = New SqlParameter
                                    CType(DbParam, SqlParameter).SqlDbType = ConvertSQLDataType(colAttr.DbType)
                                Case DatabaseTypes.Access, DatabaseTypes.PostgreSQL
                                    DbParam = New OleDbParameter
                                    CType(DbParam, OleDbParameter).OleDbType = ConvertOleDBDataType(colAttr.DbType)
                                Case DatabaseTypes.Excel
                                    DbParam = New OleDbParameter
                                    CType(DbParam, OleDbParameter).OleDbType = ConvertOleDBDataType(colAttr.DbType)
                                Case DatabaseTypes.FoxPro
                                    DbParam = New OleDbParameter
                                    CType(DbParam, OleDbParameter).OleDbType = ConvertOleDBDataType(colAttr.DbType)
                                Case DatabaseTypes.Firebird
                                    DbParam = New FbParameter
                                    CType(DbParam, FbParameter).FbDbType = ConvertToFBDataType(colAttr.DbType)
                                Case DatabaseTypes.MySQL
                                    DbParam = New MySqlParameter
                                    CType(DbParam, MySqlParameter).MySqlDbType = ConvertToMySQLDataType(colAttr.DbType)
                            End Select
                            ' The Old prefix binds this value to the Where placeholder; for
                            ' positional providers only its position after the Set parameters
                            ' matters.
                            DbParam.ParameterName = FixParam(ColumnName, True)
                            DbParam.Value = prop2.GetValue(OldObject, Nothing)
                            If DbParam.Value Is Nothing Then
                                DbParam.Value = DBNull.Value
                            End If
                            param.Add(DbParam)

                        End If
                    End If
                    Exit For
                End If
            Next
        Next
        ' Drops the trailing comma of the Set list before the Where text is appended. If there is
        ' no primary-key column, value stays empty, the statement has no Where clause and it
        ' applies to every row.
        sb.Remove(sb.Length - 1, 1)
        sb.Append(value)
        LinQparam.QueryType = LinQParameter.QuertyTypes.UpdateQuery
        LinQparam.Query = sb.ToString
        If GenerateParam Then LinQparam.Parameters = param
        props = Nothing
        props2 = Nothing
        Return LinQparam
    End Function
    ''' <summary>
    ''' Returns the first TableAttribute name with dbo. removed and no bracketing, or an empty
    ''' string when the type has none; SelectData applies FixName itself.
    ''' </summary>
    Public Shared Function GetTableName(ByVal Instance As Type) As String
        For Each attr As Attribute In System.ComponentModel.TypeDescriptor.GetAttributes(Instance)
            If TypeOf (attr) Is TableAttribute Then
                Dim tblAttr As System.Data.Linq.Mapping.TableAttribute = attr

                Return tblAttr.Name.Replace("dbo.", "").Trim
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Shared setup for every execute method. It opens the connection only if it is not already
    ''' open, then binds the text, type and parameters to the command; a Nothing array adds no
    ''' parameters.
    ''' </summary>
    Private Shared Sub PrepareCommand(ByVal cmd As System.Data.Common.DbCommand, ByVal conn As System.Data.Common.DbConnection, _
                  ByVal cmdType As System.Data.CommandType, ByVal cmdText As String, ByVal cmdParams() As System.Data.Common.DbParameter)

        If conn.State <> ConnectionState.Open Then conn.Open()

        cmd.Connection = conn
        cmd.CommandText = cmdText
        cmd.CommandType = cmdType

        If Not (cmdParams Is Nothing) Then
            cmd.Parameters.AddRange(cmdParams)
        End If
    End Sub
    ''' <summary>
    ''' Runs a statement on its own connection, which is disposed before returning, and gives the
    ''' row count the provider reports. PostgreSQL, XML and Oracle have no case and return 0 without
    ''' running anything.
    ''' </summary>
    Public Shared Function ExecuteNonQuery(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String, ByVal commandParameters() As System.Data.Common.DbParameter) As Integer
        Dim res As Integer = 0
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                Using conn As New SqlConnection(ConnectionString)
                    Using cmd As New SqlCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        res = cmd.ExecuteNonQuery
                        ' Detaching the parameters after execution lets the same parameter objects
                        ' be added to another command later.
                        cmd.Parameters.Clear()

                    End Using

                End Using
            Case DatabaseTypes.FoxPro
                Using conn As New System.Data.OleDb.OleDbConnection(ConnectionString)
                    Using cmd As New System.Data.OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        res = cmd.ExecuteNonQuery
                        cmd.Parameters.Clear()

                    End Using

                End Using
            Case DatabaseTypes.Excel
                Using conn As New System.Data.OleDb.OleDbConnection(ConnectionString)
                    Using cmd As New System.Data.OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        res = cmd.ExecuteNonQuery
                        cmd.Parameters.Clear()

                    End Using

                End Using
            Case DatabaseTypes.Access
                Using conn As New System.Data.OleDb.OleDbConnection(ConnectionString)
                    Using cmd As New System.Data.OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        res = cmd.ExecuteNonQuery
                        cmd.Parameters.Clear()

                    End Using

                End Using
            Case DatabaseTypes.Firebird
                Using conn As New FirebirdSql.Data.FirebirdClient.FbConnection(ConnectionString)
                    Using cmd As New FirebirdSql.Data.FirebirdClient.FbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        res = cmd.ExecuteNonQuery
                        cmd.Parameters.Clear()

                    End Using

                End Using
            Case DatabaseTypes.MySQL
                Using conn As New MySql.Data.MySqlClient.MySqlConnection(ConnectionString)
                    Using cmd As New MySql.Data.MySqlClient.MySqlCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        res = cmd.ExecuteNonQuery
                        cmd.Parameters.Clear()

                    End Using
                End Using

        End Select
        Return res
    End Function
    ''' <summary>
    ''' Returns the first column of the first row, using its own connection. For PostgreSQL, XML and
    ''' Oracle nothing runs, and the initial placeholder Object is returned rather than Nothing.
    ''' </summary>
    Public Shared Function ExecuteScalar(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String, ByVal commandParameters() As System.Data.Common.DbParameter) As Object
        Dim scalar As Object = New Object

        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                Using conn As New SqlConnection(ConnectionString)
                    Using cmd As New SqlCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        scalar = cmd.ExecuteScalar
                        cmd.Parameters.Clear()

                    End Using

                End Using
            Case DatabaseTypes.FoxPro
                Using conn As New System.Data.OleDb.OleDbConnection(ConnectionString)
                    Using cmd As New System.Data.OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        scalar = cmd.ExecuteScalar
                        cmd.Parameters.Clear()

                    End Using

                End Using
            Case DatabaseTypes.Excel
                Using conn As New System.Data.OleDb.OleDbConnection(ConnectionString)
                    Using cmd As New System.Data.OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        scalar = cmd.ExecuteScalar
                        cmd.Parameters.Clear()

                    End Using

                End Using
            Case DatabaseTypes.Access
                Using conn As New System.Data.OleDb.OleDbConnection(ConnectionString)
                    Using cmd As New System.Data.OleDb.OleDbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        scalar = cmd.ExecuteScalar
                        cmd.Parameters.Clear()

                    End Using

                End Using
            Case DatabaseTypes.Firebird
                Using conn As New FirebirdSql.Data.FirebirdClient.FbConnection(ConnectionString)
                    Using cmd As New FirebirdSql.Data.FirebirdClient.FbCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        scalar = cmd.ExecuteScalar
                        cmd.Parameters.Clear()

                    End Using

                End Using
            Case DatabaseTypes.MySQL
                Using conn As New MySql.Data.MySqlClient.MySqlConnection(ConnectionString)
                    Using cmd As New MySql.Data.MySqlClient.MySqlCommand
                        PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                        scalar = cmd.ExecuteScalar
                        cmd.Parameters.Clear()

                    End Using

                End Using

        End Select
        Return scalar
    End Function
    ''' <summary>
    ''' Takes the text between the first From and the first Where, both matched case-insensitively.
    ''' For Select * From Customers Where Id=1, InStr finds From at 10 and Where at 25, so
    ''' Substring(14, 10) gives Customers plus a space, which is trimmed to Customers. Without Where
    ''' the rest of the query is taken, and text without Select gives an empty name.
    ''' </summary>
    Private Shared Function ParseTableName(ByVal Query As String) As String
        If InStr(Query, "Select", CompareMethod.Text) > 0 Then
            Dim StartIndex As Integer = InStr(Query, "From", CompareMethod.Text)
            Dim EndIndex As Integer = InStr(Query, "Where", CompareMethod.Text)
            If EndIndex <= 0 Then
                Return Query.Substring(StartIndex + 4, Query.Length - StartIndex - 4).Trim
            Else
                Return Query.Substring(StartIndex + 4, EndIndex - 1 - StartIndex - 4).Trim
            End If
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Returns an open reader on a new connection; the caller must close or dispose the reader to
    ''' release that connection. PostgreSQL, XML and Oracle return Nothing.
    ''' </summary>
    Public Shared Function ExecuteReader(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal commandParameters() As System.Data.Common.DbParameter) As DbDataReader
        Dim conn As DbConnection
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                conn = New SqlConnection(ConnectionString)
            Case DatabaseTypes.FoxPro, DatabaseTypes.Excel, DatabaseTypes.Access
                ' FoxPro, Excel and Access share the OleDb provider, and the connection string
                ' selects the engine.
                conn = New System.Data.OleDb.OleDbConnection(ConnectionString)
            Case DatabaseTypes.Firebird
                conn = New FirebirdSql.Data.FirebirdClient.FbConnection(ConnectionString)
            Case DatabaseTypes.MySQL
                conn = New MySql.Data.MySqlClient.MySqlConnection(ConnectionString)
            Case Else
                Return Nothing
        End Select
        ' The connection closes with the reader; on an error both are released here.
        Dim cmd As DbCommand = conn.CreateCommand()
        Try
            PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
            Return cmd.ExecuteReader(CommandBehavior.CloseConnection)
        Catch
            cmd.Dispose()
            conn.Dispose()
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Runs a query on a new connection, closed on return, and loads the whole result into a
    ''' DataTable named from the command text. For XML, PostgreSQL and Oracle nothing runs and the
    ''' table is empty.
    ''' </summary>
    Public Shared Function Fill(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal commandParameters() As System.Data.Common.DbParameter) As DataTable
        Dim result As New DataTable(ParseTableName(cmdText))
        Dim conn As DbConnection
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                conn = New SqlConnection(ConnectionString)
            Case DatabaseTypes.FoxPro, DatabaseTypes.Excel, DatabaseTypes.Access
                conn = New System.Data.OleDb.OleDbConnection(ConnectionString)
            Case DatabaseTypes.Firebird
                conn = New FirebirdSql.Data.FirebirdClient.FbConnection(ConnectionString)
            Case DatabaseTypes.MySQL
                conn = New MySql.Data.MySqlClient.MySqlConnection(ConnectionString)
            Case Else
                Return result
        End Select
        ' The Using blocks dispose the connection, command and reader even when execution throws;
        ' the connection itself is opened inside PrepareCommand.
        Using conn
            Using cmd As DbCommand = conn.CreateCommand()
                PrepareCommand(cmd, conn, cmdType, cmdText, commandParameters)
                Using reader = cmd.ExecuteReader()
                    ' Load builds the columns from the reader's schema and reads every row before
                    ' the reader and connection are disposed.
                    result.Load(reader)
                End Using
                cmd.Parameters.Clear()
            End Using
        End Using
        Return result
    End Function
    ''' <summary>
    ''' Returns only the Delete text; no parameters are built.
    ''' </summary>
    Public Shared Function GenerateDeleteStatement(ByVal Instance As Type) As String
        Return GenerateDeleteStatement(Instance, Nothing, False).Query
    End Function
    Private Shared Function GenerateDeleteStatement(ByVal Instance As Type, ByVal Obj As Object, ByVal GenerateParam As Boolean) As LinQParameter
        Dim sb As New System.Text.StringBuilder
        Dim where As String = ""
        Dim LinQparam As New LinQParameter
        Dim param As New List(Of DbParameter)
        Dim keyParam As New List(Of DbParameter)
        sb.Append("Delete From ")
        For Each attr As Attribute In System.ComponentModel.TypeDescriptor.GetAttributes(Instance)
            If TypeOf (attr) Is TableAttribute Then
                Dim tblAttr As System.Data.Linq.Mapping.TableAttribute = attr

                Select Case DatabaseType
                    Case DatabaseTypes.Excel
                        sb.Append("[" & tblAttr.Name.Replace("dbo.", "").Trim & "$] ")
                    Case Else
                        sb.Append(FixName(tblAttr.Name).Replace("dbo.", "").Trim & " ")
                End Select

                Exit For
            End If
        Next
        Dim where2 As String = ""
        Dim IsGetPrimaryKey As Boolean = False
        Dim props() As PropertyInfo = Instance.GetProperties()
        For i As Integer = 0 To props.Length - 1

            Dim prop As PropertyInfo = props(i)
            Dim attrs() As Object = prop.GetCustomAttributes(False)
            For j As Integer = 0 To attrs.Length - 1
                Dim attr As Object = attrs(j)
                If TypeOf (attr) Is ColumnAttribute Then
                    Dim colAttr As System.Data.Linq.Mapping.ColumnAttribute = CType(attr, System.Data.Linq.Mapping.ColumnAttribute)
                    Dim ColumnName As String = ""
                    If Left(colAttr.Storage, 1) = "_" Then
                        ColumnName = Mid(colAttr.Storage, 2, colAttr.Storage.Length)
                    Else
                        ColumnName = Mid(colAttr.Storage, 1, colAttr.Storage.Length)
                    End If
                    If colAttr.IsPrimaryKey Then
                        IsGetPrimaryKey = True
                        If where = "" Then
                            where = " Where " & FixName(ColumnName) & "=" & FixParam(ColumnName, False)

                        Else
                            where = where & " AND " & FixName(ColumnName) & "=" & FixParam(ColumnName, False)

                        End If

                    End If
                    ' where2 starts with the first column even if it is a key, but grows only
                    ' until a key has been seen. Once any key exists where2 is not used, so its
                    ' partial content does not matter.
                    If where2 = "" Then
                        where2 = " Where " & FixName(ColumnName) & "=" & FixParam(ColumnName, False)
                    Else
                        If Not IsGetPrimaryKey Then
                            where2 = where2 & " AND " & FixName(ColumnName) & "=" & FixParam(ColumnName, False)
                        End If


                    End If
                    ' Identity columns are not skipped here, since a delete only reads values to
                    ' match rows.
                    If GenerateParam Then
                        Dim DbParam As DbParameter = Nothing
                        Select Case DatabaseType
                            Case DatabaseTypes.SQLServer
                                DbParam = New SqlParameter
                                CType(DbParam, SqlParameter).SqlDbType = ConvertSQLDataType(colAttr.DbType)
                            Case DatabaseTypes.Access, DatabaseTypes.PostgreSQL
                                DbParam = New OleDbParameter
                                CType(DbParam, OleDbParameter).OleDbType = ConvertOleDBDataType(colAttr.DbType)
                            Case DatabaseTypes.Excel
                                DbParam = New OleDbParameter
                                CType(DbParam, OleDbParameter).OleDbType = ConvertOleDBDataType(colAttr.DbType)
                            Case DatabaseTypes.FoxPro
                                DbParam = New OleDbParameter
                                CType(DbParam, OleDbParameter).OleDbType = ConvertOleDBDataType(colAttr.DbType)
                            Case DatabaseTypes.Firebird
                                DbParam = New FbParameter
                                CType(DbParam, FbParameter).FbDbType = ConvertToFBDataType(colAttr.DbType)
                            Case DatabaseTypes.MySQL
                                DbParam = New MySqlParameter
                                CType(DbParam, MySqlParameter).MySqlDbType = ConvertToMySQLDataType(colAttr.DbType)
                        End Select
                        DbParam.ParameterName = FixParam(ColumnName, False)
                        DbParam.Value = prop.GetValue(Obj, Nothing)
                        If DbParam.Value Is Nothing Then
                            DbParam.Value = DBNull.Value
                        Else
                            If TypeOf DbParam.Value Is Image Then
                                Dim img As Image = DbParam.Value
                                Dim ms As New IO.MemoryStream
                                img.Save(ms, img.RawFormat)
                                DbParam.Value = ms.ToArray
                                ms.Dispose()
                            ElseIf TypeOf (DbParam.Value) Is Binary Then
                                DbParam.Value = CType(DbParam.Value, Binary).ToArray
                            End If
                        End If
                        param.Add(DbParam)
                        ' Key parameters are also kept in their own list, in property order, so a
                        ' positional list lines up with the key-only Where clause.
                        If colAttr.IsPrimaryKey Then keyParam.Add(DbParam)
                    End If

                    Exit For
                End If
            Next
        Next
        If IsGetPrimaryKey Then
            sb.Append(where)
        Else
            sb.Append(where2)
        End If
        LinQparam.Query = sb.ToString
        LinQparam.QueryType = LinQParameter.QuertyTypes.DeleteQuery
        If GenerateParam Then LinQparam.Parameters = If(IsGetPrimaryKey, keyParam, param)
        Return LinQparam
    End Function
#Region "Convert Datatype"
    ''' <summary>
    ''' Maps the Column DbType text to a SqlDbType with case-insensitive substring tests where the
    ''' first match wins, so longer names are tested before names they contain. NVarChar(50) NOT
    ''' NULL hits varchar first; SmallDateTime is tested before DateTime, which comes before Time
    ''' and Date; BigInt, TinyInt and SmallInt come before Int. Text matching no test returns the
    ''' enum's default value.
    ''' </summary>
    Private Shared Function ConvertSQLDataType(ByVal TipeData As String) As SqlDbType
        If InStr(TipeData, "varchar", CompareMethod.Text) > 0 Then
            Return SqlDbType.VarChar

        ElseIf InStr(TipeData, "char", CompareMethod.Text) > 0 Then
            Return SqlDbType.Char

        ElseIf InStr(TipeData, "smalldatetime", CompareMethod.Text) > 0 Then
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

        ElseIf InStr(TipeData, "Money", CompareMethod.Text) > 0 Then
            Return SqlDbType.Money

        ElseIf InStr(TipeData, "SmallMoney", CompareMethod.Text) > 0 Then
            Return SqlDbType.SmallMoney

        ElseIf InStr(TipeData, "Text", CompareMethod.Text) > 0 Then
            Return SqlDbType.Text
        ElseIf InStr(TipeData, "Float", CompareMethod.Text) > 0 Then
            Return SqlDbType.Float
        ElseIf InStr(TipeData, "binary", CompareMethod.Text) > 0 Then
            ' Binary and VarBinary(MAX) both map to VarBinary.
            Return SqlDbType.VarBinary
        End If
    End Function
    ''' <summary>
    ''' Uses the same first-match substring scheme for the OleDb types: every date type maps to
    ''' OleDbType.Date and both money types map to Currency. DateTime NOT NULL passes the String and
    ''' char tests without a match and becomes Date. Text matching no test returns the enum's
    ''' default value.
    ''' </summary>
    Private Shared Function ConvertOleDBDataType(ByVal TipeData As String) As OleDbType
        If InStr(TipeData, "String", CompareMethod.Text) > 0 Then
            Return OleDbType.VarChar

        ElseIf InStr(TipeData, "char", CompareMethod.Text) > 0 Then
            Return OleDbType.Char

        ElseIf InStr(TipeData, "smalldatetime", CompareMethod.Text) > 0 Then
            Return OleDbType.Date
        ElseIf InStr(TipeData, "datetime", CompareMethod.Text) > 0 Then
            Return OleDbType.Date
        ElseIf InStr(TipeData, "date", CompareMethod.Text) > 0 Then
            Return OleDbType.Date
        ElseIf InStr(TipeData, "Image", CompareMethod.Text) > 0 Then
            Return OleDbType.Binary
        ElseIf InStr(TipeData, "int", CompareMethod.Text) > 0 Then
            Return OleDbType.Integer
        ElseIf InStr(TipeData, "Bigint", CompareMethod.Text) > 0 Then
            Return OleDbType.BigInt
        ElseIf InStr(TipeData, "Tinyint", CompareMethod.Text) > 0 Then
            Return OleDbType.TinyInt
        ElseIf InStr(TipeData, "SmallInt", CompareMethod.Text) > 0 Then
            Return OleDbType.SmallInt

        ElseIf InStr(TipeData, "Bit", CompareMethod.Text) > 0 Then
            Return OleDbType.Boolean

        ElseIf InStr(TipeData, "Decimal", CompareMethod.Text) > 0 Then
            Return OleDbType.Decimal

        ElseIf InStr(TipeData, "Money", CompareMethod.Text) > 0 Then
            Return OleDbType.Currency

        ElseIf InStr(TipeData, "SmallMoney", CompareMethod.Text) > 0 Then
            Return OleDbType.Currency

        ElseIf InStr(TipeData, "Text", CompareMethod.Text) > 0 Then
            Return OleDbType.VarChar
        ElseIf InStr(TipeData, "Float", CompareMethod.Text) > 0 Then
            Return OleDbType.Decimal
        End If
    End Function
    ''' <summary>
    ''' Firebird mapping by the same first-match substring tests: every date type becomes
    ''' FbDbType.Date and money becomes Double. Text matching no test returns the enum's default
    ''' value.
    ''' </summary>
    Private Shared Function ConvertToFBDataType(ByVal TipeData As String) As FirebirdSql.Data.FirebirdClient.FbDbType
        If InStr(TipeData, "String", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.VarChar

        ElseIf InStr(TipeData, "char", CompareMethod.Text) > 0 Then
            Return FirebirdSql.Data.FirebirdClient.FbDbType.Char

        ElseIf InStr(TipeData, "smalldatetime", CompareMethod.Text) > 0 Then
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
    ''' MySQL mapping by first-match substring tests, with BigInt tested before Int, so BigInt NOT
    ''' NULL gives Int64 and Int gives Int32. Every char type becomes VarChar. Text matching no test
    ''' returns the enum's default value.
    ''' </summary>
    Private Shared Function ConvertToMySQLDataType(ByVal TipeData As String) As MySql.Data.MySqlClient.MySqlDbType
        If InStr(TipeData, "String", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.VarChar

        ElseIf InStr(TipeData, "char", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.VarChar

        ElseIf InStr(TipeData, "smalldatetime", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Datetime
        ElseIf InStr(TipeData, "datetime", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Datetime
        ElseIf InStr(TipeData, "date", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Date
        ElseIf InStr(TipeData, "Image", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Binary
        ElseIf InStr(TipeData, "Bigint", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Int64
        ElseIf InStr(TipeData, "int", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Int32
        ElseIf InStr(TipeData, "Tinyint", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Int16
        ElseIf InStr(TipeData, "SmallInt", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Int16

        ElseIf InStr(TipeData, "Bit", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Bit

        ElseIf InStr(TipeData, "Decimal", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Decimal

        ElseIf InStr(TipeData, "Money", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Double

        ElseIf InStr(TipeData, "SmallMoney", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Double

        ElseIf InStr(TipeData, "Text", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Text
        ElseIf InStr(TipeData, "Float", CompareMethod.Text) > 0 Then
            Return MySql.Data.MySqlClient.MySqlDbType.Float
        End If
    End Function
#End Region

#Region "Transaction"
    ''' <summary>
    ''' For XML the object goes to LinQDataset, and the file is rewritten only when at least one row
    ''' is reported. Otherwise the statement and parameters are built from the object's runtime type
    ''' and run on a new connection, and the affected-row count is returned.
    ''' </summary>
    Public Shared Function Insert(ByVal Obj As Object) As Integer
        Select Case DatabaseType
            Case DatabaseTypes.XML
                Dim Result As Integer = LinQDataset.Insert(Obj)
                If Result > 0 Then
                    SaveDatabase()
                End If
                Return Result
            Case Else
                Dim objType As Type = Obj.GetType
                Dim linQinsert As LinQParameter = GenerateInsertStatement(objType, Obj, True)
                _LastQuery = linQinsert.Query
                Dim result As Integer = ExecuteNonQuery(CommandType.Text, _LastQuery, linQinsert.Parameters.ToArray)
                linQinsert.Parameters.Clear()
                Return result
        End Select
    End Function
    ''' <summary>
    ''' AcceptChanges marks all pending row changes as committed, and then the whole dataset, schema
    ''' included, overwrites the .vdb file.
    ''' </summary>
    Public Shared Sub SaveDatabase()
        LinQDataset.Dataset.AcceptChanges()
        LinQDataset.Dataset.WriteXml(DatasetPath, System.Data.XmlWriteMode.WriteSchema)
    End Sub
    ''' <summary>
    ''' Sets the columns from NewObject and finds the row by OldObject's key values, so a row whose
    ''' key was edited can still be located. The XML branch passes only NewObject to LinQDataset.
    ''' </summary>
    Public Shared Function Update(ByVal OldObject As Object, ByVal NewObject As Object) As Integer
        Select Case DatabaseType
            Case DatabaseTypes.XML
                Dim Result As Integer = LinQDataset.Update(NewObject)
                If Result > 0 Then
                    SaveDatabase()
                End If
                Return Result
            Case Else
                Dim objType As Type = NewObject.GetType
                Dim linQupdate As LinQParameter = GenerateUpdateStatement(objType, NewObject, OldObject, True)

                _LastQuery = linQupdate.Query
                Dim result As Integer = ExecuteNonQuery(CommandType.Text, _LastQuery, linQupdate.Parameters.ToArray)
                linQupdate.Parameters.Clear()
                Return result
        End Select
    End Function
    ''' <summary>
    ''' Uses the same object for Set and Where, so the row is found by its current key and the key
    ''' does not change.
    ''' </summary>
    Public Shared Function Update(ByVal NewObject As Object) As Integer
        Select Case DatabaseType
            Case DatabaseTypes.XML
                Dim Result As Integer = LinQDataset.Update(NewObject)
                If Result > 0 Then
                    SaveDatabase()
                End If
                Return Result
            Case Else
                Dim objType As Type = NewObject.GetType
                Dim linQupdate As LinQParameter = GenerateUpdateStatement(objType, NewObject, NewObject, True)

                _LastQuery = linQupdate.Query
                Dim result As Integer = ExecuteNonQuery(CommandType.Text, _LastQuery, linQupdate.Parameters.ToArray)
                linQupdate.Parameters.Clear()
                Return result
        End Select
    End Function
    ''' <summary>
    ''' Deletes by key values, or by every column value when the type has no key, and returns the
    ''' affected-row count.
    ''' </summary>
    Public Shared Function Delete(ByVal obj As Object) As Integer
        Select Case DatabaseType
            Case DatabaseTypes.XML
                Dim Result As Integer = LinQDataset.Delete(obj)
                If Result > 0 Then
                    SaveDatabase()
                End If
                Return Result
            Case Else
                Dim objType As Type = obj.GetType
                Dim linQDelete As LinQParameter = GenerateDeleteStatement(objType, obj, True)
                _LastQuery = linQDelete.Query
                Dim result As Integer = ExecuteNonQuery(CommandType.Text, _LastQuery, linQDelete.Parameters.ToArray)
                linQDelete.Parameters.Clear()
                Return result
        End Select
    End Function
    ''' <summary>
    ''' Runs the given query through Fill and converts the rows to T with
    ''' LinQDataset.DataTableToObject. For XML the query is ignored and all stored T objects are
    ''' returned. An empty or missing result comes back as a new empty list, never Nothing.
    ''' </summary>
    Public Shared Function SelectData(Of T As {Class, New})(ByVal SelectQuery As String) As List(Of T)
        Select Case DatabaseType
            Case DatabaseTypes.XML
                Dim resX As List(Of T) = LinQDataset.SelectData(Of T)()
                If resX Is Nothing Then
                    Return New List(Of T)
                Else
                    Return resX.ToList
                End If
            Case Else
                Dim result As IList(Of T) = Nothing
                Dim dt As DataTable
                dt = Fill(CommandType.Text, SelectQuery, Nothing)

                result = LinQDataset.DataTableToObject(Of T)(dt)

                If result Is Nothing Then
                    result = New List(Of T)
                End If
                dt.Dispose()
                dt = Nothing
                Return result.ToList
        End Select
    End Function
    ''' <summary>
    ''' Selects every row of T's mapped table, addressed as [Name$] for Excel and otherwise as the
    ''' bracketed form from FixName.
    ''' </summary>
    Public Shared Function SelectData(Of T As {Class, New})() As List(Of T)
        Select Case DatabaseType
            Case DatabaseTypes.XML
                Dim resX As List(Of T) = LinQDataset.SelectData(Of T)()
                If resX Is Nothing Then
                    Return New List(Of T)
                Else
                    Return resX.ToList
                End If
            Case Else
                Dim result As IList(Of T) = Nothing
                Dim dt As DataTable
                Dim Query As String = ""
                If DatabaseType = DatabaseTypes.Excel Then
                    Query = "Select * From [" & GetTableName(GetType(T)) & "$]"
                Else
                    Query = "Select * From " & FixName(GetTableName(GetType(T)))
                End If
                dt = Fill(CommandType.Text, Query, Nothing)

                result = LinQDataset.DataTableToObject(Of T)(dt)

                If result Is Nothing Then
                    result = New List(Of T)
                End If
                dt.Dispose()
                dt = Nothing
                Return result.ToList
        End Select
    End Function
    ''' <summary>
    ''' Reads the server clock on SQL Server and MySQL; every other type returns the local machine
    ''' time.
    ''' </summary>
    Public Shared Function GetServerDateTime() As Date
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer
                Return CDate(ExecuteScalar(CommandType.Text, "Select Getdate()", Nothing))
            Case DatabaseTypes.MySQL
                Return CDate(ExecuteScalar(CommandType.Text, "Select Now()", Nothing))
            Case Else
                Return Now
        End Select
    End Function
    ''' <summary>
    ''' Gives the shared connection string to AdoNetOOP.QueryBuilder and returns the DataSet that
    ''' ConvertDatabaseToXML produces for QB.DatabaseName, with C:\ as the folder argument.
    ''' </summary>
    Public Shared Function DatabaseToDataset() As DataSet
        Dim QB As New AdoNetOOP.QueryBuilder
        QB.ConnectionString = ConnectionString
        Return QB.ConvertDatabaseToXML(QB.DatabaseName, False, "C:\")
    End Function
    ''' <summary>
    ''' Runs every queued item inside one database transaction, dequeuing as it goes. Only SQL
    ''' Server and PostgreSQL execute statements here. XML hands the queue to LinQDataset, and the
    ''' other types return 0 without touching the queue. The result is the row count of the last
    ''' statement, or -1 when the queue was empty.
    ''' </summary>
    Public Shared Function Transaction(ByVal ObjQueue As Queue(Of LinQTransactionObject)) As Integer
        Select Case DatabaseType
            Case DatabaseTypes.SQLServer

                Dim Result As Integer = -1
                _LastQuery = ""
                ' One connection and one transaction at SQLLockIsolationLevel cover all the
                ' statements, so they either all commit or are all rolled back in the catch.
                Using conn As New SqlConnection(ConnectionString)
                    conn.Open()
                    Dim trans As System.Data.SqlClient.SqlTransaction = conn.BeginTransaction(SQLLockIsolationLevel)
                    Dim linQT As LinQParameter = Nothing
                    ' A SqlCommand on a connection with an open transaction must carry that
                    ' transaction, so it is assigned once to the single command reused for every
                    ' item.
                    Using cmd As New SqlCommand("", conn)
                        cmd.Transaction = trans
                        cmd.CommandType = CommandType.Text
                        Try
                            ' The loop bound is read once, so exactly the items present at the
                            ' start are dequeued, in the order they were added.
                            For i As Integer = 0 To ObjQueue.Count - 1
                                Dim Qtype As LinQTransactionObject = ObjQueue.Dequeue

                                If Qtype.QueryType = LinQTransactionObject.QueryTypes.Insert Then
                                    linQT = GenerateInsertStatement(Qtype.Instance.GetType, Qtype.Instance, True)
                                    ' Each step replaces LastQuery, so after the loop it holds
                                    ' only the last statement run.
                                    _LastQuery = linQT.Query & vbNewLine
                                    cmd.CommandText = linQT.Query
                                    cmd.Parameters.AddRange(linQT.Parameters.ToArray)

                                ElseIf Qtype.QueryType = LinQTransactionObject.QueryTypes.Update Then
                                    ' AddUpdateTransactionObject stores the new object in Instance
                                    ' and the old one in EditedObject, and the names are swapped
                                    ' again here. The net effect is that GenerateUpdateStatement
                                    ' still takes its Set values from the new object and its Where
                                    ' key from the old one.
                                    Dim newObj As Object = Qtype.EditedObject
                                    Dim oldOBj As Object = Qtype.Instance
                                    linQT = GenerateUpdateStatement(oldOBj.GetType, oldOBj, newObj, True)
                                    _LastQuery = linQT.Query & vbNewLine
                                    cmd.CommandText = linQT.Query
                                    cmd.Parameters.AddRange(linQT.Parameters.ToArray)
                                ElseIf Qtype.QueryType = LinQTransactionObject.QueryTypes.Delete Then
                                    linQT = GenerateDeleteStatement(Qtype.Instance.GetType, Qtype.Instance, True)
                                    _LastQuery = linQT.Query & vbNewLine
                                    cmd.CommandText = linQT.Query
                                    cmd.Parameters.AddRange(linQT.Parameters.ToArray)
                                ElseIf Qtype.QueryType = LinQTransactionObject.QueryTypes.QueryString Then

                                    ' For a raw query, Instance holds the SQL text and Parameter
                                    ' holds the SqlParameter array passed to AddQuery.
                                    _LastQuery = Qtype.Instance.ToString & vbNewLine
                                    cmd.CommandText = Qtype.Instance.ToString
                                    If Not Qtype.Parameter Is Nothing Then
                                        cmd.Parameters.AddRange(Qtype.Parameter.ToArray)
                                    End If

                                End If
                                ' Result is overwritten on every step, so it reports only the last
                                ' statement's row count.
                                Result = cmd.ExecuteNonQuery
                                ' Cleared before the next item reuses the same command.
                                cmd.Parameters.Clear()
                            Next
                            ' Reached only after every item ran without an exception.
                            trans.Commit()
                        Catch ex As Exception
                            ' On any failure the shared queue is cleared too and the transaction
                            ' is rolled back, and a new Exception carrying the original message is
                            ' thrown in place of the original. Items already dequeued from
                            ' ObjQueue are gone either way.
                            _Queue.Clear()
                            Result = -1
                            trans.Rollback()
                            trans.Dispose()
                            Throw New Exception(ex.Message)
                        End Try

                    End Using
                End Using
                Return Result
            Case DatabaseTypes.FoxPro
                ' These types have no transactional path: Nothing converts to 0 and the queue
                ' keeps its items.
                Return Nothing

            Case DatabaseTypes.Access
                Return Nothing
            Case DatabaseTypes.Firebird
                Return Nothing
            Case DatabaseTypes.MySQL
                Return Nothing
            Case DatabaseTypes.XML
                ' LinQDataset processes the queue itself, and the file is saved only when it
                ' reports a positive count.
                Dim Result As Integer = LinQDataset.Transaction(ObjQueue)
                If Result > 0 Then
                    SaveDatabase()
                End If
                Return Result
            Case DatabaseTypes.Excel
                Return Nothing
            Case DatabaseTypes.Oracle
                Return Nothing
            Case DatabaseTypes.PostgreSQL
                Dim Result As Integer = -1
                _LastQuery = ""
                ' PostgreSQL runs through OleDb with the provider's default isolation level; the
                ' remaining steps mirror the SQL Server branch.
                Using conn As New System.Data.OleDb.OleDbConnection(ConnectionString)
                    conn.Open()
                    Dim trans As System.Data.OleDb.OleDbTransaction = conn.BeginTransaction()
                    Dim linQT As LinQParameter = Nothing
                    Using cmd As New System.Data.OleDb.OleDbCommand("", conn)
                        cmd.Transaction = trans
                        cmd.CommandType = CommandType.Text
                        Try
                            For i As Integer = 0 To ObjQueue.Count - 1
                                Dim Qtype As LinQTransactionObject = ObjQueue.Dequeue

                                If Qtype.QueryType = LinQTransactionObject.QueryTypes.Insert Then
                                    linQT = GenerateInsertStatement(Qtype.Instance.GetType, Qtype.Instance, True)
                                    ' Here LastQuery accumulates every statement of the batch, one
                                    ' per line.
                                    _LastQuery = _LastQuery & linQT.Query & vbNewLine
                                    cmd.CommandText = linQT.Query
                                    cmd.Parameters.AddRange(linQT.Parameters.ToArray)
                                ElseIf Qtype.QueryType = LinQTransactionObject.QueryTypes.Update Then
                                    Dim newObj As Object = Qtype.EditedObject
                                    Dim oldOBj As Object = Qtype.Instance
                                    linQT = GenerateUpdateStatement(oldOBj.GetType, oldOBj, newObj, True)
                                    _LastQuery = _LastQuery & linQT.Query & vbNewLine
                                    cmd.CommandText = linQT.Query
                                    cmd.Parameters.AddRange(linQT.Parameters.ToArray)
                                ElseIf Qtype.QueryType = LinQTransactionObject.QueryTypes.Delete Then
                                    linQT = GenerateDeleteStatement(Qtype.Instance.GetType, Qtype.Instance, True)
                                    _LastQuery = _LastQuery & linQT.Query & vbNewLine
                                    cmd.CommandText = linQT.Query
                                    cmd.Parameters.AddRange(linQT.Parameters.ToArray)
                                ElseIf Qtype.QueryType = LinQTransactionObject.QueryTypes.QueryString Then
                                    _LastQuery = _LastQuery & Qtype.Instance.ToString & vbNewLine
                                    cmd.CommandText = Qtype.Instance.ToString
                                    If Not Qtype.Parameter Is Nothing Then
                                        ' Only the name and value are copied, because the
                                        ' parameters queued by AddQuery are SqlParameter objects,
                                        ' which an OleDb parameter collection cannot hold.
                                        For Each p As DbParameter In Qtype.Parameter
                                            cmd.Parameters.AddWithValue(p.ParameterName, p.Value)
                                        Next
                                    End If
                                End If
                                Result = cmd.ExecuteNonQuery
                                cmd.Parameters.Clear()
                            Next
                            trans.Commit()
                        Catch ex As Exception
                            _Queue.Clear()
                            Result = -1
                            trans.Rollback()
                            trans.Dispose()
                            Throw New Exception(ex.Message)
                        End Try
                    End Using
                End Using
                Return Result
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Queues Obj for insertion; nothing runs until ExecuteTransaction.
    ''' </summary>
    Public Shared Sub AddInsertTransactionObject(ByVal Obj As Object)
        Dim LinQObject As New LinQTransactionObject
        LinQObject.Instance = Obj
        LinQObject.QueryType = LinQTransactionObject.QueryTypes.Insert
        _Queue.Enqueue(LinQObject)
    End Sub
    ''' <summary>
    ''' Queues each array element as a separate insert, in array order.
    ''' </summary>
    Public Shared Sub AddRangeInsertTransactionObject(ByVal Obj() As Object)
        For i As Integer = 0 To Obj.Count - 1

            Dim LinQObject As New LinQTransactionObject
            LinQObject.Instance = Obj(i)
            LinQObject.QueryType = LinQTransactionObject.QueryTypes.Insert
            _Queue.Enqueue(LinQObject)
        Next
    End Sub
    ''' <summary>
    ''' Instance holds the new object and EditedObject holds the old one; Transaction depends on
    ''' this placement when it builds the Update.
    ''' </summary>
    Public Shared Sub AddUpdateTransactionObject(ByVal OldObj As Object, ByVal NewObj As Object)
        Dim LinQObject As New LinQTransactionObject

        LinQObject.Instance = NewObj
        LinQObject.EditedObject = OldObj
        LinQObject.QueryType = LinQTransactionObject.QueryTypes.Update
        _Queue.Enqueue(LinQObject)
    End Sub
    ''' <summary>
    ''' Both slots hold the same object, so the row is matched by its current key.
    ''' </summary>
    Public Shared Sub AddUpdateTransactionObject(ByVal NewObj As Object)
        Dim LinQObject As New LinQTransactionObject

        LinQObject.Instance = NewObj
        LinQObject.EditedObject = NewObj
        LinQObject.QueryType = LinQTransactionObject.QueryTypes.Update
        _Queue.Enqueue(LinQObject)
    End Sub
    ''' <summary>
    ''' Pairs old and new objects by index, so both arrays must have the same nonzero length. A
    ''' length mismatch or an empty array throws before anything is queued.
    ''' </summary>
    Public Shared Sub AddRangeUpdateTransactionObject(ByVal OldObj() As Object, ByVal NewObj() As Object)
        If OldObj.Count <> NewObj.Count Then
            Throw New Exception("Total Of Old Object and New Object is difference")
        End If
        If OldObj.Count = 0 Then
            Throw New Exception("Total Of Old Object is empty")
        End If
        If NewObj.Count = 0 Then
            Throw New Exception("Total Of New Object is empty")
        End If
        For i As Integer = 0 To OldObj.Count - 1
            Dim LinQObject As New LinQTransactionObject

            LinQObject.Instance = NewObj(i)
            LinQObject.EditedObject = OldObj(i)
            LinQObject.QueryType = LinQTransactionObject.QueryTypes.Update
            _Queue.Enqueue(LinQObject)
        Next
    End Sub
    ''' <summary>
    ''' Queues each object as both its old and new value; an empty array queues nothing.
    ''' </summary>
    Public Shared Sub AddRangeUpdateTransactionObject(ByVal NewObj() As Object)


        For i As Integer = 0 To NewObj.Count - 1
            Dim LinQObject As New LinQTransactionObject

            LinQObject.Instance = NewObj(i)
            LinQObject.EditedObject = NewObj(i)
            LinQObject.QueryType = LinQTransactionObject.QueryTypes.Update
            _Queue.Enqueue(LinQObject)
        Next
    End Sub
    Public Shared Sub AddDeleteTransactionObject(ByVal Obj As Object)
        Dim LinQObject As New LinQTransactionObject
        LinQObject.Instance = Obj
        LinQObject.QueryType = LinQTransactionObject.QueryTypes.Delete
        _Queue.Enqueue(LinQObject)
    End Sub
    ''' <summary>
    ''' Queues a raw statement with optional SqlParameter values. Only Transaction's SQL Server
    ''' branch adds them as they are; the PostgreSQL branch copies their names and values.
    ''' </summary>
    Public Shared Sub AddQuery(ByVal Query As String, Optional ByVal Param() As SqlParameter = Nothing)
        Dim LinQObject As New LinQTransactionObject
        LinQObject.Instance = Query
        LinQObject.QueryType = LinQTransactionObject.QueryTypes.QueryString
        LinQObject.Parameter = Param
        _Queue.Enqueue(LinQObject)
    End Sub

    ''' <summary>
    ''' Queues each element as a separate delete, in array order.
    ''' </summary>
    Public Shared Sub AddRangeDeleteTransactionObject(ByVal Obj() As Object)
        For i As Integer = 0 To Obj.Count - 1
            Dim LinQObject As New LinQTransactionObject
            LinQObject.Instance = Obj(i)
            LinQObject.QueryType = LinQTransactionObject.QueryTypes.Delete
            _Queue.Enqueue(LinQObject)
        Next

    End Sub
    ''' <summary>
    ''' For SQL Server, runs BACKUP DATABASE with the name and target file passed as parameters, and
    ''' returns True unless ExecuteNonQuery reports 0. For XML, copies the .vdb file to
    ''' Path &amp; databaseName &amp; ".vdb", so Path needs a trailing separator. For example,
    ''' "D:\Bak\" and "Shop" give "D:\Bak\Shop.vdb". CopyFile throws if that file already exists.
    ''' </summary>
    Public Shared Function Backup(ByVal databaseName As String, ByVal Path As String) As Boolean
        ' Only SQL Server and XML are handled; any other type leaves the If without a Return and
        ' the function yields False.
        If DatabaseType = DatabaseTypes.SQLServer Then
            Dim query As String = "BACKUP DATABASE @DatabaseName TO DISK = @Path WITH NOFORMAT, NOINIT, " & _
                                  " NAME = @BackupName, SKIP, NOREWIND, NOUNLOAD, " & _
                                  " STATS = 10"

            ' The database name and target path are bound as parameters, not spliced into the
            ' text, and a Nothing value is sent as an empty string.
            Dim param() As DbParameter = {New SqlParameter("@DatabaseName", If(databaseName, "")), _
                                          New SqlParameter("@Path", If(Path, "")), _
                                          New SqlParameter("@BackupName", databaseName & "-Full Database Backup")}
            ' Any value other than 0 counts as success, including the -1 that ExecuteNonQuery
            ' gives for statements that report no row count.
            If ExecuteNonQuery(CommandType.Text, query, param) <> 0 Then
                Return True
            Else

                Return False
            End If
        ElseIf DatabaseType = DatabaseTypes.XML Then
            My.Computer.FileSystem.CopyFile(DatasetPath, Path & databaseName & ".vdb")
            Return True


        End If
    End Function
#End Region


    ''' <summary>
    ''' Discards all queued work without running it.
    ''' </summary>
    Public Shared Sub Clear()
        _Queue.Clear()
    End Sub
    ''' <summary>
    ''' Returns the live queue rather than a copy, so changes made through it alter what
    ''' ExecuteTransaction will run.
    ''' </summary>
    Public Shared ReadOnly Property QueueObject As Queue(Of LinQTransactionObject)
        Get
            Return _Queue
        End Get
    End Property



    ''' <summary>
    ''' Runs and drains the shared queue; result values and failure handling are those of
    ''' Transaction.
    ''' </summary>
    Public Shared Function ExecuteTransaction() As Integer
        Return LinQQueryBuilder.Transaction(_Queue)
    End Function
    ''' <summary>
    ''' Holds the text of the last statement built by Insert, Update, Delete or Transaction; Fill,
    ''' ExecuteReader and the other execute methods leave it unchanged.
    ''' </summary>
    Public Shared ReadOnly Property LastQuery As String
        Get
            Return _LastQuery

        End Get
    End Property


End Class
End Namespace
