Imports Xunit
Imports ZENTAVIO

''' <summary>An edit's delete (IsCommit False) opens the transaction that the save after it commits; when it deletes nothing
''' its screen goes no further, so it rolls that transaction back itself. Run through DocumentSavesTests' stand-ins, whose
''' procedure deletes none.</summary>
Public Class TransactionFlagTests
    ''' <summary>The edits of the sales quotation, purchase (whose delete takes back the purchase's posting first), customer
    ''' down payment, receiving, received items, purchase return, supplier payment, therapist, voucher type, lottery schedule,
    ''' province, room status, service, technician type, cost center, product group and technician field report screens:
    ''' nothing deleted, the transaction is rolled back after the procedure, not left open on the program's one connection
    ''' for a later save to commit.</summary>
    <Fact>
    Public Sub EditsDeleteThatDeletesNothingIsRolledBack()
        Dim Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteSalesQuoatationWithSP(New List(Of SalesQuotation) From {New SalesQuotation With {.SalesQuotationNo = "SQ1"}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteSalesQuotationWithSP")))
        Dim Purchase As New Purchase With {.PurchaseNo = "PI1", .PurchaseID = "PI-1", .SupplierNo = "V1", .PurchaseDate = #1/5/2026#, .CurrencyConvertion = 1}
        Written = DocumentSavesTests.Run({Purchase}, Function(SQL) Not SQL.DeletePurchaseWithSP(New List(Of Purchase) From {Purchase}, Nothing, Nothing, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeletePurchase")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteCustomerDPWithSP(New List(Of CustomerDownPayment) From {New CustomerDownPayment With {.CustomerDownPaymentNo = "DP1"}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteCustomerDPWithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteReceiving2WithSP(New List(Of Receivings2) From {New Receivings2 With {.ReceivingNo = "RC1"}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteReceiving2WithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteRIWithSP(New List(Of ReceivedItem) From {New ReceivedItem With {.ReceiptNo = "RI1"}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteRIWithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeletePurchaseReturnWithSP(New List(Of PurchaseReturn) From {New PurchaseReturn With {.PurchaseReturnNo = "PR1"}}, Nothing, Nothing, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeletePurchaseReturnWithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteSupplierPaymentWithSP(New List(Of SupplierPayment) From {New SupplierPayment With {.SupplierPaymentNo = "SP1"}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteSupplierPaymentWithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteTherapistWithSP(New List(Of Therapyst) From {New Therapyst With {.TherapystNo = 1}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteTherapistWithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteVoucherTypeWithSP(New List(Of VoucherType) From {New VoucherType With {.VoucherTypeNo = 1}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteVoucherTypeWithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteLotteryScheduleWithSP(New List(Of LotterySchedule) From {New LotterySchedule With {.No = 1}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteLotteryScheduleWithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteProvinceWithSP(New List(Of Province) From {New Province With {.ProvinceNo = 1}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteProvinceWithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteRoomStatusWithSP(New List(Of RoomStatus) From {New RoomStatus With {.RoomStatusNo = 1}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteRoomStatusWithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteServiceWithSP(New List(Of Service) From {New Service With {.ServiceNo = 1}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteServiceWithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteTechnicianTypeWithSP(New List(Of TechnicianType) From {New TechnicianType With {.TechnicianTypeNo = 1}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteTechnicianTypeWithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteCostCenterWithSP(New List(Of CostCenter) From {New CostCenter With {.CostCenterNo = 1}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteCostCenterWithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteProductWithSP(New List(Of Product) From {New Product With {.ProductNo = "P1"}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteProductWithSP")))
        Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteTechnicianFieldReportWithSP(New List(Of TechnicianFieldReport) From {New TechnicianFieldReport With {.TechnicianFieldReportNo = 1}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteTechnicianFieldReportWithSP")))
    End Sub
End Class
