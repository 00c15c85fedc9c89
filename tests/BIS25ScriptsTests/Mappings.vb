Imports System.Data.Linq.Mapping
Imports System.IO
Imports System.Reflection

''' <summary>
''' What the built program names in the database, read from ZENTAVIO's metadata: the LINQ to SQL TableAttribute and
''' ColumnAttribute mappings, the FunctionAttribute mappings with their parameters, and the procedure names DBStoreProcedure
''' holds for its callers.
''' </summary>
Public Class Mappings
    Public Class MappedColumn
        Public Name As String
        Public IsPrimaryKey As Boolean
        Public IsDbGenerated As Boolean
    End Class

    Public Shared ReadOnly Root As String = FindRoot()

    Private Shared Function FindRoot() As String
        Dim dir = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until Directory.Exists(Path.Combine(dir.FullName, "001_ZENTAVIO"))
            dir = dir.Parent
        Loop
        Return dir.FullName
    End Function

    ''' <summary>The types of the built ZENTAVIO.</summary>
    Public Shared Function Types() As IEnumerable(Of Type)
        Try
            Return GetType(ZENTAVIO.AlriVio.Query).Assembly.GetTypes()
        Catch ex As ReflectionTypeLoadException
            Return ex.Types.Where(Function(t) t IsNot Nothing)
        End Try
    End Function

    ''' <summary>Table name (without dbo.) to its mapped columns; classes, when given, gets each mapped class's table.</summary>
    Public Shared Function Tables(Optional classes As Dictionary(Of String, String) = Nothing) As Dictionary(Of String, List(Of MappedColumn))
        Dim result As New Dictionary(Of String, List(Of MappedColumn))(StringComparer.OrdinalIgnoreCase)
        For Each type In Types()
            Dim table = type.GetCustomAttribute(Of TableAttribute)(False)
            If table Is Nothing Then Continue For
            Dim name = If(table.Name, type.Name).Split("."c).Last()
            If classes IsNot Nothing Then classes(type.Name) = name
            Dim current As List(Of MappedColumn) = Nothing
            If Not result.TryGetValue(name, current) Then
                current = New List(Of MappedColumn)
                result(name) = current
            End If
            For Each member In type.GetProperties(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                Dim column = member.GetCustomAttribute(Of ColumnAttribute)()
                If column IsNot Nothing Then
                    current.Add(New MappedColumn With {.Name = If(column.Name, member.Name).Trim("["c, "]"c), .IsPrimaryKey = column.IsPrimaryKey, .IsDbGenerated = column.IsDbGenerated})
                End If
            Next
        Next
        Return result
    End Function

    ''' <summary>
    ''' Procedure name to the parameters its callers pass: the FunctionAttribute methods of ZENTAVIO (ParameterAttribute
    ''' name or argument name) and each name DBStoreProcedure hands its callers; methods, when given, gets each
    ''' FunctionAttribute method's procedure.
    ''' </summary>
    Public Shared Function Procedures(Optional methods As Dictionary(Of String, String) = Nothing) As Dictionary(Of String, HashSet(Of String))
        Dim result As New Dictionary(Of String, HashSet(Of String))(StringComparer.OrdinalIgnoreCase)
        Dim add = Sub(name As String, parameter As String)
                      name = name.Trim().Split("."c).Last()
                      If Not result.ContainsKey(name) Then result(name) = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                      If parameter IsNot Nothing Then result(name).Add(parameter)
                  End Sub
        For Each type In Types()
            For Each method In type.GetMethods(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
                Dim mapped = method.GetCustomAttribute(Of FunctionAttribute)()
                If mapped Is Nothing Then Continue For
                add(mapped.Name, Nothing)
                If methods IsNot Nothing Then methods(method.Name) = mapped.Name.Trim().Split("."c).Last()
                For Each parameter In method.GetParameters()
                    add(mapped.Name, "@" & If(parameter.GetCustomAttribute(Of ParameterAttribute)()?.Name, parameter.Name))
                Next
            Next
        Next
        For Each field In GetType(ZENTAVIO.DBStoreProcedure).GetFields(BindingFlags.Static Or BindingFlags.Public)
            If field.FieldType Is GetType(String) Then add(CStr(field.GetValue(Nothing)), Nothing)
        Next
        Return result
    End Function
End Class
