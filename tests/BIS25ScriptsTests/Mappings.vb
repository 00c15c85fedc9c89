Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' What the code names in the database, read from the sources: the LINQ to SQL TableAttribute/ColumnAttribute mappings
''' and FunctionAttribute mappings of 001_ZENTAVIO, and every procedure called with CommandType.StoredProcedure with the
''' parameters its caller passes.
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

    Public Shared Function SourceFiles(part As String) As IEnumerable(Of String)
        Return Directory.GetFiles(Path.Combine(Root, part), "*.vb", SearchOption.AllDirectories)
    End Function

    Private Shared Function Arg(args As String, name As String) As String
        Dim m = Regex.Match(args, "\[?\b" & name & "\]?\s*:=\s*(""[^""]*""|[\w.]+)", RegexOptions.IgnoreCase)
        Return If(m.Success, m.Groups(1).Value.Trim(""""c), Nothing)
    End Function

    Private Const Attr As String = "<\s*(?:Global\.)?(?:System\.Data\.Linq\.Mapping\.)?"
    Private Shared ReadOnly TableRe As New Regex(Attr & "Table(?:Attribute)?\s*\((?<args>[^)]*)\)", RegexOptions.IgnoreCase)
    Private Shared ReadOnly ClassRe As New Regex("^[ \t]*(?:<[^\r\n]*>[ \t]*)?(?:(?:Partial|Public|Friend|Private|Protected|MustInherit|NotInheritable)\s+)*(?<kw>Class|Structure)\s+\[?(?<cls>\w+)", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
    Private Shared ReadOnly ColumnRe As New Regex(Attr & "Column(?:Attribute)?\s*\((?<args>(?:[^()""]|""[^""]*""|\([^)]*\))*)\)\s*>(?:\s*_?\s*<[^>]*>)*\s*_?\s*[^\r\n]*?\bProperty\s+\[?(?<prop>\w+)", RegexOptions.IgnoreCase)

    ''' <summary>Table name (without dbo.) to its mapped columns; classes, when given, gets each mapped class's table.</summary>
    Public Shared Function Tables(Optional classes As Dictionary(Of String, String) = Nothing) As Dictionary(Of String, List(Of MappedColumn))
        Dim result As New Dictionary(Of String, List(Of MappedColumn))(StringComparer.OrdinalIgnoreCase)
        For Each file In SourceFiles("001_ZENTAVIO")
            Dim text = IO.File.ReadAllText(file)
            ' Each mark is (position, kind, match); a column belongs to the class declared last before it, and that class
            ' is a table when a TableAttribute stands between it and the class before.
            Dim marks = TableRe.Matches(text).Cast(Of Match).Select(Function(m) Tuple.Create(m.Index, "T", m)).
                Concat(ClassRe.Matches(text).Cast(Of Match).Select(Function(m) Tuple.Create(m.Groups("kw").Index, "C", m))).
                Concat(ColumnRe.Matches(text).Cast(Of Match).Select(Function(m) Tuple.Create(m.Index, "P", m))).OrderBy(Function(t) t.Item1)
            Dim pendingTable As String = Nothing
            Dim current As List(Of MappedColumn) = Nothing
            For Each mark In marks
                Select Case mark.Item2
                    Case "T"
                        pendingTable = Arg(mark.Item3.Groups("args").Value, "Name")
                    Case "C"
                        current = Nothing
                        If pendingTable IsNot Nothing Then
                            Dim name = pendingTable.Split("."c).Last()
                            If classes IsNot Nothing Then classes(mark.Item3.Groups("cls").Value) = name
                            If Not result.TryGetValue(name, current) Then
                                current = New List(Of MappedColumn)
                                result(name) = current
                            End If
                        End If
                        pendingTable = Nothing
                    Case "P"
                        If current IsNot Nothing Then
                            Dim args = mark.Item3.Groups("args").Value
                            current.Add(New MappedColumn With {
                                .Name = If(Arg(args, "Name"), mark.Item3.Groups("prop").Value).Trim("["c, "]"c),
                                .IsPrimaryKey = String.Equals(Arg(args, "IsPrimaryKey"), "true", StringComparison.OrdinalIgnoreCase),
                                .IsDbGenerated = String.Equals(Arg(args, "IsDbGenerated"), "true", StringComparison.OrdinalIgnoreCase)})
                        End If
                End Select
            Next
        Next
        Return result
    End Function

    ''' <summary>
    ''' Procedure name to the parameters its callers pass: the FunctionAttribute methods of ZENTAVIO (ParameterAttribute
    ''' name or argument name) and every name called with CommandType.StoredProcedure in any part (system procedures sp_*
    ''' aside), with the SqlParameter names set up in the calling method before the call; methods, when given, gets each
    ''' FunctionAttribute method's procedure.
    ''' </summary>
    Public Shared Function Procedures(Optional methods As Dictionary(Of String, String) = Nothing) As Dictionary(Of String, HashSet(Of String))
        Dim result As New Dictionary(Of String, HashSet(Of String))(StringComparer.OrdinalIgnoreCase)
        Dim add = Sub(name As String, parameter As String)
                      name = name.Trim().Split("."c).Last()
                      If Not result.ContainsKey(name) Then result(name) = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                      If parameter IsNot Nothing Then result(name).Add(parameter)
                  End Sub
        Dim functionRe As New Regex(Attr & "Function(?:Attribute)?\s*\(\s*Name\s*:=\s*""(?<name>[^""]+)""\s*\)\s*>(?:\s*_?\s*<[^>]*>)*\s*_?\s*Public\s+Function\s+(?<method>\w+)\((?<args>[^\r\n]*)\)\s+As", RegexOptions.IgnoreCase)
        For Each file In SourceFiles("001_ZENTAVIO")
            For Each m As Match In functionRe.Matches(IO.File.ReadAllText(file))
                add(m.Groups("name").Value, Nothing)
                If methods IsNot Nothing Then methods(m.Groups("method").Value) = m.Groups("name").Value.Trim().Split("."c).Last()
                For Each p As Match In Regex.Matches(m.Groups("args").Value, "(?:ParameterAttribute\((?:Name:=""(?<pname>\w+)"")?[^)]*\)>\s*)?ByVal\s+(?<arg>\w+)")
                    add(m.Groups("name").Value, "@" & If(p.Groups("pname").Success, p.Groups("pname").Value, p.Groups("arg").Value))
                Next
            Next
        Next

        Dim fields As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(IO.File.ReadAllText(Path.Combine(Root, "001_ZENTAVIO", "src", "DBStoreProcedure.vb")), "Shared ReadOnly (\w+) As String = ""(\w+)""")
            fields(m.Groups(1).Value) = m.Groups(2).Value
        Next
        Dim constants As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(IO.File.ReadAllText(Path.Combine(Root, "001_ZENTAVIO", "src", "AlriVio", "Query.vb")), "Private (\w+) As String = ""(@\w+)""")
            constants(m.Groups(1).Value) = m.Groups(2).Value
        Next
        Dim callRe As New Regex("CommandType\.StoredProcedure\s*,\s*_?\s*(?:DBStoreProcedure\.(?<field>\w+)|""(?<name>\w+)"")")
        Dim methodRe As New Regex("\b(?:Function|Sub)\s+\w+\s*\(")
        Dim parameterRe As New Regex("SqlParameter\(\s*(?:""(?<name>@\w+)""|(?:Me\.)?(?<constant>\w+))")
        For Each part In {"001_ZENTAVIO", "002_BIS25", "003_IxroRel", "005_GarvaRia", "006_Updater", "007_ZendeRix"}
            For Each file In SourceFiles(part)
                Dim text = IO.File.ReadAllText(file)
                Dim windowStart = 0
                For Each m As Match In callRe.Matches(text)
                    Dim name = If(m.Groups("field").Success, fields(m.Groups("field").Value), m.Groups("name").Value)
                    Dim method = methodRe.Matches(text).Cast(Of Match).LastOrDefault(Function(x) x.Index < m.Index)
                    If method IsNot Nothing Then windowStart = Math.Max(windowStart, method.Index)
                    If Not name.StartsWith("sp_", StringComparison.OrdinalIgnoreCase) Then
                        add(name, Nothing)
                        For Each p As Match In parameterRe.Matches(text.Substring(windowStart, m.Index - windowStart))
                            If p.Groups("name").Success Then
                                add(name, p.Groups("name").Value)
                            ElseIf constants.ContainsKey(p.Groups("constant").Value) Then
                                add(name, constants(p.Groups("constant").Value))
                            End If
                        Next
                    End If
                    windowStart = m.Index
                Next
                For Each m As Match In Regex.Matches(text, """exec\s+(\w+)""", RegexOptions.IgnoreCase)
                    If Not m.Groups(1).Value.StartsWith("sp_", StringComparison.OrdinalIgnoreCase) Then add(m.Groups(1).Value, Nothing)
                Next
            Next
        Next
        Return result
    End Function
End Class
