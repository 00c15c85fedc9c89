Imports System.Data.Linq
Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>Reading rows by a record's number: the formula function ItemParentCategoryIn walking a category's children
''' (ItemParentCategoryValue), the category form opened to edit one (CategoryForm's Load, its translations) and the role form
''' opened on a role whose reports are its own (RoleForm.LoadData, its reports and custom reports). No SQL Server here:
''' PostingTests' stand-ins hold the rows, and a Harmony patch keeps the query that DataContext.ExecuteQuery would send, and its
''' values.</summary>
Public Class SelectByNumberTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared Sent As New List(Of String)

    ''' <summary>DataContext.ExecuteMethodCall: the query and its values are kept, before PostingTests' stand-in reads the rows.</summary>
    Private Shared Function Keep(parameters As Object()) As Boolean
        Sent.Add(CStr(parameters(0)) & " | " & String.Join(",", CType(parameters(1), Object())))
        Return True
    End Function

    <Fact>
    Public Sub RowsAreAskedForByTheRecordsNumber()
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Patches As New Harmony("BIS25Tests.SelectByNumber")
        Dim Modules = GetType(ZENTAVIO.AlriVio.Query).GetField("_AllModule", Flags)
        Dim Kept = Modules.GetValue(SQL)
        ' A login whose role holds no module.
        Modules.SetValue(SQL, New List(Of ZENTAVIO.Module))
        Sent.Clear()
        Try
            Patches.Patch(AccessTools.Method(GetType(DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(SelectByNumberTests), NameOf(Keep)) With {.priority = Priority.First})
            ' The lists CategoryForm's Load reads with SelectTable(Of Category, PrintPosType, Printer): none.
            SyncTests.Reading(Patches, New List(Of Object))
            PostingTests.Post({New ZENTAVIO.Category With {.CategoryNo = 5, .CategoryName = "Spa"}, New ZENTAVIO.Role With {.RoleNo = 5, .FilterReportMethodNo = 2}},
                              Function(Query)
                                  Dim Parent As New ZENTAVIO.Category With {.CategoryNo = 5, .TotalChild = 2}
                                  Assert.Equal(0, New ZENTAVIO.AlriVio.ItemParentCategoryValue(Query).CheckItemInParent(7, New List(Of ZENTAVIO.Category) From {Parent}))
                                  Using f As New BIS25.CategoryForm With {.Status = BIS25.CategoryForm.StatusForm.Edit, .EditedObject = Parent}
                                      f.GetType.GetMethod("CategoryForm_Load", Flags).Invoke(f, {f, EventArgs.Empty})
                                  End Using
                                  Using f As New BIS25.RoleForm With {.EditedObject = New ZENTAVIO.Role With {.RoleNo = 5}}
                                      ' The over-plafon types, which the form's Load binds.
                                      Part(Of ComboBox)(f, "OverPlafonTypeMultiColumnComboBox").Items.Add("Tolak")
                                      f.GetType.GetMethod("LoadData", Flags).Invoke(f, Nothing)
                                  End Using
                                  Return True
                              End Function, "")
        Finally
            Patches.UnpatchAll("BIS25Tests.SelectByNumber")
            Modules.SetValue(SQL, Kept)
        End Try
        Assert.Equal({"Select * From Categories  Where ParentCategoryNo={0} | 5", "Select * From CategoryLanguages  Where CategoryNo={0} | 5",
                      "Select * From RoleReports  Where RoleNo={0} | 5", "Select * From RoleCustomReports  Where RoleNo={0} | 5"}, Sent)
    End Sub
End Class
