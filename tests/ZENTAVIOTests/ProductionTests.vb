Imports Xunit
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

''' <summary>Material results as Query saves them (the production account of their work order lines), read from what it asks a listener on this machine.</summary>
Public Class ProductionTests
    <Fact>
    Public Sub MaterialResultTakesItsProductionAccountFromTheWorkOrderLinesItsLinesComeFrom()
        Dim Server As New SqlServerListener("WorkOrderDetails")
        Dim SQL As New Query With {.ConnectionString = Server.ConnectionString}
        Dim Line As New MaterialResultDetail With {.WorkOrderDetailNo = "WO00000001-0001", .ProductNo = "P1", .UnitName = ""}
        Try
            SQL.SaveMaterialResultWithSP(New MaterialResult With {.MaterialResultNo = "MR00000001"}, New List(Of MaterialResultDetail) From {Line}, Nothing, Nothing, Nothing, Nothing, True)
        Catch ex As Exception
            ' The listener hangs up on that lookup.
        End Try
        ' Those lines' products give the production account the release debited, which the result credits.
        Assert.EndsWith("WorkOrderDetailNo IN ('WO00000001-0001')", Server.Queries().Last)
    End Sub
End Class
