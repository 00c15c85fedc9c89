Imports System.Reflection
Imports Xunit

''' <summary>SPA check-in/check-out job: MainForm's menu, as SetPrivilegesMenu sets it after the login from the role's rights, set
''' here on the program's Query in place of the SQL Server login.</summary>
Public Class CheckInOutTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>A role holding Check In Out (and no module) finds Check In / Check Out on the menu.</summary>
    <Fact>
    Public Sub ARoleWithCheckInOutFindsItsMenuItem()
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Lists As New Dictionary(Of String, Object) From {
            {"_AllOtherModule", New List(Of ZENTAVIO.OtherModule) From {New ZENTAVIO.OtherModule With {.OtherModuleNo = 7}}},
            {"_LoginRoleOtherModule", New List(Of ZENTAVIO.RoleOtherModule) From {New ZENTAVIO.RoleOtherModule With {.RoleNo = 2, .OtherModuleNo = 7, .IsAllowed = True}}},
            {"_AllModule", New List(Of ZENTAVIO.Module)}, {"_LoginRoleModule", New List(Of ZENTAVIO.RoleModule)},
            {"_AllCustomModule", New List(Of ZENTAVIO.CustomModule)}, {"_LoginRoleCustomModule", New List(Of ZENTAVIO.RoleCustomModule)},
            {"_AllCustomOtherModule", New List(Of ZENTAVIO.CustomOtherModule)}, {"_LoginRoleCustomOtherModule", New List(Of ZENTAVIO.RoleCustomOtherModule)}}
        Dim Kept As New Dictionary(Of String, Object)
        For Each List In Lists
            Dim Field = GetType(ZENTAVIO.AlriVio.Query).GetField(List.Key, Flags)
            Kept(List.Key) = Field.GetValue(SQL)
            Field.SetValue(SQL, List.Value)
        Next
        Try
            Using Main As New BIS25.MainForm
                Main.SetPrivilegesMenu()
                Dim Item = CType(GetType(BIS25.MainForm).GetField("_CheckInToolStripMenuItem", Flags).GetValue(Main), ToolStripMenuItem)
                Assert.True(Item.Available AndAlso Item.Enabled)
            End Using
        Finally
            For Each List In Kept
                GetType(ZENTAVIO.AlriVio.Query).GetField(List.Key, Flags).SetValue(SQL, List.Value)
            Next
        End Try
    End Sub
End Class
