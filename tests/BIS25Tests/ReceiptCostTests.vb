Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>A receipt's lines come into stock at their cost, saved through PostingTests' stand-ins for SQL Server, with
''' SQLFramework.ExecuteScalar giving what SQL Server gives for an aggregate over no rows (the next serial number's MAX).</summary>
Public Class ReceiptCostTests
    ''' <summary>SQLFramework.ExecuteScalar: NULL.</summary>
    Private Shared Function NoValue(ByRef __result As Object) As Boolean
        __result = DBNull.Value
        Return False
    End Function

    ''' <summary>1 box of 10 pieces received at 5 a piece (a receipt's price is per base unit): its cost row takes it in at
    ''' 50, on its 10 pieces.</summary>
    <Fact>
    Public Sub LineInAnotherUnitComesInAtThePriceOfItsBaseUnits()
        Dim Line As New ReceivedItemDetail With {.ReceiptNo = "RI1", .ProductNo = "P1", .Qty = 1, .UnitName = "BOX", .Price = 5, .CurrencyConvertion = 1, .WarehouseNo = "W1"}
        Dim Patches As New Harmony("BIS25Tests.ReceiptCost")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "ExecuteScalar"), New HarmonyMethod(GetType(ReceiptCostTests), NameOf(NoValue)))
            PostingTests.Post({New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1}, New ProductUnit With {.ProductNo = "P1", .UnitName = "BOX", .ConvertionValue = 10}},
                              Function(SQL)
                                  SQL.LoginUser = New User With {.UserName = "admin"}
                                  Return SQL.SaveReceivedItemWithSP(New ReceivedItem With {.ReceiptNo = "RI1", .ReceiptID = "RI-1", .ReceivedDate = #1/5/2026#},
                                                                    New List(Of ReceivedItemDetail) From {Line}, Nothing, Nothing, Nothing, Nothing, True)
                              End Function, "RI1")
        Finally
            Patches.UnpatchAll("BIS25Tests.ReceiptCost")
        End Try
        Dim Cost = PostingTests.Rows.OfType(Of COGSAverage).Single(Function(C) C.RefNo = "RI1")
        Assert.Equal("10 in at 50", Cost.QtyIn.ToString("0.##") & " in at " & Cost.TotalIn.ToString("0.##"))
    End Sub

    Private Shared Updated As List(Of String)

    ''' <summary>SQLFramework.AddUpdateQuery (columns set where WhereColumn = WhereValue): its table and row are kept.</summary>
    Private Shared Function Updating(TableName As String, WhereValue As Object, ByRef __result As Integer) As Boolean
        Updated.Add(TableName & " " & CStr(WhereValue))
        __result = 1
        Return False
    End Function

    ''' <summary>A receipt of M1 dated before a production that drew 2 and 3 of it, the later cost rows run again by Query
    ''' (not by the procedure): each of the production's cost rows, those of its material lines PN1-1 and PN1-2, reprices its
    ''' line only, not its result numbered PN1-1 too (as SaveProductionWithSP numbers the lines and results it is handed
    ''' without a number), and the second is matched to the production already listed by its number as it is, PN1.</summary>
    <Fact>
    Public Sub ReceiptBeforeAProductionRepricesItsMaterialLineNotAResultOfTheSameNumber()
        Dim Line As New ReceivedItemDetail With {.ReceiptNo = "RI1", .ProductNo = "M1", .Qty = 10, .UnitName = "", .Price = 5, .CurrencyConvertion = 1, .WarehouseNo = "W1"}
        Updated = New List(Of String)
        Dim Patches As New Harmony("BIS25Tests.ReceiptCost")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "ExecuteScalar"), New HarmonyMethod(GetType(ReceiptCostTests), NameOf(NoValue)))
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "AddUpdateQuery", {GetType(String), GetType(String()), GetType(String), GetType(Object), GetType(Object())}),
                          New HarmonyMethod(GetType(ReceiptCostTests), NameOf(Updating)))
            PostingTests.Post({New Product With {.ProductNo = "M1", .Unit = "PCS", .ProductTypeNo = 1},
                               New COGSAverage With {.No = 7, .ProductNo = "M1", .SourceNo = AlriVio.Query.EnumSource.Production, .RefNo = "PN1", .RefDetailNo = "PN1-1", .RefDate = #1/6/2026#, .QtyOut = 2},
                               New COGSAverage With {.No = 8, .ProductNo = "M1", .SourceNo = AlriVio.Query.EnumSource.Production, .RefNo = "PN1", .RefDetailNo = "PN1-2", .RefDate = #1/6/2026#, .OrderNo = 1, .QtyOut = 3}},
                              Function(SQL)
                                  SQL.LoginUser = New User With {.UserName = "admin"}
                                  SQL.UseStoreProcedureCalcCOGS = False
                                  Return SQL.SaveReceivedItemWithSP(New ReceivedItem With {.ReceiptNo = "RI1", .ReceiptID = "RI-1", .ReceivedDate = #1/5/2026#},
                                                                    New List(Of ReceivedItemDetail) From {Line}, Nothing, Nothing, Nothing, Nothing, True)
                              End Function, "RI1")
        Finally
            Patches.UnpatchAll("BIS25Tests.ReceiptCost")
        End Try
        Assert.Equal({AlriVio.DbTable.ProductionDetail & " PN1-1", AlriVio.DbTable.ProductionDetail & " PN1-2"}, Updated)
    End Sub
End Class
