Imports System.IO
Imports System.Runtime.Serialization
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit

''' <summary>
''' A new database's module catalogue and fixed status lists: what LicenceValidate and MasterDefault write, and the catalogue
''' MainForm lists for the role screen, held against the enums the program gates and numbers them by.
''' </summary>
Public Class ModuleCatalogueTests
    Private Shared ReadOnly ResourceFolder As String = Path.Combine(Mappings.Root, "002_BIS25", "src", "My", "Resources")

    Private Shared Function All(Of T As TSqlFragment)(fragment As TSqlFragment) As List(Of T)
        Dim c As New ScriptsTests.Collector
        fragment.Accept(c)
        Return c.Fragments.OfType(Of T).ToList
    End Function

    Private Shared Function Inserts(script As String) As List(Of InsertStatement)
        Dim errors As New List(Of String)
        Dim tree = QueryNames.Parse(File.ReadAllText(Path.Combine(ResourceFolder, script & ".sql")), errors, script)
        Assert.True(errors.Count = 0, String.Join("; ", errors))
        Return All(Of InsertStatement)(tree)
    End Function

    Private Shared Function Target(insert As InsertStatement) As String
        Return CType(insert.InsertSpecification.Target, NamedTableReference).SchemaObject.BaseIdentifier.Value
    End Function

    ''' <summary>The rows of the VALUES list an insert into table takes its rows from.</summary>
    Private Shared Function Rows(script As String, table As String) As List(Of IList(Of ScalarExpression))
        Return Inserts(script).Where(Function(i) Target(i) = table).SelectMany(Function(i) All(Of InlineDerivedTable)(i).Single.RowValues).
            Select(Function(r) r.ColumnValues).ToList
    End Function

    ''' <summary>The numbers MasterDefault's counting CTE gives role 1 in table: 1 up to the bound of its WHERE, less its NOT IN.</summary>
    Private Shared Function GrantedToRoleOne(table As String) As IEnumerable(Of Integer)
        Dim insert = Inserts("MasterDefault").Single(Function(i) Target(i) = table)
        Dim bound = All(Of BooleanComparisonExpression)(insert.WithCtesAndXmlNamespaces).Single
        Dim left = All(Of InPredicate)(insert).Where(Function(p) p.NotDefined).SelectMany(Function(p) p.Values).Select(Function(v) CInt(CType(v, IntegerLiteral).Value))
        Return Enumerable.Range(1, CInt(CType(bound.SecondExpression, IntegerLiteral).Value)).Except(left)
    End Function

    ''' <summary>Runs MainForm's catalogue list (ListModule or ListOtherModule) into an empty list and gives its numbers.</summary>
    Private Shared Function Listed(method As String, field As String, number As String) As List(Of Integer)
        Dim form = FormatterServices.GetUninitializedObject(GetType(BIS25.MainForm))
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim listField = GetType(BIS25.MainForm).GetField(field, flags)
        Dim list = CType(Activator.CreateInstance(listField.FieldType), IList)
        listField.SetValue(form, list)
        GetType(BIS25.MainForm).GetMethod(method, flags).Invoke(form, Nothing)
        Return list.Cast(Of Object).Select(Function(m) CInt(m.GetType.GetProperty(number).GetValue(m))).ToList
    End Function

    ''' <summary>
    ''' Module job: every number HasModule and HasOtherModule are asked for (each value of ModuleItemTypes and
    ''' OtherModuleItemTypes) stands in the licence's catalogue (LicenceValidate's Modules and OtherModules) and MainForm lists
    ''' it, so the role screen can give it; role 1 (MasterDefault's RoleModules and RoleOtherModules) holds only catalogued
    ''' numbers, and every module.
    ''' </summary>
    <Theory>
    <InlineData("ZENTAVIO.AlriVio.Query+ModuleItemTypes, ZENTAVIO", "Modules", "RoleModules", "ListModule", "AllModules", "ModuleNo", True)>
    <InlineData("ZENTAVIO.AlriVio.Query+OtherModuleItemTypes, ZENTAVIO", "OtherModules", "RoleOtherModules", "ListOtherModule", "AllOtherModule", "OtherModuleNo", False)>
    Public Sub EveryModuleNumberTheProgramGatesOnIsCataloguedHeldByRoleOneAndListed(gates As String, catalogue As String, roleTable As String, method As String, field As String, number As String, allHeld As Boolean)
        Dim numbers = [Enum].GetValues(Type.GetType(gates, True)).Cast(Of Object).Select(Function(v) Convert.ToInt32(v)).Distinct.OrderBy(Function(n) n).ToList
        Dim catalogued = Rows("LicenceValidate", catalogue).Select(Function(r) CInt(CType(r(0), IntegerLiteral).Value)).ToList
        Dim granted = GrantedToRoleOne(roleTable).ToList
        Dim list = Listed(method, field, number)
        Assert.Equal(catalogued.Distinct.Count, catalogued.Count)
        Assert.Equal(list.Distinct.Count, list.Count)
        Assert.Empty(granted.Except(catalogued))
        For Each n In numbers
            Assert.True(catalogued.Contains(n), $"{catalogue}: no module {n}")
            Assert.True(granted.Contains(n) OrElse Not allHeld, $"{roleTable}: role 1 lacks {n}")
            Assert.True(list.Contains(n), $"MainForm.{method} lacks {n}")
        Next
    End Sub

    ''' <summary>
    ''' Administrator job: role 1, holding the other modules MasterDefault gives it from the catalogue LicenceValidate writes, may
    ''' change a purchase requisition's date and preview and print it (PurchaseRequisitionForm's Load, on the program's Query).
    ''' </summary>
    <Fact>
    Public Sub RoleOneMayChangeADocumentsDateAndPreviewIt()
        Dim SQL = CType(GetType(BIS25.MainForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        SQL.AllOtherModule = Rows("LicenceValidate", "OtherModules").Select(Function(r) New ZENTAVIO.OtherModule With {.OtherModuleNo = CInt(CType(r(0), IntegerLiteral).Value)}).ToList
        SQL.LoginRoleOtherModule = GrantedToRoleOne("RoleOtherModules").Select(Function(n) New ZENTAVIO.RoleOtherModule With {.RoleNo = 1, .OtherModuleNo = n, .IsAllowed = True}).ToList
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Using f As New BIS25.PurchaseRequisitionForm With {.Status = BIS25.PurchaseRequisitionForm.StatusForm.Edit}
            f.GetType.GetMethod("PurchaseRequisitionForm_Load", flags).Invoke(f, {f, EventArgs.Empty})
            Assert.True(CType(f.GetType.GetProperty("RequisitionDateTimePicker", flags).GetValue(f), Control).Enabled, "date")
            Assert.True(CType(f.GetType.GetProperty("PreviewToolStripMenuItem", flags).GetValue(f), ToolStripItem).Enabled, "preview")
        End Using
    End Sub

    ''' <summary>
    ''' Room, table, therapist and locker job: a new database holds a status for each member of the enum that numbers it
    ''' (the forms select the first one, the status tabs paint each in its colour), named as a member of that value.
    ''' </summary>
    <Fact>
    Public Sub ANewDatabaseHasEachRoomTableTherapistAndLockerStatus()
        Dim lookups As (Table As String, Numbers As String)() = {
            ("RoomStatus", "ZENTAVIO.AlriVio.Query+EnumRoomStatus, ZENTAVIO"),
            ("TableStatus", "ZENTAVIO.AlriVio.Query+EnumTableStatus, ZENTAVIO"),
            ("TherapystStatus", "ZENTAVIO.AlriVio.Query+EnumTherapystStatus, ZENTAVIO"),
            ("LokerStatus", "ZENTAVIO.AlriVio.Query+EnumLokerStatus, ZENTAVIO")}
        For Each lookup In lookups
            Dim numbers = Type.GetType(lookup.Numbers, True)
            Dim seeded = Rows("MasterDefault", lookup.Table)
            Dim members = [Enum].GetNames(numbers).ToLookup(Function(n) Convert.ToInt32([Enum].Parse(numbers, n)))
            Assert.Equal(members.Select(Function(m) m.Key).OrderBy(Function(v) v), seeded.Select(Function(r) CInt(CType(r(0), IntegerLiteral).Value)).OrderBy(Function(v) v))
            For Each row In seeded
                Dim name = CType(row(1), StringLiteral).Value.Replace(" ", "")
                Assert.True(members(CInt(CType(row(0), IntegerLiteral).Value)).Any(Function(m) String.Equals(m, name, StringComparison.OrdinalIgnoreCase)), $"{lookup.Table}: {name}")
                Assert.All(row.Skip(2), Sub(c) Assert.InRange(CInt(CType(c, IntegerLiteral).Value), 0, 255))
                Assert.Equal(5, row.Count)
            Next
        Next
    End Sub
End Class
