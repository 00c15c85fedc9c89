Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>Generate Faktur on a finished service work order (ServiceWorkOrderTabPage, Query.updateSWOSalesinfo): the order keeps
''' the invoice's number and total. No SQL Server here: a Harmony patch takes the order's update as done.</summary>
Public Class ServiceWorkOrderInvoiceTests
    ''' <summary>SQLFramework.AddUpdateTransactionObject: taken as done.</summary>
    Private Shared Function Done(ByRef __result As Integer) As Boolean
        __result = 1
        Return False
    End Function

    <Fact>
    Public Sub FinishedOrderKeepsTheInvoiceGeneratedForIt()
        Dim SQL As New Query() With {.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML}
        Dim Order As New ZENTAVIO.ServiceWorkOrder With {.ServiceWorkOrderNo = "SWO1", .ServiceWorkOrderStatusNo = Query.EnumServiceWorkOrderStatus.Finish}
        Dim Patches As New Harmony("BIS25Tests.ServiceWorkOrderInvoice")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "AddUpdateTransactionObject", {GetType(Object)}), New HarmonyMethod(GetType(ServiceWorkOrderInvoiceTests), NameOf(Done)))
            Assert.True(SQL.updateSWOSalesinfo(Order, New ZENTAVIO.Sales With {.SalesNo = "S1", .GrandTotal = 150.123456D}))
        Finally
            Patches.UnpatchAll("BIS25Tests.ServiceWorkOrderInvoice")
        End Try
        Assert.Equal("S1", Order.SalesNo)
        Assert.Equal(150.1235D, Order.TotalPrice)
    End Sub
End Class
