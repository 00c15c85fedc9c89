Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO
Imports Modules = ZENTAVIO.AlriVio.Query.ModuleItemTypes
Imports OtherModules = ZENTAVIO.AlriVio.Query.OtherModuleItemTypes

''' <summary>Rights jobs: a role given the right a menu or screen checks gets the screen's buttons, the forms and tabs made as
''' the program makes them on its Query (GlobalModule.SQL), their reads of SQL Server left out by Harmony patches.</summary>
Public Class RoleRightsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared Shown As List(Of String)

    ''' <summary>The login's role holds each module of Granted with every right, and each other module of Others.</summary>
    Private Shared Sub Role(Granted As IEnumerable(Of Modules), Others As IEnumerable(Of OtherModules))
        Dim SQL = ProductEditTests.ProgramSQL()
        SQL.AllModule = Granted.Select(Function(M) New ZENTAVIO.Module With {.ModuleNo = M}).ToList
        SQL.LoginRoleModule = Granted.Select(Function(M) New RoleModule With {.ModuleNo = M, .IsInsertAllowed = True, .IsUpdatedAllowed = True, .IsDeleteAllowed = True, .IsViewAllowed = True}).ToList
        SQL.AllOtherModule = Others.Select(Function(M) New OtherModule With {.OtherModuleNo = M}).ToList
        SQL.LoginRoleOtherModule = Others.Select(Function(M) New RoleOtherModule With {.OtherModuleNo = M, .IsAllowed = True}).ToList
    End Sub

    ''' <summary>A list's RefreshData, which reads SQL Server: nothing read.</summary>
    Private Shared Function Skip() As Boolean
        Return False
    End Function

    ''' <summary>Query.SelectLoadDetailUsingSP, which an opened purchase requisition is read by: the requisition alone.</summary>
    Private Shared Function Requisition(ByRef __result As List(Of Object)) As Boolean
        __result = New List(Of Object) From {New PurchaseRequisition With {.PurchaseRequisitionNo = "PR-1", .RequisitionDate = Today}}
        Return False
    End Function

    ''' <summary>MessageBox.ShowNoAccess and BISGlobalFunction.ShowForm: what the program would show.</summary>
    Private Shared Function NoAccess(ByRef __result As MsgBoxResult) As Boolean
        Shown.Add("no access")
        Return False
    End Function

    Private Shared Function ShowForm(frm As Form) As Boolean
        Shown.Add(frm.GetType.Name)
        Return False
    End Function

    ''' <summary>Down payment job: a role holding Change Customer DP (and no module) may save an opened customer down payment.</summary>
    <Fact>
    Public Sub ARoleHoldingChangeCustomerDPMaySaveAnOpenedDownPayment()
        Role({}, {OtherModules.ChangeCustomerDP})
        Dim f = EditFromListTests.Designed(Of BIS25.CustomerDownPaymentForm)()
        Try
            f.GetType.GetMethod("LoadData", Flags).Invoke(f, {New CustomerDownPayment With {.ChequeNo = "", .BranchNo = 1, .DownPaymentDate = Today}})
            Assert.True(Part(Of Button)(f, "SaveButton").Enabled)
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' List tab and form job: a role given the module of the menu that opens a list gets the list's Edit, and a role given
    ''' the sales team or purchase requisition module may save an opened team or requisition.
    ''' </summary>
    <Fact>
    Public Sub ARoleGivenAMenusModuleGetsItsListsButtonsAndSaves()
        Dim Lists As New Dictionary(Of Type, Modules) From {
            {GetType(BIS25.CostCenterTabPage), Modules.CostCenter}, {GetType(BIS25.MaterialReleaseTabPage), Modules.MaterialRelease},
            {GetType(BIS25.BudgetTabPage), Modules.Anggaran}, {GetType(BIS25.AreaTabPage), 49},
            {GetType(BIS25.ConvertionCostTabPage), Modules.ConvertionCost}, {GetType(BIS25.HistoryPointTabPage), Modules.Point},
            {GetType(BIS25.TableReservationTabPage), Modules.Pesanan}, {GetType(BIS25.TherapystStatusTabpage), 84}}
        Dim Patches As New Harmony("BIS25Tests.RoleRights")
        Try
            For Each List In Lists
                Patches.Patch(AccessTools.Method(List.Key, "RefreshData"), New HarmonyMethod(GetType(RoleRightsTests), NameOf(Skip)))
                Role({List.Value}, {})
                Using Page = CType(Activator.CreateInstance(List.Key), Form)
                    List.Key.GetMethods(Flags Or BindingFlags.DeclaredOnly).Single(Function(M) M.Name.EndsWith("_Load")).Invoke(Page, {Page, EventArgs.Empty})
                    Assert.True(Part(Of ToolStripButton)(Page, "EditToolStripButton").Available, List.Key.Name)
                End Using
            Next
            Patches.Patch(AccessTools.Method(GetType(AlriVio.Query), "SelectLoadDetailUsingSP"), New HarmonyMethod(GetType(RoleRightsTests), NameOf(Requisition)))
            Role({Modules.Team, Modules.PurchaseRequest}, {})
            Using Team As New BIS25.SalesTeamForm With {.Status = BIS25.SalesTeamForm.StatusForm.Edit}
                Team.GetType.GetMethod("SalesTeamForm_Load", Flags).Invoke(Team, {Team, EventArgs.Empty})
                Assert.True(Part(Of Button)(Team, "SaveButton").Enabled, "SalesTeamForm")
            End Using
            Using Requisition As New BIS25.PurchaseRequisitionForm With {.Status = BIS25.PurchaseRequisitionForm.StatusForm.Edit, .EditedObject = New PurchaseRequisition With {.PurchaseRequisitionNo = "PR-1"}}
                Requisition.GetType.GetMethod("PurchaseRequisitionForm_Load", Flags).Invoke(Requisition, {Requisition, EventArgs.Empty})
                Assert.True(Part(Of Button)(Requisition, "SaveButton").Enabled, "PurchaseRequisitionForm")
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.RoleRights")
        End Try
    End Sub

    ''' <summary>Consolidation job: a role holding Konsolidasi (and no module) finds Data Konsolidasi on the menu, and it opens.</summary>
    <Fact>
    Public Sub ARoleHoldingKonsolidasiOpensDataKonsolidasiFromItsMenu()
        Role({}, {OtherModules.Konsolidasi})
        Shown = New List(Of String)
        Dim Patches As New Harmony("BIS25Tests.RoleRights")
        Try
            Patches.Patch(AccessTools.Method(GetType(BIS25.MessageBox), "ShowNoAccess"), New HarmonyMethod(GetType(RoleRightsTests), NameOf(NoAccess)))
            Patches.Patch(AccessTools.Method(GetType(BIS25.BISGlobalFunction), "ShowForm"), New HarmonyMethod(GetType(RoleRightsTests), NameOf(ShowForm)))
            Using Main As New BIS25.MainForm
                Main.SetPrivilegesMenu()
                Assert.True(Part(Of ToolStripMenuItem)(Main, "KonsolidasiToolStripMenuItem").Available)
                Part(Of ToolStripMenuItem)(Main, "DataKonsolidasiToolStripMenuItem").PerformClick()
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.RoleRights")
        End Try
        Assert.Equal({"ConsolidateTabPage"}, Shown)
    End Sub

    ''' <summary>Service work order job: New Service Work Order opens the form for a role given the Service Work Order module,
    ''' and tells a role without it that it has no access.</summary>
    <Fact>
    Public Sub NewServiceWorkOrderOpensOnlyForARoleGivenItsModule()
        Dim Patches As New Harmony("BIS25Tests.RoleRights")
        Try
            Patches.Patch(AccessTools.Method(GetType(BIS25.MessageBox), "ShowNoAccess"), New HarmonyMethod(GetType(RoleRightsTests), NameOf(NoAccess)))
            Patches.Patch(AccessTools.Method(GetType(BIS25.BISGlobalFunction), "ShowForm"), New HarmonyMethod(GetType(RoleRightsTests), NameOf(ShowForm)))
            For Each Granted In {New Modules() {}, New Modules() {Modules.ServiceWorkOrder}}
                Role(Granted, {})
                Shown = New List(Of String)
                BIS25.BISGlobalFunction.CreateNewServiceWorkOrder(Nothing)
                Assert.Equal({If(Granted.Length = 0, "no access", "ServiceWorkOrderForm")}, Shown)
            Next
        Finally
            Patches.UnpatchAll("BIS25Tests.RoleRights")
        End Try
    End Sub

    ''' <summary>Default role job: a role holding Boleh Set Salesman / Collector / Customer Default Role (and no module) finds
    ''' Set As Salesman / Kolektor / Customer Default Role on the role list.</summary>
    <Fact>
    Public Sub ARoleHoldingBolehSetDefaultRoleFindsSetAsDefaultRoleOnTheRoleList()
        Role({}, {OtherModules.BolehSetSalesmanDefaultRole, OtherModules.BolehSetCollectorDefaultRole, OtherModules.BolehSetCustomerDefaultRole})
        Dim Patches As New Harmony("BIS25Tests.RoleRights")
        Try
            Patches.Patch(AccessTools.Method(GetType(BIS25.RoleTabPage), "RefreshData"), New HarmonyMethod(GetType(RoleRightsTests), NameOf(Skip)))
            Using Page As New BIS25.RoleTabPage
                Page.GetType.GetMethod("CategoryTabPage_Load", Flags).Invoke(Page, {Page, EventArgs.Empty})
                For Each Name In {"SetAsSalsemanDefaultRoleToolStripMenuItem", "SetAsKolektorDefaultRoleToolStripMenuItem", "SetAsCustomerDefaultRoleToolStripMenuItem"}
                    Assert.True(Part(Of ToolStripMenuItem)(Page, Name).Available, Name)
                Next
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.RoleRights")
        End Try
    End Sub

    ''' <summary>Salesman job: a role holding Tampilkan User Pada Salesman sees the user tab of a salesman it opens.</summary>
    <Fact>
    Public Sub ARoleHoldingTampilkanUserPadaSalesmanSeesTheSalesmansUserTab()
        Role({}, {OtherModules.TampilkanUserPadaSalesman})
        Dim Patches As New Harmony("BIS25Tests.RoleRights")
        Try
            ' The sales team and salesman pick lists, which read SQL Server: left empty.
            Patches.Patch(AccessTools.Method(GetType(BIS25.Binding), "BindSalesTeamToComboBox"), New HarmonyMethod(GetType(RoleRightsTests), NameOf(Skip)))
            Patches.Patch(AccessTools.Method(GetType(BIS25.Binding), "BindSalesmanToComboBox"), New HarmonyMethod(GetType(RoleRightsTests), NameOf(Skip)))
            Using f As New BIS25.SalesmanForm With {.Status = BIS25.SalesmanForm.StatusForm.View}
                f.GetType.GetMethod("SalesmanForm_Load", Flags).Invoke(f, {f, EventArgs.Empty})
                Assert.True(Part(Of DevExpress.XtraTab.XtraTabPage)(f, "UserXtraTabPage").PageVisible)
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.RoleRights")
        End Try
    End Sub

    ''' <summary>Product column job: a product opened by a role holding Disable Setup Kolom Product has Setup Kolom locked;
    ''' one opened by a role that may not reprint (Tidak Boleh Re-Print) has it.</summary>
    <Fact>
    Public Sub SetupKolomOfAProductIsLockedByDisableSetupKolomProduct()
        For Each Held In {OtherModules.DisableSetupKolomProduct, OtherModules.TidakBolehRePrint}
            Role({}, {Held})
            Using f = ProductEditTests.Opened(New Product With {.ProductNo = "PRD-1", .ProductID = "P-1"})
                Assert.True(Part(Of Button)(f, "SetupButton").Enabled = (Held = OtherModules.TidakBolehRePrint), $"holding {Held}")
            End Using
        Next
    End Sub
End Class
