Imports HarmonyLib
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

''' <summary>
''' The Settings screen run as the program opens and saves it, with stand-ins for SQL Server: the settings rows it loads
''' (every EnumSettings number) and the rows its save writes (CreateSettingQuery, noted before the one command that
''' would send them).
''' </summary>
Public Class SettingsTests
    Private Shared Rows As List(Of Object)
    Private Shared ReadOnly Saved As New List(Of KeyValuePair(Of Integer, String))

    Private Class Sent
        Inherits Exception
    End Class

    Private Shared Function Tables(ByRef __result As List(Of Object)) As Boolean
        __result = Rows
        Return False
    End Function

    Private Shared Function Count(ByRef __result As Double) As Boolean
        __result = 0
        Return False
    End Function

    Private Shared Function Done(ByRef __result As Boolean) As Boolean
        __result = True
        Return False
    End Function

    Private Shared Function Saving(SettingNo As Query.EnumSettings, Value As Object) As Boolean
        Saved.Add(New KeyValuePair(Of Integer, String)(CInt(SettingNo), If(Value Is Nothing, "", Value.ToString)))
        Return False
    End Function

    Private Shared Function Sending() As Boolean
        Throw New Sent
    End Function

    Private Shared Function Shown(Prompt As Object) As Boolean
        Throw New InvalidOperationException("SettingForm says: " & CStr(Prompt))
    End Function

    ''' <summary>Opens SettingForm on settings rows of the given values (number to value) and clicks Save: number to what it saves.</summary>
    Private Shared Function LoadAndSave(values As Dictionary(Of Integer, String)) As List(Of KeyValuePair(Of Integer, String))
        Rows = New List(Of Object)
        For Each value In values
            Rows.Add(New Setting With {.SettingNo = value.Key, .SettingName = "S" & value.Key, .SettingValue = value.Value})
        Next
        For Each key In {"0", "1"}
            Rows.Add(New Account With {.AccountNo = key, .AccountName = "A" & key, .AccountTypeNo = Query.EnumAccountType.AkunPiutang})
            Rows.Add(New Customer With {.CustomerNo = key, .CustomerName = "C" & key})
            Rows.Add(New Product With {.ProductNo = key, .ProductName = "P" & key})
            Rows.Add(New Tax With {.TaxNo = CInt(key), .TaxName = "T" & key})
            Rows.Add(New Currency With {.CurrencyNo = CInt(key), .CurrencyName = "R" & key})
            Rows.Add(New TaxCalcType With {.TaxCalcTypeNo = CByte(key), .TaxCalcTypeName = "K" & key})
        Next
        Saved.Clear()
        ' Behind the login: the signed-in role, filtering no list.
        Dim SQL = CType(AccessTools.Property(Type.GetType("BIS25.GlobalModule, BIS25", True), "SQL").GetValue(Nothing), Query)
        SQL.LoginRole = New Role With {.RoleNo = 1}
        Dim form = CType(Activator.CreateInstance(Type.GetType("BIS25.SettingForm, BIS25", True)), Windows.Forms.Form)
        Try
            AccessTools.Method(form.GetType, "SettingForm_Load").Invoke(form, {form, EventArgs.Empty})
            AccessTools.Method(form.GetType, "SaveButton_Click").Invoke(form, {form, EventArgs.Empty})
            Assert.True(False, "SettingForm saved nothing")
        Catch ex As Reflection.TargetInvocationException When TypeOf ex.InnerException Is Sent
        Finally
            form.Dispose()
        End Try
        Return Saved.ToList
    End Function

    Private Shared Function Run(Of T)(test As Func(Of T)) As T
        Dim framework = GetType(IxroRel.AdoNetOOP.SQLFramework)
        Dim patches As New Harmony("BIS25ScriptsTests.Settings")
        Try
            patches.Patch(framework.GetMethods.Single(Function(m) m.Name = "SelectTable" AndAlso m.GetGenericArguments.Length = 7).
                MakeGenericMethod(GetType(TaxCalcType), GetType(Currency), GetType(Tax), GetType(Setting), GetType(Customer), GetType(Account), GetType(Product)), New HarmonyMethod(GetType(SettingsTests), NameOf(Tables)))
            patches.Patch(AccessTools.Method(framework, "SelectRecord", {GetType(String), GetType(String), GetType(String)}), New HarmonyMethod(GetType(SettingsTests), NameOf(Count)))
            patches.Patch(AccessTools.Method(framework, "BeginTransaction", Type.EmptyTypes), New HarmonyMethod(GetType(SettingsTests), NameOf(Done)))
            patches.Patch(AccessTools.Method(Type.GetType("BIS25.SettingForm, BIS25", True), "CreateSettingQuery"), New HarmonyMethod(GetType(SettingsTests), NameOf(Saving)))
            patches.Patch(AccessTools.Method(framework, "ExecuteNonQuery", {GetType(CommandType), GetType(String), GetType(Data.Common.DbParameter()), GetType(Boolean)}), New HarmonyMethod(GetType(SettingsTests), NameOf(Sending)))
            patches.Patch(AccessTools.Method(GetType(Microsoft.VisualBasic.Interaction), "MsgBox"), New HarmonyMethod(GetType(SettingsTests), NameOf(Shown)))
            Return test()
        Finally
            patches.UnpatchAll("BIS25ScriptsTests.Settings")
        End Try
    End Function

    ''' <summary>
    ''' SettingForm saves each box under the number it loads that box from, and each number once: every setting stored as
    ''' "1", then each in turn as "0", changes in the save only what is saved under that number.
    ''' </summary>
    <Fact>
    Public Sub EachBoxTheScreenSavesIsLoadedFromTheNumberItIsSavedUnder()
        Dim numbers = [Enum].GetValues(GetType(Query.EnumSettings)).Cast(Of Query.EnumSettings).Select(Function(n) CInt(n)).Distinct.ToList
        Dim problems As New List(Of String)
        Run(Function()
                Dim ones = numbers.ToDictionary(Function(n) n, Function(n) "1")
                Dim base = LoadAndSave(ones)
                Assert.True(base.Count > 100, base.Count & " settings saved")
                For Each twice In base.GroupBy(Function(s) s.Key).Where(Function(g) g.Count > 1)
                    problems.Add($"{twice.Key} is saved {twice.Count} times")
                Next
                Dim before = base.GroupBy(Function(s) s.Key).ToDictionary(Function(g) g.Key, Function(g) g.Last.Value)
                Dim moved As New HashSet(Of Integer)
                For Each number In numbers
                    ' "0", or "2" where the box refuses "0" (a NumericUpDown whose Minimum is 1).
                    Dim saves As List(Of KeyValuePair(Of Integer, String)) = Nothing
                    For Each changedTo In {"0", "2"}
                        Dim values = New Dictionary(Of Integer, String)(ones)
                        values(number) = changedTo
                        Try
                            saves = LoadAndSave(values)
                            Exit For
                        Catch ex As Reflection.TargetInvocationException When TypeOf ex.InnerException Is ArgumentOutOfRangeException
                        End Try
                    Next
                    Dim after = saves.GroupBy(Function(s) s.Key).ToDictionary(Function(g) g.Key, Function(g) g.Last.Value)
                    For Each changed In after.Where(Function(s) before(s.Key) <> s.Value)
                        If changed.Key = number Then moved.Add(number) Else problems.Add($"{changed.Key} is saved from the box loaded from {number}")
                    Next
                Next
                For Each number In before.Keys.Where(Function(n) Not moved.Contains(n))
                    problems.Add($"{number} is saved from a box no setting number loads")
                Next
                Return 0
            End Function)
        Assert.True(problems.Count = 0, String.Join(vbLf, problems))
    End Sub
    ''' <summary>
    ''' A new database (MasterDefault's Settings rows, no other) opens the Settings screen and saves it: each setting the
    ''' screen converts to a number from GetSetting (which gives "" for a missing row) is seeded as one.
    ''' </summary>
    <Fact>
    Public Sub ANewDatabaseHoldsEachSettingTheSettingsScreenConvertsToANumber()
        Dim script = QueryNames.Parse(IO.File.ReadAllText(IO.Path.Combine(Mappings.Root, "002_BIS25", "src", "My", "Resources", "MasterDefault.sql")), New List(Of String))
        Dim c As New ScriptsTests.Collector
        script.Accept(c)
        Dim seeded = c.Fragments.OfType(Of InsertStatement).
            Where(Function(i) CType(i.InsertSpecification.Target, NamedTableReference).SchemaObject.BaseIdentifier.Value = "Settings").
            SelectMany(Function(i) c.Fragments.OfType(Of InlineDerivedTable).Where(Function(t) t.StartOffset > i.StartOffset AndAlso t.StartOffset < i.StartOffset + i.FragmentLength)).
            SelectMany(Function(t) t.RowValues).
            ToDictionary(Function(r) CInt(CType(r.ColumnValues(0), IntegerLiteral).Value), Function(r) CType(r.ColumnValues(2), StringLiteral).Value)
        Assert.True(Run(Function() LoadAndSave(seeded)).Count > 100)
    End Sub
End Class
