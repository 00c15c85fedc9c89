Imports System.Data.Linq
Imports System.IO
Imports System.Linq.Expressions
Imports System.Reflection
Imports HarmonyLib
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit
Imports ZENTAVIO

''' <summary>A salesman visit on a new database: SalesmanAttendencesForm requires a follow-up choice (FollowUpBy), whose rows
''' MasterDefault gives. The form runs on stand-ins for SQL Server: its lists read the rows below, the FollowUpBy table
''' holding MasterDefault's, and the save it calls is noted; a message the form shows fails the test.</summary>
Public Class SalesmanVisitSeedTests
    Private Shared Rows As List(Of Object)
    Private Shared Saved As SalesmanAttendence

    Private Class Result
        Implements IExecuteResult
        Public ReadOnly Property ReturnValue As Object Implements IExecuteResult.ReturnValue
        Public Sub New(Value As Object)
            ReturnValue = Value
        End Sub
        Public Function GetParameterValue(parameterIndex As Integer) As Object Implements IExecuteResult.GetParameterValue
            Return Nothing
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>The rows of type T, as a List(Of T).</summary>
    Private Shared Function Typed(T As Type) As Result
        Dim List = CType(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(T)), IList)
        For Each Row In Rows.Where(Function(R) R.GetType Is T)
            List.Add(Row)
        Next
        Return New Result(List)
    End Function

    ''' <summary>DataContext.ExecuteMethodCall, which a SelectTable with a condition hands its query to.</summary>
    Private Shared Function Query(methodInfo As MethodInfo, ByRef __result As IExecuteResult) As Boolean
        __result = Typed(methodInfo.GetGenericArguments()(0))
        Return False
    End Function

    ''' <summary>SqlProvider's IProvider.Execute, which a SelectTable of a whole table hands the table to.</summary>
    Private Shared Function Table(query As Expression, ByRef __result As IExecuteResult) As Boolean
        __result = Typed(query.Type.GetGenericArguments()(0))
        Return False
    End Function

    Private Shared Function Numbered(ByRef __result As Long) As Boolean
        __result = 1
        Return False
    End Function

    Private Shared Function Saving(SalesmanAttendance As SalesmanAttendence, ByRef __result As Boolean) As Boolean
        Saved = SalesmanAttendance
        __result = True
        Return False
    End Function

    Private Shared Function Shown(Prompt As Object) As Boolean
        Throw New InvalidOperationException("SalesmanAttendencesForm says: " & CStr(Prompt))
    End Function

    <Fact>
    Public Sub ANewDatabaseOffersTheFollowUpChoicesAVisitNeeds()
        Dim Errors As IList(Of ParseError) = Nothing
        Dim Script = New TSql100Parser(True).Parse(New StringReader(File.ReadAllText(Path.Combine(Mappings.Root, "002_BIS25", "src", "My", "Resources", "MasterDefault.sql"))), Errors)
        Assert.Empty(Errors)
        Rows = New List(Of Object) From {New Salesman With {.SalesmanNo = "S1", .SalesmanName = "Sales"},
            New ProspectiveCustomer With {.ProspectiveCustomerNo = 1, .ProspectiveCustomerName = "Prospect"},
            New ResponseState With {.ResponseStateNo = 1, .ReasonStateName = "Tertarik"}}
        For Each Seed In CType(Script, TSqlScript).Batches.SelectMany(Function(B) B.Statements).OfType(Of InsertStatement).
            Where(Function(I) CType(I.InsertSpecification.Target, NamedTableReference).SchemaObject.BaseIdentifier.Value = "FollowUpBy")
            For Each Row In CType(CType(CType(Seed.InsertSpecification.InsertSource, SelectInsertSource).Select, QuerySpecification).FromClause.TableReferences(0), InlineDerivedTable).RowValues
                Rows.Add(New FollowUpBy With {.FollowUpByNo = CByte(CType(Row.ColumnValues(0), IntegerLiteral).Value), .FollowUpByName = CType(Row.ColumnValues(1), StringLiteral).Value})
            Next
        Next
        Dim SQL = CType(Type.GetType("BIS25.GlobalModule, BIS25", True).GetProperty("SQL").GetValue(Nothing), AlriVio.Query)
        Dim Before = (SQL.LoginUser, SQL.AllModule, SQL.LoginRoleModule, SQL.DatabaseType)
        SQL.LoginUser = New User With {.UserName = "admin"}
        SQL.AllModule = New List(Of ZENTAVIO.Module)
        SQL.LoginRoleModule = New List(Of RoleModule)
        ' A connection of no server's type reads no rows and takes the machine's clock.
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Saved = Nothing
        Dim Patches As New Harmony("BIS25ScriptsTests.SalesmanVisit")
        Try
            Patches.Patch(AccessTools.Method(GetType(DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(SalesmanVisitSeedTests), NameOf(Query)))
            Patches.Patch(AccessTools.Method(AccessTools.TypeByName("System.Data.Linq.SqlClient.SqlProvider"), "System.Data.Linq.Provider.IProvider.Execute"), New HarmonyMethod(GetType(SalesmanVisitSeedTests), NameOf(Table)))
            Patches.Patch(AccessTools.Method(GetType(AlriVio.Query), "GenerateNo", {GetType(String), GetType(String)}), New HarmonyMethod(GetType(SalesmanVisitSeedTests), NameOf(Numbered)))
            Patches.Patch(AccessTools.Method(GetType(AlriVio.Query), "SaveSalesmanAttendance"), New HarmonyMethod(GetType(SalesmanVisitSeedTests), NameOf(Saving)))
            Patches.Patch(AccessTools.Method(GetType(Microsoft.VisualBasic.Interaction), "MsgBox"), New HarmonyMethod(GetType(SalesmanVisitSeedTests), NameOf(Shown)))
            Dim Form = CType(Activator.CreateInstance(Type.GetType("BIS25.SalesmanAttendencesForm, BIS25", True)), Windows.Forms.Form)
            Dim Part = Function(Name As String) CType(AccessTools.Property(Form.GetType, Name).GetValue(Form), Windows.Forms.Control)
            Using Form
                AccessTools.Property(Form.GetType, "Status").SetValue(Form, 0)
                Form.Show()
                ' The salesman, the prospect, the texts and the response a visit needs, and the last follow-up choice.
                For Each Picked In {"SalesmanMultiColumnComboBox", "CustomerMultiColumnComboBox", "ResponNoMultiColumnComboBox", "FollowUpNoMultiColumnComboBox"}
                    Dim Box = CType(Part(Picked), Windows.Forms.ComboBox)
                    Box.SelectedIndex = Box.Items.Count - 1
                Next
                For Each Box In {"TitleMultiTypeTextBox", "OfferingMultiTypeTextBox", "ResponseMultiTypeTextBox"}
                    Part(Box).Text = "Demo"
                Next
                AccessTools.Method(Form.GetType, "SaveButton_Click").Invoke(Form, {Nothing, EventArgs.Empty})
            End Using
        Finally
            Patches.UnpatchAll("BIS25ScriptsTests.SalesmanVisit")
            SQL.LoginUser = Before.LoginUser
            SQL.AllModule = Before.AllModule
            SQL.LoginRoleModule = Before.LoginRoleModule
            SQL.DatabaseType = Before.DatabaseType
        End Try
        Assert.True(Saved IsNot Nothing, "no visit saved")
        Assert.Equal(Rows.OfType(Of FollowUpBy).Last.FollowUpByNo, Saved.FollowUpByNo)
    End Sub
End Class
