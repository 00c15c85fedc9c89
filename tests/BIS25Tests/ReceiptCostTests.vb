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
End Class
