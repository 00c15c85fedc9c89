Imports System.Reflection
Imports Xunit
Imports ZENTAVIO

''' <summary>Menus and list tabs: after MainForm's SetPrivilegesMenu a role given the module a screen's list tab checks sees
''' the menu that opens the screen, its New and its list entry; a role without it sees none of them.</summary>
Public Class MenuModulesTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    <Fact>
    Public Sub MenusAndListTabsCheckTheModuleTheirScreensHandlersCheck()
        Dim Forms = GetType(BIS25.MainForm).Assembly.GetType("BIS25.My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        Dim Main = CType(Forms.GetType.GetProperty("MainForm", Flags).GetValue(Forms), BIS25.MainForm)
        Dim SQL = CType(GetType(BIS25.MainForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), AlriVio.Query)
        Dim Item = Function(Name As String) CType(GetType(BIS25.MainForm).GetProperty(Name, Flags).GetValue(Main), ToolStripItem)
        ' The serial-change, role, printer and product group menus (parent, New, list), with the list tab the list opens.
        Dim Menus = {({"PerubahanSNToolStripMenuItem", "PerubahanSNBaruToolStripMenuItem", "DataPerubahanSNToolStripMenuItem"}, GetType(BIS25.ChangeSNTabPage)),
            ({"RoleToolStripMenuItem", "RoleBaruToolStripMenuItem", "DaftarRoleToolStripMenuItem"}, GetType(BIS25.RoleTabPage)),
            ({"PrinterToolStripMenuItem", "PrinterBaruToolStripMenuItem", "DaftarPrinterToolStripMenuItem"}, GetType(BIS25.PrinterTabPage)),
            ({"ProductGroupToolStripMenuItem", "KelompokProductToolStripMenuItem", "DataKelompokProductToolStripMenuItem"}, GetType(BIS25.ProductDetailTabPage))}
        Dim Licensed = SQL.AllModule, Held = SQL.LoginRoleModule, Others = SQL.AllOtherModule, OthersHeld = SQL.LoginRoleOtherModule
        SQL.AllOtherModule = New List(Of OtherModule)
        SQL.LoginRoleOtherModule = New List(Of RoleOtherModule)
        Try
            For Each Menu In Menus
                Dim Checked = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(Menu.Item2), BIS25.TabPageInterface).thisModule
                SQL.AllModule = New List(Of ZENTAVIO.Module) From {New ZENTAVIO.Module With {.ModuleNo = Checked}}
                For Each Granted In {True, False}
                    SQL.LoginRoleModule = New List(Of RoleModule)
                    If Granted Then SQL.LoginRoleModule.Add(New RoleModule With {.ModuleNo = Checked, .IsInsertAllowed = True, .IsViewAllowed = True})
                    Main.SetPrivilegesMenu()
                    For Each Name In Menu.Item1
                        Assert.True(Item(Name).Enabled = Granted, $"{Name} with module {Checked} ({CInt(Checked)}) {If(Granted, "given", "not given")}")
                    Next
                Next
            Next
        Finally
            SQL.AllModule = Licensed
            SQL.LoginRoleModule = Held
            SQL.AllOtherModule = Others
            SQL.LoginRoleOtherModule = OthersHeld
        End Try
    End Sub
    ''' <summary>A parent menu shows only while one of its entries does: the point history menu, whose entries are the point and
    ''' transaction type menus, is hidden from a role without those modules and shown to one given the point module.</summary>
    <Fact>
    Public Sub ParentMenuIsHiddenWhenNoneOfItsEntriesShows()
        Dim Forms = GetType(BIS25.MainForm).Assembly.GetType("BIS25.My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        Dim Main = CType(Forms.GetType.GetProperty("MainForm", Flags).GetValue(Forms), BIS25.MainForm)
        Dim SQL = CType(GetType(BIS25.MainForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), AlriVio.Query)
        Dim Parent = CType(GetType(BIS25.MainForm).GetProperty("HistoryPointToolStripMenuItem", Flags).GetValue(Main), ToolStripItem)
        Dim Licensed = SQL.AllModule, Held = SQL.LoginRoleModule, Others = SQL.AllOtherModule, OthersHeld = SQL.LoginRoleOtherModule
        SQL.AllOtherModule = New List(Of OtherModule)
        SQL.LoginRoleOtherModule = New List(Of RoleOtherModule)
        SQL.AllModule = New List(Of ZENTAVIO.Module) From {New ZENTAVIO.Module With {.ModuleNo = AlriVio.Query.ModuleItemTypes.Point}}
        Try
            For Each Granted In {False, True}
                SQL.LoginRoleModule = New List(Of RoleModule)
                If Granted Then SQL.LoginRoleModule.Add(New RoleModule With {.ModuleNo = AlriVio.Query.ModuleItemTypes.Point, .IsInsertAllowed = True, .IsViewAllowed = True})
                Main.SetPrivilegesMenu()
                Assert.True(Parent.Available = Granted, $"HistoryPointToolStripMenuItem with the point module {If(Granted, "given", "not given")}")
            Next
        Finally
            SQL.AllModule = Licensed
            SQL.LoginRoleModule = Held
            SQL.AllOtherModule = Others
            SQL.LoginRoleOtherModule = OthersHeld
        End Try
    End Sub
    ''' <summary>The currency and other payment menus: a role given the module and its list, not its insert right, sees the
    ''' parent menu and the list entry, and not the New entry.</summary>
    <Fact>
    Public Sub AParentMenuFollowsItsModuleAndItsNewEntryTheInsertRight()
        Dim Forms = GetType(BIS25.MainForm).Assembly.GetType("BIS25.My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        Dim Main = CType(Forms.GetType.GetProperty("MainForm", Flags).GetValue(Forms), BIS25.MainForm)
        Dim SQL = CType(GetType(BIS25.MainForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), AlriVio.Query)
        Dim Item = Function(Name As String) CType(GetType(BIS25.MainForm).GetProperty(Name, Flags).GetValue(Main), ToolStripItem)
        Dim Menus = {(AlriVio.Query.ModuleItemTypes.Currency, {"MataUangToolStripMenuItem", "MataUangBaruToolStripMenuItem", "DataMataUangToolStripMenuItem"}),
            (AlriVio.Query.ModuleItemTypes.CashPayment, {"PembayaranLainnyaToolStripMenuItem", "PembayaranBaruToolStripMenuItem", "DataPembayaranLainnyaToolStripMenuItem"})}
        Dim Licensed = SQL.AllModule, Held = SQL.LoginRoleModule, Others = SQL.AllOtherModule, OthersHeld = SQL.LoginRoleOtherModule
        SQL.AllOtherModule = New List(Of OtherModule)
        SQL.LoginRoleOtherModule = New List(Of RoleOtherModule)
        Try
            For Each Menu In Menus
                SQL.AllModule = New List(Of ZENTAVIO.Module) From {New ZENTAVIO.Module With {.ModuleNo = Menu.Item1}}
                SQL.LoginRoleModule = New List(Of RoleModule) From {New RoleModule With {.ModuleNo = Menu.Item1, .IsViewAllowed = True}}
                Main.SetPrivilegesMenu()
                Assert.Equal({True, False, True}, Menu.Item2.Select(Function(Name) Item(Name).Enabled))
            Next
        Finally
            SQL.AllModule = Licensed
            SQL.LoginRoleModule = Held
            SQL.AllOtherModule = Others
            SQL.LoginRoleOtherModule = OthersHeld
        End Try
    End Sub
End Class
