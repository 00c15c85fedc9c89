Imports Xunit
Imports ZENTAVIO
Imports Modules = ZENTAVIO.AlriVio.Query.ModuleItemTypes

''' <summary>Menus and list tabs: a role given the module a screen's handler checks sees the menu that opens the screen and
''' its list tab's New, Edit and Delete.</summary>
Public Class MenuModulesTests

    <Fact>
    Public Sub MenusAndListTabsCheckTheModuleTheirScreensHandlersCheck()
        ' The role holds only the modules the handlers check: ChangeSN, Printer, Roles and ProductDetail.
        Dim Granted = {Modules.ChangeSN, Modules.Printer, Modules.Roles, Modules.ProductDetail}
        Dim SQL As New AlriVio.Query() With {
            .AllModule = Granted.Select(Function(M) New [Module] With {.ModuleNo = M}).ToList,
            .LoginRoleModule = Granted.Select(Function(M) New RoleModule With {.ModuleNo = M, .IsInsertAllowed = True, .IsViewAllowed = True}).ToList}
        ' The list tabs' modules, as MainForm's list menus open them.
        Dim Tab = Function(T As Type) CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(T), BIS25.TabPageInterface).thisModule
        ' SetPrivilegesMenu's serial-change, role and product group menus, and the serial-change and printer lists.
        For Each Checked In {Modules.SalaryNumberChanges, Modules.GroupExternal, Modules.ProductGroup, Tab(GetType(BIS25.ChangeSNTabPage)), Tab(GetType(BIS25.PrinterTabPage))}
            Assert.True(SQL.HasModule(Checked, AlriVio.Query.ObjectTypes.User) AndAlso SQL.CanInsert(Checked, AlriVio.Query.ObjectTypes.User) AndAlso SQL.CanView(Checked, AlriVio.Query.ObjectTypes.User), Checked.ToString & " (" & CInt(Checked) & ") is not a module the screen's handler checks")
        Next
    End Sub
End Class
