Imports System.Data.Linq
Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

''' <summary>A salesman's commission (Query.CalculateSalesmanCommission on QueryList.xml), its reads answered by Harmony patches:
''' SQLFramework.Fill gives his one sale, and SelectTable the category that his formula names.</summary>
Public Class SalesmanCommissionTests
    ''' <summary>SQLFramework.Fill: one sale of 1000 of a product in category 5, at no profit; no payment or down payment (the
    ''' reads whose condition ends in an amount above 0).</summary>
    Private Shared Function Sale(cmdText As String, ByRef __result As DataTable) As Boolean
        __result = New DataTable
        For Each Column In {DbColumns.SalesNo, DbColumns.SalesID, DbColumns.CustomerID, DbColumns.CustomerName, DbColumns.ProductID, DbColumns.LevelNo}
            __result.Columns.Add(Column, GetType(String))
        Next
        For Each Column In {DbColumns.CategoryNo, DbColumns.TotalQty, DbColumns.Total, DbColumns.LabaRugi}
            __result.Columns.Add(Column, GetType(Decimal))
        Next
        __result.Columns.Add(DbColumns.SalesDate, GetType(Date))
        If Not cmdText.TrimEnd.EndsWith("> 0") Then __result.Rows.Add("S1", "INV-1", "C-1", "Toko A", "BRG-1", "", 5, 1, 1000, 0, #1/5/2026#)
        Return False
    End Function

    ''' <summary>DataContext.ExecuteMethodCall, which SelectTable(Of Category)(Where) hands its query to: category 5, which has no
    ''' children.</summary>
    Private Shared Function Category(ByRef __result As IExecuteResult) As Boolean
        __result = New PostingTests.Result(New List(Of ZENTAVIO.Category) From {New ZENTAVIO.Category With {.CategoryNo = 5}})
        Return False
    End Function

    ''' <summary>A formula paying 10 % on items of category 5 or below (ItemParentCategoryIn) pays 100 on the sale of 1000.</summary>
    <Fact>
    Public Sub FormulaOnTheItemsParentCategoryIsEvaluated()
        Dim SQL As New Query(AppDomain.CurrentDomain.BaseDirectory) With {.TheCompanyProfile = New CompanyProfile}
        Dim Patches As New Harmony("BIS25Tests.SalesmanCommission")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill"), New HarmonyMethod(GetType(SalesmanCommissionTests), NameOf(Sale)))
            Patches.Patch(AccessTools.Method(GetType(DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(SalesmanCommissionTests), NameOf(Category)))
            Dim Commission = SQL.CalculateSalesmanCommission(New Salesman With {.SalesmanNo = "SM1", .UseFormula = True,
                                                             .CommissionFormula = "IF(ItemParentCategoryIn(5) = 1, MyitemTotal() * 0.1, 0)"}, Nothing, Nothing)
            Assert.Equal(100D, Assert.Single(Commission).Commission)
        Finally
            Patches.UnpatchAll("BIS25Tests.SalesmanCommission")
        End Try
    End Sub

    ''' <summary>SQLFramework.Fill for salesman SM1 over SM2: SM1's sale S1 and, where the statement names SM2 or S2, SM2's sale S2,
    ''' each paid 1000 and settled with a down payment, 300 on S1 and 200 on S2.</summary>
    Private Shared Function SalesOfTwo(cmdText As String, ByRef __result As DataTable) As Boolean
        __result = New DataTable
        For Each Column In {DbColumns.SalesNo, DbColumns.SalesID, DbColumns.CustomerID, DbColumns.CustomerName, DbColumns.ProductID, DbColumns.LevelNo, DbColumns.SalesmanNo}
            __result.Columns.Add(Column, GetType(String))
        Next
        For Each Column In {DbColumns.CategoryNo, DbColumns.TotalQty, DbColumns.Total, DbColumns.LabaRugi, DbColumns.Amount, DbColumns.MustPay, DbColumns.DPUsed}
            __result.Columns.Add(Column, GetType(Decimal))
        Next
        __result.Columns.Add(DbColumns.SalesDate, GetType(Date))
        __result.Columns.Add(DbColumns.ReconciledDate, GetType(Date))
        __result.Columns.Add(DbColumns.IsChequeVoid, GetType(Boolean))
        __result.Rows.Add("S1", "INV-1", "C-1", "Toko A", "BRG-1", "", "SM1", 5, 1, 1000, 0, 1000, 0, 300, #1/5/2026#, #1/6/2026#, False)
        If cmdText.Contains("'SM2'") OrElse cmdText.Contains("'S2'") Then __result.Rows.Add("S2", "INV-2", "C-1", "Toko A", "BRG-1", "", "SM2", 5, 1, 1000, 0, 1000, 0, 200, #1/5/2026#, #1/6/2026#, False)
        Return False
    End Function

    ''' <summary>DataContext.ExecuteMethodCall, which SelectTable(Of Salesman) hands its query to: SM2, under SM1.</summary>
    Private Shared Function Subordinate(ByRef __result As IExecuteResult) As Boolean
        __result = New PostingTests.Result(New List(Of Salesman) From {New Salesman With {.SalesmanNo = "SM2", .SalesmanParentNo = "SM1"}})
        Return False
    End Function

    ''' <summary>SM1's override formula pays JumlahDPAnak (), the down payments on his subordinates' sales: of the 300 on his
    ''' own sale and the 200 on SM2's, 200.</summary>
    <Fact>
    Public Sub OverrideOnTheSubordinatesDownPaymentsLeavesOutTheSalesmansOwn()
        Dim SQL As New Query(AppDomain.CurrentDomain.BaseDirectory) With {.TheCompanyProfile = New CompanyProfile}
        Dim Patches As New Harmony("BIS25Tests.SalesmanCommission")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill"), New HarmonyMethod(GetType(SalesmanCommissionTests), NameOf(SalesOfTwo)))
            Patches.Patch(AccessTools.Method(GetType(DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(SalesmanCommissionTests), NameOf(Subordinate)))
            Dim Commission = SQL.CalculateSalesmanCommission(New Salesman With {.SalesmanNo = "SM1", .TotalChild = 1, .UseFormula = True, .CommissionFormula = "0",
                                                             .UseORFormula = True, .ORFormula = FormulaFunctionName.JumlahDariDPAnak}, Nothing, Nothing)
            Assert.Equal(200D, Assert.Single(Commission).Commission)
        Finally
            Patches.UnpatchAll("BIS25Tests.SalesmanCommission")
        End Try
    End Sub
End Class
