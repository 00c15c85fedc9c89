Imports Xunit
Imports ZENTAVIO

''' <summary>An edit's delete (IsCommit False) opens the transaction that the save after it commits; when it deletes nothing
''' its screen goes no further, so it rolls that transaction back itself. Run through DocumentSavesTests' stand-ins, whose
''' procedure deletes none.</summary>
Public Class TransactionFlagTests
    ''' <summary>The sales quotation screen's edit, and the purchase screen's, whose delete takes back the purchase's
    ''' posting first: nothing deleted, the transaction is rolled back after the procedure, not left open on the program's
    ''' one connection for a later save to commit.</summary>
    <Fact>
    Public Sub EditsDeleteThatDeletesNothingIsRolledBack()
        Dim Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteSalesQuoatationWithSP(New List(Of SalesQuotation) From {New SalesQuotation With {.SalesQuotationNo = "SQ1"}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteSalesQuotationWithSP")))
        Dim Purchase As New Purchase With {.PurchaseNo = "PI1", .PurchaseID = "PI-1", .SupplierNo = "V1", .PurchaseDate = #1/5/2026#, .CurrencyConvertion = 1}
        Written = DocumentSavesTests.Run({Purchase}, Function(SQL) Not SQL.DeletePurchaseWithSP(New List(Of Purchase) From {Purchase}, Nothing, Nothing, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeletePurchase")))
    End Sub
End Class
