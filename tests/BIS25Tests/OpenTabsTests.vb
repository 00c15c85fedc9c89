Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>Tabs of the main window, made as the program makes them: a new service work order asked for from a ticket while
''' an idle new one is open in a tab.</summary>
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
End Class
