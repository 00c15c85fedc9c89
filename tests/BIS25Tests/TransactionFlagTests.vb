Imports Xunit
Imports ZENTAVIO

''' <summary>An edit's delete (IsCommit False) opens the transaction that the save after it commits; when it deletes nothing
''' its screen goes no further, so it rolls that transaction back itself. Run through DocumentSavesTests' stand-ins, whose
''' procedure deletes none.</summary>
Public Class TransactionFlagTests
    ''' <summary>The edits of the sales quotation, purchase (whose delete takes back the purchase's posting first), customer
    ''' down payment, receiving, received items, purchase return and supplier payment screens: nothing deleted, the
    ''' transaction is rolled back after the procedure, not left open on the program's one connection for a later save to
    ''' commit.</summary>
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
    End Sub
End Class
