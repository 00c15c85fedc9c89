Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>Tabs of the main window, made as the program makes them: a new service work order asked for from a ticket while
''' an idle new one is open in a tab, and a service work order's confirmations as the work order list shows them. Their
''' reads of SQL Server go to PostingTests' stand-ins.</summary>
Public Class OpenTabsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>A ticket's Buat Service Work Order, while an idle new work order form is open in a tab and one new form at
    ''' a time is allowed: the form brought forward holds that ticket.</summary>
    <Fact>
    Public Sub ANewWorkOrderFromATicketTakesTheTicketInTheOpenNewForm()
        Dim SQL = ProductEditTests.ProgramSQL()
        SQL.AllModule = New List(Of ZENTAVIO.Module) From {New ZENTAVIO.Module With {.ModuleNo = AlriVio.Query.ModuleItemTypes.ServiceWorkOrder}}
        SQL.LoginRoleModule = New List(Of RoleModule) From {New RoleModule With {.ModuleNo = AlriVio.Query.ModuleItemTypes.ServiceWorkOrder, .IsInsertAllowed = True, .IsViewAllowed = True}}
        Dim Strip = EditFromListTests.MainTabStrip()
        Dim Idle = EditFromListTests.Designed(Of BIS25.ServiceWorkOrderForm)()
        Idle.Status = BIS25.ServiceWorkOrderForm.StatusForm.Add
        ' Loaded, as the user left it (its Load, which reads SQL Server, is left out).
        GetType(DevExpress.XtraEditors.XtraForm).GetField("_isInitializing", Flags).SetValue(Idle, False)
        Dim Multiple = AlriVio.MySettings.AllowShowMultipleNewForm
        Dim Ticket As New Ticket With {.TicketNo = "T2", .CustomerNo = "C1"}
        AlriVio.MySettings.AllowShowMultipleNewForm = False
        Try
            Strip.TabPages.Add(Idle)
            BIS25.BISGlobalFunction.CreateNewServiceWorkOrder(Ticket)
            Assert.Same(Ticket, Idle.SelectedTicket)
        Finally
            AlriVio.MySettings.AllowShowMultipleNewForm = Multiple
            Strip.SelectForm(Idle)
            Strip.TabPages.Remove(Strip.SelectedTabPage)
            Idle.Close()
        End Try
    End Sub

    ''' <summary>A service work order moved from Baru to Proses: its confirmation row names both statuses.</summary>
    <Fact>
    Public Sub AWorkOrdersConfirmationNamesItsFromAndToStatus()
        ProductEditTests.ProgramSQL()
        Dim Order As New ServiceWorkOrder With {.ServiceWorkOrderNo = "SWO1"}
        PostingTests.Rows = New List(Of Object) From {Order,
            New ServiceWorkOrderConfirmation With {.ServiceWorkOrderNo = "SWO1", .FromServiceWorkOrderStatusNo = 1, .ToServiceWorkOrderStatusNo = 2, .Remarks = "ok"},
            New ServiceWorkOrderStatus With {.ServiceWorkOrderStatusNo = 1, .ServiceWorkOrderStatusName = "Baru"},
            New ServiceWorkOrderStatus With {.ServiceWorkOrderStatusNo = 2, .ServiceWorkOrderStatusName = "Proses"}}
        Dim Patches As New Harmony("BIS25Tests.OpenTabs")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill"), New HarmonyMethod(GetType(PostingTests), NameOf(PostingTests.Fill)))
            Patches.Patch(AccessTools.Method(GetType(System.Data.Linq.DataContext), "ExecuteMethodCall"), New HarmonyMethod(AccessTools.Method(GetType(PostingTests), "Query")))
            Patches.Patch(AccessTools.Method(AccessTools.TypeByName("System.Data.Linq.SqlClient.SqlProvider"), "System.Data.Linq.Provider.IProvider.Execute"), New HarmonyMethod(GetType(PostingTests), NameOf(PostingTests.Linq)))
            Using Tab As New BIS25.ServiceWorkOrderTabPage
                ' The status tab and its list as the tab's Load makes them, the order focused in the list.
                Dim Grid As New DevExpress.XtraGrid.GridControl With {.Name = "1"}
                Dim List As New DevExpress.XtraGrid.Views.Grid.GridView With {.Name = "1"}
                Grid.MainView = List
                Grid.DataSource = New List(Of ServiceWorkOrder) From {Order}
                List.SelectRow(0)
                Dim Status As New DevExpress.XtraTab.XtraTabPage With {.Name = "1"}
                Part(Of DevExpress.XtraTab.XtraTabControl)(Tab, "XtraTabControl2").TabPages.Add(Status)
                Part(Of DevExpress.XtraTab.XtraTabControl)(Tab, "XtraTabControl2").SelectedTabPage = Status
                Part(Of List(Of DevExpress.XtraGrid.GridControl))(Tab, "statusGrids").Add(Grid)
                GetType(BIS25.ServiceWorkOrderTabPage).GetField("fastdatalistview1", Flags).SetValue(Tab, List)
                GetType(BIS25.ServiceWorkOrderTabPage).GetMethod("indexchange", Flags).Invoke(Tab, {List, EventArgs.Empty})
                Dim Row = Assert.Single(Part(Of DataGridView)(Tab, "RemarksVDataGridView").Rows.Cast(Of DataGridViewRow).Where(Function(R) Not R.IsNewRow))
                Assert.Equal({"Baru", "Proses"}, {Row.Cells(Part(Of DataGridViewColumn)(Tab, "FromStatusColumn").Index).Value, Row.Cells(Part(Of DataGridViewColumn)(Tab, "ToStatusColumn").Index).Value})
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.OpenTabs")
        End Try
    End Sub
End Class
