Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.SqlServer.TransactSql.ScriptDom

''' <summary>
''' The SQL of QueryList.xml's rows and of the scripts' views held against the tables and views CreateTableScript creates:
''' each names only those and their columns (aliases resolved; columns of derived tables, CTEs and select-list aliases
''' count; a source whose columns the scripts don't spell out, such as a PIVOT or a #temp table, takes any column).
''' </summary>
Public Class QueryNames
    ''' <summary>Table or view name to its columns (Nothing: any column).</summary>
    Public ReadOnly Catalog As New Dictionary(Of String, HashSet(Of String))(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Problems As New List(Of String)
    ''' <summary>The marks the callers replace as text before they run a row (the test gives them).</summary>
    Public ReadOnly TextMarkers As New HashSet(Of String)
    Private ReadOnly Ctes As New Dictionary(Of String, HashSet(Of String))(StringComparer.OrdinalIgnoreCase)
    Private Label As String

    ''' <summary>Takes the tables, then each view in script order (a view reads only what stands before it).</summary>
    Public Sub New(tableScript As String)
        Dim script = Parse(tableScript, Problems)
        For Each statement In script.Batches.SelectMany(Function(b) b.Statements)
            If TypeOf statement Is CreateTableStatement Then
                Dim table = CType(statement, CreateTableStatement)
                Catalog(table.SchemaObjectName.BaseIdentifier.Value) = Names(table.Definition.ColumnDefinitions.Select(Function(c) c.ColumnIdentifier))
            ElseIf TypeOf statement Is ViewStatementBody Then
                Dim view = CType(statement, ViewStatementBody)
                Check(view.SchemaObjectName.BaseIdentifier.Value, view)
                Catalog(view.SchemaObjectName.BaseIdentifier.Value) = If(view.Columns.Count > 0, Names(view.Columns), Output(view.SelectStatement.QueryExpression))
            End If
        Next
    End Sub

    ''' <summary>Parsed as SQL Server 2008 (TSql100Parser); each parse error goes to problems.</summary>
    Public Shared Function Parse(sql As String, problems As List(Of String), Optional label As String = "") As TSqlScript
        Dim errors As IList(Of ParseError) = Nothing
        Dim script = CType(New TSql100Parser(True).Parse(New StringReader(sql), errors), TSqlScript)
        problems.AddRange(errors.Select(Function(e) $"{label}: line {e.Line}: {e.Message}"))
        Return script
    End Function

    ''' <summary>
    ''' Checks one QueryText as GetXMLQuery (Query.XMLQuery.vb) hands it out: #lock# removed or made an XLOCK hint, both of
    ''' which must parse. A text mark (one the callers replace, or GetXMLQuery's pivot column list @PivotTbl) stands where
    ''' its caller puts SQL: the row must parse with the marks as they are (values), or with each @where... mark left out
    ''' (a WHERE clause that may be empty; after WHERE, AND, OR or ON a condition) and each other read as a name (a table,
    ''' column list or alias).
    ''' </summary>
    Public Sub CheckQuery(id As String, text As String)
        Dim marks = TextMarkers.Concat({"@PivotTbl"}).Distinct.Where(Function(m) Regex.IsMatch(text, Regex.Escape(m) & "\b")).ToList
        Dim named = marks.Aggregate(text, Function(t, m) Regex.Replace(t, "((?i:\b(?:WHERE|AND|OR|ON))\s+)?" & Regex.Escape(m) & "\b",
            Function(x) x.Groups(1).Value & If(Not m.StartsWith("@where"), "[" & m & "]", If(x.Groups(1).Success, "1 = 1", ""))))
        Dim first As List(Of String) = Nothing
        For Each attempt In {text, named}.Distinct
            Dim errors As New List(Of String)
            Dim tree = Parse(attempt.Replace("#lock#", ""), errors, "ID " & id)
            If attempt.Contains("#lock#") Then Parse(attempt.Replace("#lock#", " WITH (XLOCK) "), errors, "ID " & id & " (#lock# as WITH (XLOCK))")
            If errors.Count = 0 Then
                Check("ID " & id, tree)
                If tree.Batches.Count = 0 Then Problems.Add($"ID {id}: no SQL")
                Return
            End If
            If first Is Nothing Then first = errors
        Next
        Problems.AddRange(first)
    End Sub

    Public Sub Check(label As String, fragment As TSqlFragment)
        Me.Label = label
        Ctes.Clear()
        fragment.Accept(New Walker(Me))
    End Sub

    Private Sub Problem(text As String)
        If Not Problems.Contains(Label & ": " & text) Then Problems.Add(Label & ": " & text)
    End Sub

    Private Shared Function Names(identifiers As IEnumerable(Of Identifier)) As HashSet(Of String)
        Return New HashSet(Of String)(identifiers.Select(Function(i) i.Value), StringComparer.OrdinalIgnoreCase)
    End Function

    ''' <summary>The column names a query returns (Nothing when a star takes a source of unknown columns).</summary>
    Private Function Output(query As QueryExpression) As HashSet(Of String)
        If TypeOf query Is QueryParenthesisExpression Then Return Output(CType(query, QueryParenthesisExpression).QueryExpression)
        If TypeOf query Is BinaryQueryExpression Then Return Output(CType(query, BinaryQueryExpression).FirstQueryExpression)
        Dim spec = CType(query, QuerySpecification)
        Dim from = Sources(spec)
        Dim result As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each element In spec.SelectElements
            If TypeOf element Is SelectStarExpression Then
                Dim qualifier = CType(element, SelectStarExpression).Qualifier
                For Each source In from.Where(Function(s) qualifier Is Nothing OrElse String.Equals(s.Key, qualifier.Identifiers.Last.Value, StringComparison.OrdinalIgnoreCase))
                    If source.Value Is Nothing Then Return Nothing
                    result.UnionWith(source.Value)
                Next
            ElseIf TypeOf element Is SelectScalarExpression Then
                Dim scalar = CType(element, SelectScalarExpression)
                If scalar.ColumnName IsNot Nothing Then
                    result.Add(scalar.ColumnName.Value)
                ElseIf TypeOf scalar.Expression Is ColumnReferenceExpression AndAlso CType(scalar.Expression, ColumnReferenceExpression).MultiPartIdentifier IsNot Nothing Then
                    result.Add(CType(scalar.Expression, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last.Value)
                End If
            End If
        Next
        Return result
    End Function

    ''' <summary>The FROM clause's sources: the name each is reached by (alias or table name) to its columns.</summary>
    Private Function Sources(spec As QuerySpecification) As Dictionary(Of String, HashSet(Of String))
        Dim result As New Dictionary(Of String, HashSet(Of String))(StringComparer.OrdinalIgnoreCase)
        If spec.FromClause IsNot Nothing Then
            For Each reference In spec.FromClause.TableReferences
                AddSource(reference, result)
            Next
        End If
        Return result
    End Function

    Private Sub AddSource(reference As TableReference, result As Dictionary(Of String, HashSet(Of String)))
        If TypeOf reference Is JoinTableReference Then
            AddSource(CType(reference, JoinTableReference).FirstTableReference, result)
            AddSource(CType(reference, JoinTableReference).SecondTableReference, result)
        ElseIf TypeOf reference Is JoinParenthesisTableReference Then
            AddSource(CType(reference, JoinParenthesisTableReference).Join, result)
        ElseIf TypeOf reference Is NamedTableReference Then
            Dim named = CType(reference, NamedTableReference)
            Dim name = named.SchemaObject.BaseIdentifier.Value
            Dim columns As HashSet(Of String) = Nothing
            If Not Ctes.TryGetValue(name, columns) Then Catalog.TryGetValue(name, columns)
            result(If(named.Alias?.Value, name)) = columns
        ElseIf TypeOf reference Is QueryDerivedTable Then
            Dim derived = CType(reference, QueryDerivedTable)
            result(derived.Alias.Value) = If(derived.Columns.Count > 0, Names(derived.Columns), Output(derived.QueryExpression))
        Else
            Dim aliased = TryCast(reference, TableReferenceWithAlias)
            result(If(aliased?.Alias?.Value, "?" & result.Count)) = Nothing
        End If
    End Sub

    ''' <summary>Walks a statement with the sources of each enclosing SELECT in reach, innermost first.</summary>
    Private Class Walker
        Inherits TSqlFragmentVisitor
        Private ReadOnly Owner As QueryNames
        Private ReadOnly Scopes As New Stack(Of Tuple(Of Dictionary(Of String, HashSet(Of String)), HashSet(Of String)))
        Private ReadOnly NotColumns As New HashSet(Of TSqlFragment)

        Public Sub New(owner As QueryNames)
            Me.Owner = owner
        End Sub

        Public Overrides Sub Visit(node As StatementWithCtesAndXmlNamespaces)
            If node.WithCtesAndXmlNamespaces Is Nothing Then Return
            For Each cte In node.WithCtesAndXmlNamespaces.CommonTableExpressions
                Owner.Ctes(cte.ExpressionName.Value) = If(cte.Columns.Count > 0, Names(cte.Columns), Owner.Output(cte.QueryExpression))
            Next
        End Sub

        Public Overrides Sub Visit(node As NamedTableReference)
            Dim name = node.SchemaObject.BaseIdentifier.Value
            If Not (Owner.Ctes.ContainsKey(name) OrElse Owner.Catalog.ContainsKey(name) OrElse name.StartsWith("#") OrElse name.StartsWith("@")) Then Owner.Problem("no table or view " & name)
        End Sub

        ''' <summary>The date part DATEADD, DATEDIFF, DATEPART and DATENAME take first parses as a column.</summary>
        Public Overrides Sub Visit(node As FunctionCall)
            If {"DATEADD", "DATEDIFF", "DATEPART", "DATENAME"}.Contains(node.FunctionName.Value.ToUpperInvariant) AndAlso node.Parameters.Count > 0 Then NotColumns.Add(node.Parameters(0))
        End Sub

        Public Overrides Sub ExplicitVisit(node As QuerySpecification)
            Dim aliases = node.SelectElements.OfType(Of SelectScalarExpression).Where(Function(s) s.ColumnName IsNot Nothing).Select(Function(s) s.ColumnName.Value)
            Scopes.Push(Tuple.Create(Owner.Sources(node), New HashSet(Of String)(aliases, StringComparer.OrdinalIgnoreCase)))
            MyBase.ExplicitVisit(node)
            Scopes.Pop()
        End Sub

        Public Overrides Sub Visit(node As ColumnReferenceExpression)
            If node.MultiPartIdentifier Is Nothing OrElse node.ColumnType <> ColumnType.Regular OrElse Scopes.Count = 0 OrElse NotColumns.Contains(node) Then Return
            Dim parts = node.MultiPartIdentifier.Identifiers
            Dim column = parts.Last.Value
            If column.StartsWith("@") Then Return
            If parts.Count = 1 Then
                If Not Scopes.Any(Function(s) s.Item2.Contains(column) OrElse s.Item1.Values.Any(Function(c) c Is Nothing OrElse c.Contains(column))) Then Owner.Problem("no column " & column)
            Else
                Dim qualifier = parts(parts.Count - 2).Value
                Dim scope = Scopes.FirstOrDefault(Function(s) s.Item1.ContainsKey(qualifier))
                If scope Is Nothing Then
                    Owner.Problem($"{qualifier}.{column}: no table or alias {qualifier} in reach")
                ElseIf scope.Item1(qualifier) IsNot Nothing AndAlso Not scope.Item1(qualifier).Contains(column) Then
                    Owner.Problem($"no column {qualifier}.{column}")
                End If
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The query IDs the code reads, each with the names it is read by: every member of the built EnumSelectInheritType,
    ''' QueryType and EnumXMLQueryFileName, the enums the code looks its rows up by.
    ''' </summary>
    Public Shared Function CodeIds() As Dictionary(Of Integer, HashSet(Of String))
        Dim result As New Dictionary(Of Integer, HashSet(Of String))
        For Each numbers In {GetType(ZENTAVIO.AlriVio.Query.EnumSelectInheritType), GetType(ZENTAVIO.AlriVio.Query.QueryType), GetType(ZENTAVIO.AlriVio.Query.EnumXMLQueryFileName)}
            For Each name In [Enum].GetNames(numbers)
                Dim id = Convert.ToInt32([Enum].Parse(numbers, name))
                If Not result.ContainsKey(id) Then result(id) = New HashSet(Of String)
                result(id).Add(name)
            Next
        Next
        Return result
    End Function
End Class
