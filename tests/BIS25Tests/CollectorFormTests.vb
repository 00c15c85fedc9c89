Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>Opening a collector to edit it (CollectorForm.LoadObject), the form made as the program makes it; its Load, which
''' reads SQL Server, is left out. The login's role may update the collector module.</summary>
Public Class CollectorFormTests
    <Fact>
    Public Sub EditedCollectorIsShownAndSavableByARoleThatMayUpdateCollectors()
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), Query)
        Dim Modules = SQL.AllModule, Rights = SQL.LoginRoleModule
        SQL.AllModule = New List(Of ZENTAVIO.Module) From {New ZENTAVIO.Module With {.ModuleNo = Query.ModuleItemTypes.Collector}}
        SQL.LoginRoleModule = New List(Of ZENTAVIO.RoleModule) From {New ZENTAVIO.RoleModule With {.ModuleNo = Query.ModuleItemTypes.Collector, .IsUpdatedAllowed = True}}
        Try
            Using f As New BIS25.CollectorForm
                Part(Of DevExpress.XtraTab.XtraTabPage)(f, "XtraTabPage2").PageVisible = False
                f.GetType().GetMethod("LoadObject", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {New ZENTAVIO.Collector With {.CollectorNo = "K1", .CollectorName = "Budi", .Commission = ""}})
                Assert.True(Part(Of Button)(f, "SaveButton").Enabled)
                Assert.Equal("Budi", Part(Of Control)(f, "CollectorNameMultiTypeTextBox").Text)
            End Using
        Finally
            SQL.AllModule = Modules
            SQL.LoginRoleModule = Rights
        End Try
    End Sub

    ''' <summary>Fill, which the commission's reads (Query.CalculateCollectorCommission on QueryList.xml) go to: the collector's
    ''' payments, one of 100 not yet reconciled whose invoice still owes 50; no down payment.</summary>
    Private Shared Function Payments(cmdText As String, ByRef __result As DataTable) As Boolean
        __result = New DataTable
        __result.Columns.Add(DbColumns.CustomerPaymentNo, GetType(String))
        __result.Columns.Add(DbColumns.ReconciledDate, GetType(Date))
        __result.Columns.Add(DbColumns.Amount, GetType(Decimal))
        __result.Columns.Add(DbColumns.MustPay, GetType(Decimal))
        __result.Columns.Add(DbColumns.IsChequeVoid, GetType(Boolean))
        If Not cmdText.Contains(DbColumns.DPUsed) Then __result.Rows.Add("CP1", DBNull.Value, 100D, 50D, False)
        Return False
    End Function

    ''' <summary>A collector on 10 % of what he collects, whose one payment of 100 has settled no invoice yet: his commission is 10.</summary>
    <Fact>
    Public Sub CommissionIsPaidOnPaymentsThatSettleNoInvoiceYet()
        Dim SQL As New Query(AppDomain.CurrentDomain.BaseDirectory)
        Dim Patches As New Harmony("BIS25Tests.CollectorCommission")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill", {GetType(CommandType), GetType(String), GetType(Common.DbParameter()), GetType(Boolean)}),
                          New HarmonyMethod(GetType(CollectorFormTests), NameOf(Payments)))
            Assert.Equal(10D, SQL.CalculateCollectorCommission(New ZENTAVIO.Collector With {.CollectorNo = "K1", .Commission = "10"}, #1/1/2026#, #1/31/2026#))
        Finally
            Patches.UnpatchAll("BIS25Tests.CollectorCommission")
        End Try
    End Sub

    ''' <summary>With the user tab hidden for a collector that has his login, the ID of collector KOL-2, who has none, is typed
    ''' in (CollectorForm.FindData, on PostingTests' stand-ins for SQL Server): his login can be made, the user tab shows.</summary>
    <Fact>
    Public Sub TheNextCollectorWithoutALoginGetsTheUserTab()
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), Query)
        Dim Modules = SQL.AllModule, Rights = SQL.LoginRoleModule, OtherModules = SQL.AllOtherModule, OtherRights = SQL.LoginRoleOtherModule
        Dim Shown As Boolean
        SQL.AllModule = New List(Of ZENTAVIO.Module)
        SQL.LoginRoleModule = New List(Of ZENTAVIO.RoleModule)
        SQL.AllOtherModule = New List(Of ZENTAVIO.OtherModule) From {New ZENTAVIO.OtherModule With {.OtherModuleNo = Query.OtherModuleItemTypes.CollectorUser}}
        SQL.LoginRoleOtherModule = New List(Of ZENTAVIO.RoleOtherModule) From {New ZENTAVIO.RoleOtherModule With {.OtherModuleNo = Query.OtherModuleItemTypes.CollectorUser, .IsAllowed = True}}
        Try
            PostingTests.Post({New ZENTAVIO.Collector With {.CollectorNo = "K2", .CollectorID = "KOL-2", .CollectorName = "Sari", .Commission = ""}},
                              Function(Unused)
                                  Using f As New BIS25.CollectorForm
                                      Dim Tab = Part(Of DevExpress.XtraTab.XtraTabPage)(f, "XtraTabPage2")
                                      Tab.PageVisible = False
                                      Part(Of Control)(f, "ColectorIDMultiTypeTextBox").Text = "KOL-2"
                                      f.GetType().GetMethod("FindData", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
                                      Shown = Tab.PageVisible
                                  End Using
                                  Return True
                              End Function, "")
        Finally
            SQL.AllModule = Modules
            SQL.LoginRoleModule = Rights
            SQL.AllOtherModule = OtherModules
            SQL.LoginRoleOtherModule = OtherRights
        End Try
        Assert.True(Shown, "the user tab stays hidden for KOL-2")
    End Sub
End Class
