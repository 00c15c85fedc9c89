Imports HarmonyLib
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit

''' <summary>
''' BIS25's database scripts, as My.Resources serves them (Resources.resx naming the .sql files), parsed with the T-SQL
''' parser and held against what the code names.
''' </summary>
Public Class ScriptsTests
    Private Shared ReadOnly ResourceFolder As String = Path.Combine(Mappings.Root, "002_BIS25", "src", "My", "Resources")

    ''' <summary>The string resources of Resources.resx: name to the text of the file it names.</summary>
    Private Shared Function Scripts() As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For Each item In XDocument.Load(Path.Combine(ResourceFolder, "Resources.resx")).Root.Elements("data")
            Dim value = item.Element("value").Value.Split(";"c)
            If CStr(item.Attribute("type")) Like "System.Resources.ResXFileRef,*" AndAlso value(1).StartsWith("System.String,") Then
                result(item.Attribute("name").Value) = File.ReadAllText(Path.Combine(ResourceFolder, value(0)))
            End If
        Next
        Return result
    End Function

    ''' <summary>Parsed as SQL Server 2008 (TSql100Parser), the oldest server the licence names (CustomerLicense.DbTypes.SQL2008).</summary>
    Private Shared Function Parse(name As String, sql As String) As TSqlScript
        Dim errors As New List(Of String)
        Dim script = QueryNames.Parse(sql, errors, name)
        Assert.True(errors.Count = 0, String.Join("; ", errors))
        Return script
    End Function

    Friend Class Collector
        Inherits TSqlFragmentVisitor
        Public ReadOnly Fragments As New List(Of TSqlFragment)
        Public Overloads Overrides Sub Visit(fragment As TSqlFragment)
            Fragments.Add(fragment)
        End Sub
    End Class

    Private Shared Function All(Of T As TSqlFragment)(fragment As TSqlFragment) As List(Of T)
        Dim c As New Collector
        fragment.Accept(c)
        Return c.Fragments.OfType(Of T).ToList
    End Function

    <Fact>
    Public Sub ProgramServesTheScriptsAtRunTime()
        ' BIS25.exe as built, read the way its My.Resources reads them.
        Dim program = Reflection.Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BIS25.exe"))
        Dim resources As New Resources.ResourceManager("BIS25.Resources", program)
        For Each script In Scripts()
            Assert.Equal(script.Value, resources.GetString(script.Key))
        Next
        Assert.Equal(8, Scripts().Count)
    End Sub

    <Fact>
    Public Sub EveryScriptMyResourcesDeclaresParses()
        Dim declared = Type.GetType("BIS25.My.Resources.Resources, BIS25", True).GetProperties(Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).
            Where(Function(p) p.PropertyType Is GetType(String)).Select(Function(p) p.Name).ToList
        Dim served = Scripts()
        Assert.NotEmpty(declared)
        Assert.Equal(declared.OrderBy(Function(n) n), served.Keys.OrderBy(Function(n) n))
        For Each script In served
            Dim tree = Parse(script.Key, script.Value)
            ' All but the two run through SMO (CreateDBForm and DatabaseForm) or split on GO (UpgradeProgressForm) go to SqlCommand, which knows no GO.
            If script.Key <> "CreateTableScript" AndAlso script.Key <> "CreateSPScript" Then
                Assert.True(tree.Batches.Count = 1, script.Key & " must be one batch")
            End If
        Next
    End Sub

    ''' <summary>A mapped name the program only reads may stand as a view returning every mapped column (no key, no identity).</summary>
    <Fact>
    Public Sub CreateTableScriptHoldsEveryMappedTableWithItsColumnsKeysAndIdentities()
        Dim created = All(Of CreateTableStatement)(Parse("CreateTableScript", Scripts()("CreateTableScript"))).
            ToDictionary(Function(t) t.SchemaObjectName.BaseIdentifier.Value, StringComparer.OrdinalIgnoreCase)
        Dim views = New QueryNames(Scripts()("CreateTableScript")).Catalog
        Dim mapped = Mappings.Tables()
        Assert.NotEmpty(mapped)
        Assert.Contains("ProductSerialNumberInheritView", mapped.Keys.Where(Function(t) Not created.ContainsKey(t)))
        For Each table In mapped
            If Not created.ContainsKey(table.Key) Then
                Assert.True(views.ContainsKey(table.Key), "no table or view " & table.Key)
                For Each column In table.Value
                    Assert.True(views(table.Key).Contains(column.Name) AndAlso Not column.IsPrimaryKey AndAlso Not column.IsDbGenerated, $"view column {table.Key}.{column.Name}")
                Next
                Continue For
            End If
            Dim definition = created(table.Key).Definition
            Dim columns = definition.ColumnDefinitions.ToDictionary(Function(c) c.ColumnIdentifier.Value, StringComparer.OrdinalIgnoreCase)
            Dim key = definition.TableConstraints.OfType(Of UniqueConstraintDefinition).Where(Function(c) c.IsPrimaryKey).
                SelectMany(Function(c) c.Columns.Select(Function(k) k.Column.MultiPartIdentifier.Identifiers.Last.Value)).ToList
            For Each column In table.Value
                Assert.True(columns.ContainsKey(column.Name), $"no column {table.Key}.{column.Name}")
                Assert.True(column.IsPrimaryKey = key.Contains(column.Name, StringComparer.OrdinalIgnoreCase), $"primary key {table.Key}.{column.Name}")
                If column.IsDbGenerated Then Assert.True(columns(column.Name).IdentityOptions IsNot Nothing, $"identity {table.Key}.{column.Name}")
            Next
        Next
    End Sub

    ''' <summary>
    ''' The query IDs the code reads by the built enums (EnumSelectInheritType, QueryType, EnumXMLQueryFileName) find their
    ''' rows in QueryList.xml as the program loads it (Query's ReadQueryDataset, the row found by ID as GetXMLQuery finds
    ''' it): a member named as a row is numbered as that row, and each row a member numbers, and each view of the scripts,
    ''' parses and names only tables, views and columns the scripts create.
    ''' </summary>
    <Fact>
    Public Sub EveryQueryTheCodeReadsHasARowNamingOnlyTablesAndColumnsOfTheScripts()
        Dim program = New ZENTAVIO.AlriVio.Query(Path.Combine(Mappings.Root, "002_BIS25", "src"))
        Dim rows = program.QueryListDataset.Tables(0)
        Dim ids = QueryNames.CodeIds()
        Assert.StartsWith("SELECT Customers.*", program.GetXMLQuery(ZENTAVIO.AlriVio.Query.EnumSelectInheritType.CustomerInherit))
        Dim names As New QueryNames(Scripts()("CreateTableScript"))
        ' The marks the callers replace as text: each @name a row holds, which the row may read as a name.
        names.TextMarkers.UnionWith(rows.Rows.Cast(Of DataRow).SelectMany(Function(r) Regex.Matches(r.Item(2).ToString, "(?<!@)@\w+").Cast(Of Match).Select(Function(m) m.Value)))
        Dim numbered = 0
        For Each row As DataRow In rows.Rows
            For Each id In ids.Where(Function(i) i.Value.Contains(row.Item(1).ToString, StringComparer.OrdinalIgnoreCase))
                If id.Key <> CInt(row.Item(0)) Then names.Problems.Add($"{String.Join(" / ", id.Value)} is {id.Key}, its row {row.Item(1)} is ID {row.Item(0)}")
            Next
            If ids.ContainsKey(CInt(row.Item(0))) Then
                names.CheckQuery(row.Item(0).ToString, row.Item(2).ToString)
                numbered += 1
            End If
        Next
        Assert.True(numbered > 250, numbered & " rows numbered by the enums")
        Assert.True(names.Problems.Count = 0, String.Join(vbLf, names.Problems))
    End Sub

    ''' <summary>
    ''' The paid-invoice profit reports (AdvanceReportForm, CreateLabaRugiFakturLunasAVG/FIFOReport) count each paid sale once:
    ''' they join it to one of its payment lines, the one a TOP 1 subquery picks, so its lines' figures are summed once.
    ''' </summary>
    <Theory>
    <InlineData(109)>
    <InlineData(110)>
    Public Sub PaidInvoiceReportsJoinEachSaleToOneOfItsPaymentLines(id As Integer)
        Dim text = New ZENTAVIO.AlriVio.Query(Path.Combine(Mappings.Root, "002_BIS25", "src")).QueryListDataset.Tables(0).Rows.Find(id).Item(2).ToString
        Dim join = All(Of QualifiedJoin)(Parse("ID " & id, text.Replace("#lock#", ""))).
            Single(Function(j) TryCast(j.SecondTableReference, NamedTableReference)?.SchemaObject.BaseIdentifier.Value = "CustomerPaymentDetails")
        Dim condition = TryCast(join.SearchCondition, BooleanComparisonExpression)
        Dim picked = TryCast(condition?.SecondExpression, ScalarSubquery)
        Assert.True(picked IsNot Nothing, $"ID {id} joins every payment line of a sale")
        Assert.Equal("CustomerPaymentDetailNo", CType(condition.FirstExpression, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last.Value)
        Assert.Equal("1", CType(CType(picked.QueryExpression, QuerySpecification).TopRowFilter.Expression, IntegerLiteral).Value)
    End Sub

    ''' <summary>
    ''' Stands in for SQL Server behind the data layer's saves and deletes: each procedure one sends is noted with the names
    ''' of the parameters it passes, and stops that call; a transaction does nothing, any other command sends nothing, and a
    ''' connection or a message is a failure of that call.
    ''' </summary>
    Private Class ProcedureCalls
        Public Shared ReadOnly Passed As New Dictionary(Of String, HashSet(Of String))(StringComparer.OrdinalIgnoreCase)

        Private Class Sent
            Inherits Exception
        End Class

        Private Shared Function Sending(cmdType As CommandType, cmdText As String, commandParameters As Data.Common.DbParameter(), ByRef __result As Integer) As Boolean
            If cmdType <> CommandType.StoredProcedure Then Return False
            If Not Passed.ContainsKey(cmdText) Then Passed(cmdText) = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Passed(cmdText).UnionWith(If(commandParameters, {}).Select(Function(p) p.ParameterName))
            Throw New Sent
        End Function

        Private Shared Function Done(ByRef __result As Boolean) As Boolean
            __result = True
            Return False
        End Function

        Private Shared Function Skip() As Boolean
            Return False
        End Function

        Private Shared Function Shown() As Boolean
            Throw New InvalidOperationException("a message is shown")
        End Function

        Private Shared Function Connecting() As Boolean
            Throw New InvalidOperationException("no SQL Server here")
        End Function

        ''' <summary>An argument of the given type: one new record in a list, a new record, "1", 1, True, today, or Nothing.</summary>
        Private Shared Function Argument(type As Type) As Object
            If type.IsByRef Then type = type.GetElementType
            If type Is GetType(String) Then Return "1"
            If type Is GetType(Boolean) Then Return True
            If type Is GetType(Date) Then Return Today
            If type.IsEnum Then Return [Enum].GetValues(type).GetValue(0)
            If type.IsPrimitive OrElse type Is GetType(Decimal) Then Return Convert.ChangeType(1, type)
            If Nullable.GetUnderlyingType(type) IsNot Nothing Then Return Argument(Nullable.GetUnderlyingType(type))
            If type.IsGenericType AndAlso type.GetGenericTypeDefinition Is GetType(List(Of )) AndAlso type.GetGenericArguments()(0).GetConstructor(Type.EmptyTypes) IsNot Nothing Then
                Dim list = CType(Activator.CreateInstance(type), IList)
                list.Add(Activator.CreateInstance(type.GetGenericArguments()(0)))
                Return list
            End If
            If type.IsClass AndAlso type.Namespace = "ZENTAVIO" AndAlso type.GetConstructor(Type.EmptyTypes) IsNot Nothing Then Return Activator.CreateInstance(type)
            Return Nothing
        End Function

        ''' <summary>Runs each public save and delete of Query (Save..., Delete..., MultiDelete...) on one new record, every module allowed.</summary>
        Public Shared Sub Run()
            Passed.Clear()
            Dim framework = GetType(IxroRel.AdoNetOOP.SQLFramework)
            Dim patches As New HarmonyLib.Harmony("BIS25ScriptsTests.ProcedureCalls")
            Try
                patches.Patch(AccessTools.Method(framework, "ExecuteNonQuery", {GetType(CommandType), GetType(String), GetType(Data.Common.DbParameter()), GetType(Boolean)}), New HarmonyMethod(GetType(ProcedureCalls), NameOf(Sending)))
                patches.Patch(AccessTools.Method(framework, "BeginTransaction", Type.EmptyTypes), New HarmonyMethod(GetType(ProcedureCalls), NameOf(Done)))
                patches.Patch(AccessTools.Method(framework, "BeginTransaction", {GetType(System.Data.IsolationLevel)}), New HarmonyMethod(GetType(ProcedureCalls), NameOf(Done)))
                For Each name In {"Commit", "RollBack"}
                    patches.Patch(AccessTools.Method(framework, name), New HarmonyMethod(GetType(ProcedureCalls), NameOf(Skip)))
                Next
                patches.Patch(AccessTools.Method(GetType(Microsoft.VisualBasic.Interaction), "MsgBox"), New HarmonyMethod(GetType(ProcedureCalls), NameOf(Shown)))
                For Each show In GetType(Windows.Forms.MessageBox).GetMethods.Where(Function(m) m.Name = "Show")
                    patches.Patch(show, New HarmonyMethod(GetType(ProcedureCalls), NameOf(Shown)))
                Next
                patches.Patch(AccessTools.Method(GetType(System.Data.SqlClient.SqlConnection), "Open"), New HarmonyMethod(GetType(ProcedureCalls), NameOf(Connecting)))
                Dim SQL As New ZENTAVIO.AlriVio.Query("Data Source=127.0.0.1,1;User ID=u;Password=p", Path.Combine(Mappings.Root, "002_BIS25", "src"))
                Dim modules = [Enum].GetValues(GetType(ZENTAVIO.AlriVio.Query.ModuleItemTypes)).Cast(Of Integer).Distinct.ToList
                SQL.LoginUser = New ZENTAVIO.User With {.UserName = "admin"}
                SQL.AllModule = modules.Select(Function(m) New ZENTAVIO.Module With {.ModuleNo = m}).ToList
                SQL.LoginRoleModule = modules.Select(Function(m) New ZENTAVIO.RoleModule With {.ModuleNo = m, .IsDeleteAllowed = ZENTAVIO.AlriVio.Query.AuthorizeType.Allow}).ToList
                For Each method In GetType(ZENTAVIO.AlriVio.Query).GetMethods(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.DeclaredOnly).
                    Where(Function(m) (m.Name.StartsWith("Save") OrElse m.Name.StartsWith("Delete") OrElse m.Name.StartsWith("MultiDelete")) AndAlso Not m.ContainsGenericParameters).OrderBy(Function(m) m.ToString)
                    Try
                        method.Invoke(SQL, method.GetParameters.Select(Function(p) Argument(p.ParameterType)).ToArray)
                    Catch ex As Exception
                    End Try
                Next
            Finally
                patches.UnpatchAll("BIS25ScriptsTests.ProcedureCalls")
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Each procedure name DBStoreProcedure hands its callers, and each LINQ to SQL FunctionAttribute procedure with the
    ''' parameters its method passes, stands in CreateSPScript, with the parameters each of Query's saves and deletes passes
    ''' when run on one new record (those that reach their procedure without reading the database first); CalculateFifo and
    ''' RestoreCOGSFifoOutDetail are names no caller passes (Query recalculates FIFO costs in its own code).
    ''' </summary>
    <Fact>
    Public Sub CreateSPScriptHoldsEveryCalledProcedureWithTheParametersItsCallersPass()
        Dim created = All(Of ProcedureStatementBody)(Parse("CreateSPScript", Scripts()("CreateSPScript"))).
            ToDictionary(Function(p) p.ProcedureReference.Name.BaseIdentifier.Value.Trim(), StringComparer.OrdinalIgnoreCase)
        Dim called = Mappings.Procedures()
        ProcedureCalls.Run()
        Assert.True(ProcedureCalls.Passed.Count > 100, ProcedureCalls.Passed.Count & " procedures sent")
        For Each sent In ProcedureCalls.Passed.Where(Function(p) called.ContainsKey(p.Key))
            called(sent.Key).UnionWith(sent.Value)
        Next
        Assert.Contains("SPLogin", called.Keys)
        Assert.Contains("SaveAdjustmentWithSP", called.Keys)
        For Each procedure In called.Where(Function(p) p.Key <> ZENTAVIO.DBStoreProcedure.CalculateFifo AndAlso p.Key <> ZENTAVIO.DBStoreProcedure.RestoreCOGSFifoOutDetail)
            Assert.True(created.ContainsKey(procedure.Key), "no procedure " & procedure.Key)
            Dim declared = created(procedure.Key).Parameters.Select(Function(p) p.VariableName.Value).ToList
            For Each parameter In procedure.Value
                Assert.True(declared.Contains(parameter, StringComparer.OrdinalIgnoreCase), $"{procedure.Key} lacks {parameter}")
            Next
        Next
    End Sub

    <Fact>
    Public Sub ScriptsWriteAndReadOnlyTablesAndColumnsTheTableScriptCreates()
        Dim served = Scripts()
        Dim created = All(Of CreateTableStatement)(Parse("CreateTableScript", served("CreateTableScript"))).ToDictionary(
            Function(t) t.SchemaObjectName.BaseIdentifier.Value, Function(t) t.Definition.ColumnDefinitions.Select(Function(c) c.ColumnIdentifier.Value).ToList, StringComparer.OrdinalIgnoreCase)
        Dim reads As New QueryNames(served("CreateTableScript"))
        Dim readable = reads.Catalog
        Dim name = Function(t As NamedTableReference) t.SchemaObject.BaseIdentifier.Value
        Dim column = Function(c As ColumnReferenceExpression) c.MultiPartIdentifier.Identifiers.Last.Value
        For Each script In {"CreateSPScript", "MasterDefault", "LicenceValidate"}
            Dim tree = Parse(script, served(script))
            reads.Check(script, tree)
            Dim cteNames = All(Of CommonTableExpression)(tree).Select(Function(c) c.ExpressionName.Value).ToList
            For Each table In All(Of NamedTableReference)(tree).Where(Function(t) Not cteNames.Contains(name(t)))
                Assert.True(readable.ContainsKey(name(table)), $"{script}: no table or view {name(table)}")
            Next
            For Each insert In All(Of InsertSpecification)(tree)
                Dim target = name(CType(insert.Target, NamedTableReference))
                For Each c In insert.Columns
                    Assert.True(created(target).Contains(column(c), StringComparer.OrdinalIgnoreCase), $"{script}: no column {target}.{column(c)}")
                Next
            Next
            For Each update In All(Of UpdateSpecification)(tree)
                Dim target = name(CType(update.Target, NamedTableReference))
                For Each c In update.SetClauses.OfType(Of AssignmentSetClause)
                    Assert.True(created(target).Contains(column(c.Column), StringComparer.OrdinalIgnoreCase), $"{script}: no column {target}.{column(c.Column)}")
                Next
            Next
        Next
        Assert.True(reads.Problems.Count = 0, String.Join(vbLf, reads.Problems))
    End Sub

    ''' <summary>
    ''' Stands in for SQL Server behind a LINQ to SQL procedure call (DataContext.ExecuteMethodCall): the procedure called,
    ''' and its result sets, one row each, noting the entity type the caller reads from each in turn.
    ''' </summary>
    Private Class ResultSets
        Implements Data.Linq.IMultipleResults, Data.Linq.IExecuteResult
        Public Shared Procedure As String
        Public Shared ReadOnly Read As New List(Of Type)

        Private Shared Function Called(methodInfo As Reflection.MethodInfo, ByRef __result As Data.Linq.IExecuteResult) As Boolean
            Procedure = Reflection.CustomAttributeExtensions.GetCustomAttribute(Of Data.Linq.Mapping.FunctionAttribute)(methodInfo).Name.Split("."c).Last.Trim
            __result = New ResultSets
            Return False
        End Function

        Public Function GetResult(Of TElement)() As IEnumerable(Of TElement) Implements Data.Linq.IMultipleResults.GetResult
            Read.Add(GetType(TElement))
            Return {Activator.CreateInstance(Of TElement)()}
        End Function

        Public ReadOnly Property ReturnValue As Object Implements Data.Linq.IMultipleResults.ReturnValue, Data.Linq.IExecuteResult.ReturnValue
            Get
                Return Me
            End Get
        End Property

        Public Function GetParameterValue(parameterIndex As Integer) As Object Implements Data.Linq.IExecuteResult.GetParameterValue
            Return Nothing
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>Runs Query.SelectLoadDetailUsingSP for load, the procedure call standing in as above.</summary>
        Public Shared Sub Run(load As ZENTAVIO.AlriVio.Query.EnumSelectStoreProcedure)
            Procedure = Nothing
            Read.Clear()
            Dim patches As New HarmonyLib.Harmony("BIS25ScriptsTests.ResultSets")
            Try
                patches.Patch(HarmonyLib.AccessTools.Method(GetType(Data.Linq.DataContext), "ExecuteMethodCall"), New HarmonyLib.HarmonyMethod(GetType(ResultSets), NameOf(Called)))
                Dim SQL As New ZENTAVIO.AlriVio.Query("Data Source=127.0.0.1,1;User ID=u;Password=p", Path.Combine(Mappings.Root, "002_BIS25", "src"))
                SQL.SelectLoadDetailUsingSP(load, "1")
            Finally
                patches.UnpatchAll("BIS25ScriptsTests.ResultSets")
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Query.SelectLoadDetailUsingSP reads each load procedure's result sets in turn as entity types: run for each load, the
    ''' tables of the types it reads stand in the order the procedure's SELECTs return them.
    ''' </summary>
    <Fact>
    Public Sub LoadProceduresReturnTheResultSetsTheirCallerReadsInItsOrder()
        Dim procedures = All(Of ProcedureStatementBody)(Parse("CreateSPScript", Scripts()("CreateSPScript"))).
            ToDictionary(Function(p) p.ProcedureReference.Name.BaseIdentifier.Value.Trim(), StringComparer.OrdinalIgnoreCase)
        Dim classes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Mappings.Tables(classes)
        Dim ran As New List(Of String)
        For Each load In [Enum].GetValues(GetType(ZENTAVIO.AlriVio.Query.EnumSelectStoreProcedure)).Cast(Of ZENTAVIO.AlriVio.Query.EnumSelectStoreProcedure)
            ResultSets.Run(load)
            If ResultSets.Procedure Is Nothing Then Continue For
            ran.Add(ResultSets.Procedure)
            Dim read = ResultSets.Read.Select(Function(t) classes(t.Name)).ToList
            Dim selected = All(Of SelectStatement)(procedures(ResultSets.Procedure)).
                Select(Function(q) CType(CType(q.QueryExpression, QuerySpecification).FromClause.TableReferences.Single, NamedTableReference).SchemaObject.BaseIdentifier.Value).ToList
            Assert.True(read.SequenceEqual(selected, StringComparer.OrdinalIgnoreCase), $"{load} reads {String.Join(", ", read)} from {ResultSets.Procedure}, which returns {String.Join(", ", selected)}")
        Next
        Assert.Contains("SPLogin", ran)
        Assert.Contains("SPLoadAdjustment", ran)
    End Sub

    ''' <summary>The callers put names and paths in place of these marks as text before they run the script.</summary>
    <Theory>
    <InlineData("CreateDBScript", "@dbname=Shop|@path=C:\Data\Shop", "Shop", "C:\Data\Shop.mdf|C:\Data\Shop_log.ldf")>
    <InlineData("AttachScript", "@dbname=Shop|@mdfpath=C:\Data\Shop.mdf|@ldfpath=C:\Data\Shop_log.ldf", "Shop", "C:\Data\Shop.mdf|C:\Data\Shop_log.ldf")>
    <InlineData("DropDatabase", "@dbname=Shop", "Shop", "Shop")>
    <InlineData("CreateNewDatabase", "@path=C:\Data\tmpShop", "", "C:\Data\tmpShop")>
    Public Sub DatabaseScriptsTakeTheNamesTheirCallersPutIn(resource As String, marks As String, database As String, literals As String)
        Dim sql = Scripts()(resource)
        For Each mark In marks.Split("|"c)
            Dim pair = mark.Split("="c)
            Assert.Contains(pair(0), sql)
            sql = sql.Replace(pair(0), pair(1))
        Next
        Dim tree = Parse(resource, sql)
        If database <> "" Then
            Dim names = All(Of CreateDatabaseStatement)(tree).Select(Function(s) s.DatabaseName.Value).
                Concat(All(Of DropDatabaseStatement)(tree).SelectMany(Function(s) s.Databases.Select(Function(d) d.Value)))
            Assert.Equal({database}, names.Distinct())
        End If
        Dim strings = All(Of StringLiteral)(tree).Select(Function(s) s.Value).ToList
        For Each literal In literals.Split("|"c)
            Assert.Contains(literal, strings)
        Next
        If resource = "AttachScript" Then Assert.Equal(AttachMode.Attach, All(Of CreateDatabaseStatement)(tree).Single.AttachMode)
    End Sub

    ''' <summary>
    ''' Stands in for SQL Server behind CreateDBForm's OK: the database is made, the scripts run, and each SqlFramework
    ''' ExecuteNonQuery is noted with the names of the parameters it passes.
    ''' </summary>
    Private Class NewDatabase
        Public Shared ReadOnly Sent As New List(Of Tuple(Of String, List(Of String)))

        Private Shared Function Skip() As Boolean
            Return False
        End Function

        Private Shared Function Done(ByRef __result As Boolean) As Boolean
            __result = True
            Return False
        End Function

        Private Shared Function Sending(cmdText As String, commandParameters As Data.Common.DbParameter(), ByRef __result As Integer) As Boolean
            Sent.Add(Tuple.Create(cmdText, If(commandParameters, {}).Select(Function(p) p.ParameterName).ToList))
            Return False
        End Function

        Private Shared Function Shown(Prompt As Object) As Boolean
            Throw New InvalidOperationException("CreateDBForm says: " & CStr(Prompt))
        End Function

        ''' <summary>Fills in CreateDBForm and clicks OK.</summary>
        Public Shared Sub Run()
            Sent.Clear()
            Dim framework = GetType(IxroRel.AdoNetOOP.SQLFramework)
            Dim patches As New HarmonyLib.Harmony("BIS25ScriptsTests.NewDatabase")
            Try
                For Each name In {"PrepareConnection", "Open", "Commit"}
                    patches.Patch(HarmonyLib.AccessTools.Method(framework, name), New HarmonyLib.HarmonyMethod(GetType(NewDatabase), NameOf(Skip)))
                Next
                patches.Patch(HarmonyLib.AccessTools.Method(framework, "CreateDatabase"), New HarmonyLib.HarmonyMethod(GetType(NewDatabase), NameOf(Done)))
                patches.Patch(HarmonyLib.AccessTools.Method(framework, "BeginTransaction", Type.EmptyTypes), New HarmonyLib.HarmonyMethod(GetType(NewDatabase), NameOf(Done)))
                patches.Patch(HarmonyLib.AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "ExecuteSQLStatement"), New HarmonyLib.HarmonyMethod(GetType(NewDatabase), NameOf(Done)))
                patches.Patch(HarmonyLib.AccessTools.Method(framework, "ExecuteNonQuery", {GetType(CommandType), GetType(String), GetType(Data.Common.DbParameter()), GetType(Boolean)}), New HarmonyLib.HarmonyMethod(GetType(NewDatabase), NameOf(Sending)))
                patches.Patch(HarmonyLib.AccessTools.Method(GetType(Microsoft.VisualBasic.Interaction), "MsgBox"), New HarmonyLib.HarmonyMethod(GetType(NewDatabase), NameOf(Shown)))
                Dim form = Activator.CreateInstance(Type.GetType("BIS25.CreateDBForm, BIS25", True))
                Dim box = Function(name As String) CType(HarmonyLib.AccessTools.Field(form.GetType, "_" & name).GetValue(form), Windows.Forms.Control)
                box("ServerNameVTextbox").Text = "127.0.0.1"
                box("PortVTextbox").Text = "1433"
                box("LocationVTextbox").Text = Path.Combine(Path.GetTempPath, "Shop.mdf")
                HarmonyLib.AccessTools.Method(form.GetType, "OKButton_Click").Invoke(form, {Nothing, EventArgs.Empty})
            Finally
                patches.UnpatchAll("BIS25ScriptsTests.NewDatabase")
            End Try
        End Sub
    End Class

    ''' <summary>CreateDBForm runs LicenceValidate on a new database with its parameters; the script reads only those.</summary>
    <Fact>
    Public Sub LicenceValidateReadsOnlyTheParametersItsCallersPass()
        Dim tree = Parse("LicenceValidate", Scripts()("LicenceValidate"))
        NewDatabase.Run()
        Dim served = New Resources.ResourceManager("BIS25.Resources", Type.GetType("BIS25.CreateDBForm, BIS25", True).Assembly).GetString("LicenceValidate")
        Dim passed = NewDatabase.Sent.Single(Function(s) s.Item1 = served).Item2
        Dim declared = All(Of DeclareVariableElement)(tree).Select(Function(d) d.VariableName.Value).ToList
        Dim used = All(Of VariableReference)(tree).Select(Function(v) v.Name).Distinct.ToList
        Assert.Contains("@License", passed)
        Assert.Contains("@License", used)
        For Each name In used
            Assert.True(passed.Contains(name, StringComparer.OrdinalIgnoreCase) Xor declared.Contains(name, StringComparer.OrdinalIgnoreCase), name & " is neither passed nor declared once")
        Next
    End Sub

    ''' <summary>
    ''' Stands in for SQL Server behind LoginForm's OK: Query.Login notes the user name and password it is handed and finds
    ''' no user, no lock time-out is sent, and no message is shown.
    ''' </summary>
    Private Class SignIn
        Public Shared Handed As String()

        Private Shared Function Login(UserName As String, Password As String, ByRef __result As Boolean) As Boolean
            Handed = {UserName, Password}
            Return False
        End Function

        Private Shared Function Skip() As Boolean
            Return False
        End Function
    End Class

    <Fact>
    Public Sub ANewDatabaseHasAUserLoginFormSignsIn()
        ' MasterDefault seeds the user the README names; LoginForm, given that name and password, hands Query.Login what
        ' SPLogin matches against the stored row.
        Dim insert = All(Of InsertStatement)(Parse("MasterDefault", Scripts()("MasterDefault"))).
            Single(Function(i) CType(i.InsertSpecification.Target, NamedTableReference).SchemaObject.BaseIdentifier.Value = "Users")
        Dim values = CType(insert.InsertSpecification.InsertSource, ValuesInsertSource).RowValues.Single.ColumnValues
        Dim row = insert.InsertSpecification.Columns.Select(Function(c, i) (c.MultiPartIdentifier.Identifiers.Last.Value, CType(values(i), Literal).Value)).
            ToDictionary(Function(c) c.Item1, Function(c) c.Item2)
        Dim patches As New Harmony("BIS25ScriptsTests.SignIn")
        SignIn.Handed = Nothing
        Try
            patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "Login"), New HarmonyMethod(GetType(SignIn), "Login"))
            patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "SetLockTimeOut"), New HarmonyMethod(GetType(SignIn), "Skip"))
            patches.Patch(AccessTools.Method(GetType(Microsoft.VisualBasic.Interaction), "MsgBox"), New HarmonyMethod(GetType(SignIn), "Skip"))
            Using login = CType(Activator.CreateInstance(Type.GetType("BIS25.LoginForm, BIS25", True)), Windows.Forms.Form)
                For Each box In {"UserNameVTextbox", "PasswordMultiTypeTextBox"}
                    CType(AccessTools.Field(login.GetType, "_" & box).GetValue(login), Windows.Forms.Control).Text = "admin"
                Next
                AccessTools.Method(login.GetType, "OKButton_Click").Invoke(login, {Nothing, EventArgs.Empty})
            End Using
        Finally
            patches.UnpatchAll("BIS25ScriptsTests.SignIn")
        End Try
        Assert.Equal({row("UserName"), row("Password")}, SignIn.Handed)
        Assert.Equal({"1", "1", "0"}, {row("RoleNo"), row("LoginTypeNo"), row("IsSuspended")})
    End Sub

    ''' <summary>
    ''' A new database holds the fixed lookup tables the program reads and nothing writes: MasterDefault gives each one row
    ''' per value of the enum that numbers it (read from the built assemblies), from 1 up to its last kind where the members
    ''' after it are list filters (EnumAccountType.AllWithNoParent, EnumProductType.All), each named as a member of that value;
    ''' and the payment methods the code gives fixed meanings (cash 1, the discount methods 2 and 3: EnumPaymentMethod up to Poin).
    ''' </summary>
    <Fact>
    Public Sub ANewDatabaseHasARowForEachMemberOfTheEnumsNumberingItsLookupTables()
        Dim lookups As (Table As String, Numbers As String, LastKind As String)() = {
            ("AccountTypes", "ZENTAVIO.AlriVio.Query+EnumAccountType, ZENTAVIO", "PendapatanLainLain"),
            ("Actions", "ZENTAVIO.AlriVio.Query+EnumActionType, ZENTAVIO", Nothing),
            ("ColumnDataType", "ZENTAVIO.AlriVio.Query+ColumnDataType, ZENTAVIO", Nothing),
            ("ContactSources", "ZENTAVIO.AlriVio.Query+EnumContactSource, ZENTAVIO", Nothing),
            ("DepreciationMethods", "ZENTAVIO.AlriVio.Query+EnumDepreciationMethod, ZENTAVIO", Nothing),
            ("EFakturPajakKeluarDocumentTypes", "ZENTAVIO.AlriVio.Query+EnumEFakturPajakKeluarDocumentType, ZENTAVIO", Nothing),
            ("EFakturPajakMasukDocumentTypes", "ZENTAVIO.AlriVio.Query+EnumEFakturPajakMasukDocumentType, ZENTAVIO", Nothing),
            ("FeedbackTypes", "ZENTAVIO.POSFramework.POSQuery+EnumFeedbackType, ZENTAVIO", Nothing),
            ("FilterAccountMethod", "ZENTAVIO.AlriVio.Query+EnumFilterAccountMethods, ZENTAVIO", Nothing),
            ("FilterJVMethods", "ZENTAVIO.AlriVio.Query+EnumFilterJVMethod, ZENTAVIO", Nothing),
            ("FilterMethods", "ZENTAVIO.AlriVio.Query+EnumFilterMethods, ZENTAVIO", Nothing),
            ("FilterReportMethods", "ZENTAVIO.AlriVio.Query+EnumFilterReportMethods, ZENTAVIO", Nothing),
            ("FilterSalesMethods", "ZENTAVIO.AlriVio.Query+EnumFilterSalesMethod, ZENTAVIO", Nothing),
            ("Folders", "ZENTAVIO.AlriVio.Query+EnumFolder, ZENTAVIO", Nothing),
            ("FormulaTypes", "BIS25.GlobalModule+EnumFormulaTypes, BIS25", Nothing),
            ("InputType", "ZENTAVIO.AlriVio.Query+EnumInputType, ZENTAVIO", Nothing),
            ("InventoryPartTypes", "ZENTAVIO.AlriVio.Query+EnumInvenoryPartType, ZENTAVIO", Nothing),
            ("InvoiceStatus", "ZENTAVIO.AlriVio.Query+EnumInvoiceStatus, ZENTAVIO", Nothing),
            ("LoginTypes", "ZENTAVIO.AlriVio.Query+EnumLoginTypeNo, ZENTAVIO", Nothing),
            ("MessageTypes", "ZENTAVIO.AlriVio.Query+EnumMessageTypes, ZENTAVIO", Nothing),
            ("NewsSourceTypes", "ZENTAVIO.AlriVio.Query+EnumNewSourceType, ZENTAVIO", Nothing),
            ("OrderStatus", "ZENTAVIO.AlriVio.Query+EnumOrderStatus, ZENTAVIO", Nothing),
            ("OrderTypes", "ZENTAVIO.AlriVio.Query+EnumOrderTypes, ZENTAVIO", Nothing),
            ("OverPlafonTypes", "ZENTAVIO.AlriVio.Query+EnumOverPlavonType, ZENTAVIO", Nothing),
            ("PaymentMethods", "ZENTAVIO.AlriVio.Query+EnumPaymentMethod, ZENTAVIO", "Poin"),
            ("POSOrderStatus", "ZENTAVIO.AlriVio.Query+EnumPOSOrderStatus, ZENTAVIO", Nothing),
            ("POSSalesStatus", "ZENTAVIO.AlriVio.Query+EnumPOSSalesStatus, ZENTAVIO", Nothing),
            ("PrintPosTypes", "ZENTAVIO.AlriVio.Query+EnumPOSPrintTypes, ZENTAVIO", Nothing),
            ("Priority", "ZENTAVIO.AlriVio.Query+EnumPriority, ZENTAVIO", Nothing),
            ("ProductTypes", "ZENTAVIO.AlriVio.Query+EnumProductType, ZENTAVIO", "Group"),
            ("ReminderTypes", "ZENTAVIO.AlriVio.Query+EnumReminderTypes, ZENTAVIO", Nothing),
            ("ResponseStates", "ZENTAVIO.AlriVio.Query+EnumResponState, ZENTAVIO", Nothing),
            ("ServiceStatus", "ZENTAVIO.AlriVio.Query+ServiceStatus, ZENTAVIO", Nothing),
            ("ServiceWorkOrderStatus", "ZENTAVIO.AlriVio.Query+EnumServiceWorkOrderStatus, ZENTAVIO", Nothing),
            ("Sources", "ZENTAVIO.AlriVio.Query+EnumSource, ZENTAVIO", Nothing),
            ("TableTypes", "ZENTAVIO.POSFramework.POSQuery+EnumTableType, ZENTAVIO", Nothing),
            ("TaxCalcTypes", "ZENTAVIO.AlriVio.Query+EnumTaxCalcType, ZENTAVIO", Nothing),
            ("TicketStatus", "ZENTAVIO.AlriVio.Query+EnumTicketStatus, ZENTAVIO", Nothing),
            ("UpdatePOSTypes", "ZENTAVIO.AlriVio.Query+EnumUpdatePOSType, ZENTAVIO", Nothing),
            ("UserSource", "ZENTAVIO.AlriVio.Query+EnumUserSourceNo, ZENTAVIO", Nothing),
            ("VoucherKinds", "ZENTAVIO.AlriVio.Query+EnumVoucherKind, ZENTAVIO", Nothing),
            ("WorkOrderStatus", "ZENTAVIO.AlriVio.Query+WOStatus, ZENTAVIO", Nothing)}
        Dim seeded As New Dictionary(Of String, IList(Of RowValue))
        For Each insert In All(Of InsertStatement)(Parse("MasterDefault", Scripts()("MasterDefault")))
            Dim rows = All(Of InlineDerivedTable)(insert).SingleOrDefault
            If rows IsNot Nothing Then seeded(CType(insert.InsertSpecification.Target, NamedTableReference).SchemaObject.BaseIdentifier.Value) = rows.RowValues
        Next
        For Each lookup In lookups
            Dim numbers = Type.GetType(lookup.Numbers, True)
            Dim members = [Enum].GetNames(numbers).ToLookup(Function(n) Convert.ToInt32([Enum].Parse(numbers, n)))
            Dim last = If(lookup.LastKind Is Nothing, Integer.MaxValue, Convert.ToInt32([Enum].Parse(numbers, lookup.LastKind)))
            Assert.True(seeded.ContainsKey(lookup.Table), "no rows for " & lookup.Table)
            Dim rows = seeded(lookup.Table).Select(Function(r) (No:=CInt(CType(r.ColumnValues(0), IntegerLiteral).Value), Name:=CType(r.ColumnValues(1), StringLiteral).Value)).ToList
            Assert.Equal(members.Select(Function(m) m.Key).Where(Function(v) v >= 1 AndAlso v <= last).OrderBy(Function(v) v), rows.Select(Function(r) r.No).OrderBy(Function(v) v))
            For Each row In rows
                Assert.True(members(row.No).Any(Function(m) row.Name.Replace(" ", "").StartsWith(m.Replace("_", ""), StringComparison.OrdinalIgnoreCase)), $"{lookup.Table} {row.No}: {row.Name}")
            Next
        Next
    End Sub

    ''' <summary>
    ''' Stands in for the screens and SQL Server behind the Report tab: the focused catalogue row the tab opens, the filter
    ''' dialog it shows (noted, then cancelled), the data-layer builder ReportForm.SetDataSource calls (noted, then stopped)
    ''' and any message (a failure).
    ''' </summary>
    Private Class Reports
        Public Shared Row As DataRowView
        Public Shared Dialog As Type
        Public Shared DialogLayout As String
        Public Shared Built As String
        Public Shared DialogBuilt As String

        Private Class Stopped
            Inherits Exception
        End Class

        Private Shared Function Focused(ByRef __result As Object) As Boolean
            __result = Row
            Return False
        End Function

        Private Shared Function Showing(__instance As Windows.Forms.Form, ByRef __result As Windows.Forms.DialogResult) As Boolean
            Dialog = __instance.GetType
            If Type.GetType("BIS25.MultiFilterReportForm, BIS25", True).IsAssignableFrom(Dialog) Then
                Dim layout = CStr(AccessTools.Method(Dialog, "GetReportFilename").Invoke(__instance, Nothing))
                DialogLayout = layout.Substring(layout.LastIndexOf("\"c) + 1)
            End If
            ' FilterReportKolomLainForm builds its reports itself: its Load, then its Preview, its builder noted.
            If Dialog.Name = "FilterReportKolomLainForm" Then
                AccessTools.Method(Dialog, "FilterReportForm_Load").Invoke(__instance, {__instance, EventArgs.Empty})
                Try
                    AccessTools.Method(Dialog, "PrintOrPreview").Invoke(__instance, {False, True, False})
                Catch ex As Reflection.TargetInvocationException When TypeOf ex.InnerException Is Stopped
                    DialogBuilt = Built
                End Try
            End If
            __result = Windows.Forms.DialogResult.Cancel
            Return False
        End Function

        Private Shared Function Building(__originalMethod As Reflection.MethodBase) As Boolean
            Built = __originalMethod.Name
            Throw New Stopped
        End Function

        Private Shared Function Shown() As Boolean
            Throw New InvalidOperationException("a message is shown")
        End Function

        ''' <summary>What SqlProvider's IProvider.Execute gives a LINQ read of a table SetDataSource makes before its builder (the
        ''' customers of the salesmen picked): no rows, as a database with none would.</summary>
        Private Class NoRows
            Implements System.Data.Linq.IExecuteResult
            Private ReadOnly Rows As Object
            Public Sub New(Rows As Object)
                Me.Rows = Rows
            End Sub
            Public ReadOnly Property ReturnValue As Object Implements System.Data.Linq.IExecuteResult.ReturnValue
                Get
                    Return Rows
                End Get
            End Property
            Public Function GetParameterValue(parameterIndex As Integer) As Object Implements System.Data.Linq.IExecuteResult.GetParameterValue
                Return Nothing
            End Function
            Public Sub Dispose() Implements IDisposable.Dispose
            End Sub
        End Class

        Private Shared Function Reading(query As Linq.Expressions.Expression, ByRef __result As System.Data.Linq.IExecuteResult) As Boolean
            Dim rowType = query.Type.GetInterfaces.Concat({query.Type}).First(Function(t) t.IsGenericType AndAlso t.GetGenericTypeDefinition Is GetType(IEnumerable(Of ))).GetGenericArguments(0)
            __result = New NoRows(Array.CreateInstance(rowType, 0))
            Return False
        End Function

        ''' <summary>Each report number to what the program does with it: the layout files a filter form opens for it (the
        ''' MultiFilterReportForm the Report tab shows, or else FilterReportForm), the dialog the Report tab shows for it,
        ''' and the builder SetDataSource calls for it (Nothing for none).</summary>
        Public Shared Function Run(numbers As IEnumerable(Of Integer)) As Dictionary(Of Integer, (Layouts As List(Of String), Dialog As Type, Builder As String))
            Dim result As New Dictionary(Of Integer, (Layouts As List(Of String), Dialog As Type, Builder As String))
            Dim program = Type.GetType("BIS25.ReportTabPage, BIS25", True).Assembly
            Dim SQL = AccessTools.Property(program.GetType("BIS25.GlobalModule", True), "SQL").GetValue(Nothing)
            Dim patches As New HarmonyLib.Harmony("BIS25ScriptsTests.Reports")
            Try
                patches.Patch(AccessTools.Method(GetType(DevExpress.XtraGrid.Views.Base.ColumnView), "GetFocusedRow"), New HarmonyMethod(GetType(Reports), NameOf(Focused)))
                patches.Patch(AccessTools.Method(GetType(Windows.Forms.Form), "ShowDialog", Type.EmptyTypes), New HarmonyMethod(GetType(Reports), NameOf(Showing)))
                patches.Patch(AccessTools.Method(GetType(Microsoft.VisualBasic.Interaction), "MsgBox"), New HarmonyMethod(GetType(Reports), NameOf(Shown)))
                patches.Patch(AccessTools.Method(AccessTools.TypeByName("System.Data.Linq.SqlClient.SqlProvider"), "System.Data.Linq.Provider.IProvider.Execute"), New HarmonyMethod(GetType(Reports), NameOf(Reading)))
                For Each show In GetType(Windows.Forms.MessageBox).GetMethods.Where(Function(m) m.Name = "Show")
                    patches.Patch(show, New HarmonyMethod(GetType(Reports), NameOf(Shown)))
                Next
                Dim layer As Type = SQL.GetType
                Do While layer IsNot GetType(Object)
                    For Each builder In layer.GetMethods(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.DeclaredOnly).
                        Where(Function(m) m.Name.StartsWith("Create") AndAlso Not m.ContainsGenericParameters AndAlso Not m.IsAbstract)
                        patches.Patch(builder, New HarmonyMethod(GetType(Reports), NameOf(Building)))
                    Next
                    layer = layer.BaseType
                Loop
                ZENTAVIO.AlriVio.MySettings.ReportFolder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Report")
                Dim tab = Runtime.Serialization.FormatterServices.GetUninitializedObject(program.GetType("BIS25.ReportTabPage", True))
                AccessTools.Field(tab.GetType, "_GridView2").SetValue(tab, New DevExpress.XtraGrid.Views.Grid.GridView)
                Dim catalogue As New DataTable
                For Each column In {"ReportType", "ReportNo", "FileName"}
                    catalogue.Columns.Add(column, If(column = "FileName", GetType(String), GetType(Integer)))
                Next
                For Each number In numbers
                    ' GetReportFilename, as PrintOrPreview calls it, with the inputs some reports ask for filled in, under either
                    ' WIPincludewocost (which picks one of two layouts for the production cost report).
                    Dim layouts As New List(Of String)
                    For Each withoutCost In {False, True}
                        AccessTools.Field(program.GetType("BIS25.GlobalModule", True), "WIPincludewocost").SetValue(Nothing, withoutCost)
                        Dim filter = CType(Activator.CreateInstance(program.GetType("BIS25.FilterReportForm", True)), Windows.Forms.Form)
                        AccessTools.Property(filter.GetType, "Report").SetValue(filter, New BIS25.ReportView With {.ReportNo = number})
                        For Each box In {"DayMultiTypeTextBox", "PersenMultiTypeTextBox"}
                            CType(AccessTools.Field(filter.GetType, "_" & box).GetValue(filter), Windows.Forms.Control).Text = "30"
                        Next
                        CType(AccessTools.Field(filter.GetType, "_ConditionComboBox").GetValue(filter), Windows.Forms.ComboBox).SelectedIndex = 0
                        Dim layout = CStr(AccessTools.Method(filter.GetType, "GetReportFilename").Invoke(filter, {number}))
                        filter.Dispose()
                        If layout <> "" AndAlso Not layouts.Contains(layout.Substring(layout.LastIndexOf("\"c) + 1)) Then layouts.Add(layout.Substring(layout.LastIndexOf("\"c) + 1))
                    Next
                    AccessTools.Field(program.GetType("BIS25.GlobalModule", True), "WIPincludewocost").SetValue(Nothing, False)
                    ' The Report tab's double click on the report's catalogue row.
                    catalogue.Rows.Clear()
                    catalogue.Rows.Add(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Query, number, "")
                    Row = catalogue.DefaultView(0)
                    Dialog = Nothing
                    DialogLayout = Nothing
                    DialogBuilt = Nothing
                    AccessTools.Method(tab.GetType, "RowCellDoubleClick").Invoke(tab, {New DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs(Windows.Forms.MouseButtons.Left, 2, 0, 0, 0, 0, Nothing)})
                    ' ReportForm.SetDataSource for the report.
                    Dim view = CType(Activator.CreateInstance(program.GetType("BIS25.ReportForm", True)), Windows.Forms.Form)
                    Dim viewer As Object = AccessTools.Field(view.GetType, "_DocumentViewer1").GetValue(view)
                    viewer.DocumentSource = New DevExpress.XtraReports.UI.XtraReport
                    AccessTools.Property(view.GetType, "ReportType").SetValue(view, number)
                    AccessTools.Property(view.GetType, "FromDate").SetValue(view, New Date?(Today.AddMonths(-1)))
                    AccessTools.Property(view.GetType, "ToDate").SetValue(view, New Date?(Today))
                    Built = Nothing
                    Try
                        AccessTools.Method(view.GetType, "SetDataSource").Invoke(view, Nothing)
                    Catch ex As Reflection.TargetInvocationException When TypeOf ex.InnerException Is Stopped
                    End Try
                    view.Dispose()
                    If DialogLayout IsNot Nothing Then layouts = New List(Of String) From {DialogLayout}
                    result(number) = (layouts, Dialog, If(Built, DialogBuilt))
                Next
            Finally
                patches.UnpatchAll("BIS25ScriptsTests.Reports")
            End Try
            Return result
        End Function
    End Class

    ''' <summary>
    ''' The Report tab's catalogue, each report run as the program opens it: each report a filter form opens (one
    ''' FilterReportForm finds a layout for, or one the Report tab hands to a MultiFilterReportForm, which loads the layout
    ''' named after the report) has its Reports row in MasterDefault, its layout in the Report folder the build copies beside
    ''' the program, and a builder ReportForm.SetDataSource calls; a row without a layout is one the tab hands to
    ''' FilterReportForm, which finds it no layout. The reports named below have a layout but no builder for their rows
    ''' (README), so no row.
    ''' </summary>
    <Fact>
    Public Sub EachReportAFilterFormOpensHasItsCatalogueRowLayoutAndBuilder()
        Dim copied = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Report")
        Dim types = GetType(ZENTAVIO.AlriVio.Query.ReportTypes)
        Dim number = Function(name As String) Convert.ToInt32([Enum].Parse(types, name, True))
        Dim numbers = [Enum].GetValues(types).Cast(Of Object).Select(Function(n) Convert.ToInt32(n)).Distinct.Where(Function(n) n <> number("ListofAccount")).ToList
        Dim runs = Reports.Run(numbers)
        Dim opened = runs.Where(Function(r) r.Value.Layouts.Count > 0).ToDictionary(Function(r) r.Key, Function(r) r.Value.Layouts)
        Dim catalogue = All(Of InsertStatement)(Parse("MasterDefault", Scripts()("MasterDefault"))).
            Where(Function(i) CType(i.InsertSpecification.Target, NamedTableReference).SchemaObject.BaseIdentifier.Value = "Reports").
            SelectMany(Function(i) All(Of InlineDerivedTable)(i).Single.RowValues).
            ToDictionary(Function(r) CInt(CType(r.ColumnValues(0), IntegerLiteral).Value), Function(r) CType(r.ColumnValues(3), StringLiteral).Value)
        Dim noBuilder = {"LaporanPiutangByTipe", "AnggotaMemberReport", "PenyusutanbyWODetailReport", "LaporanSalesmanAttendence",
            "LaporanSelisihPerubahanStatus", "LaporanSelisihPerubahanStatusSelesai", "BarangPalingLakuByCategoryReport",
            "BarangPalingLakuByWarehouseReport", "BarangPalingLakuReport", "GuestVisitReport", "PembayaranCustomerSupplierDetailReport",
            "PembayaranCustomerSupplierReport", "ResultCostReport", "TandaTerimaGudangReport", "TandaTerimaPembelianReport"}.Select(number).ToList
        Assert.True(opened.Count > 270, opened.Count & " reports")
        For Each report In opened.Where(Function(r) Not noBuilder.Contains(r.Key))
            Assert.True(catalogue.ContainsKey(report.Key), $"report {report.Key}: no Reports row")
            For Each layoutFile In report.Value
                Assert.True(File.Exists(Path.Combine(copied, layoutFile)), $"report {report.Key}: no layout {layoutFile}")
            Next
            Assert.True(runs(report.Key).Builder IsNot Nothing, $"report {report.Key}: SetDataSource calls no builder")
        Next
        Dim filterForm = Type.GetType("BIS25.FilterReportForm, BIS25", True)
        For Each row In catalogue.Where(Function(r) r.Key <> number("ListofAccount"))
            Assert.True(If(row.Value = "", runs(row.Key).Dialog Is filterForm AndAlso runs(row.Key).Layouts.Count = 0, opened.ContainsKey(row.Key) AndAlso opened(row.Key).Contains(row.Value)), $"Reports row {row.Key} {row.Value}")
        Next
    End Sub
End Class
