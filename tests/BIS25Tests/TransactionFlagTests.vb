Imports Xunit
Imports ZENTAVIO

''' <summary>An edit's delete (IsCommit False) opens the transaction that the save after it commits; when it deletes nothing
''' its screen goes no further, so it rolls that transaction back itself. Run through DocumentSavesTests' stand-ins, whose
''' procedure deletes none.</summary>
Public Class TransactionFlagTests
    ''' <summary>The sales quotation screen's edit: nothing deleted, the transaction is rolled back after the procedure, not
    ''' left open on the program's one connection for a later save to commit.</summary>
    <Fact>
    Public Sub EditsDeleteThatDeletesNothingIsRolledBack()
        Dim Written = DocumentSavesTests.Run({}, Function(SQL) Not SQL.DeleteSalesQuoatationWithSP(New List(Of SalesQuotation) From {New SalesQuotation With {.SalesQuotationNo = "SQ1"}}, Nothing, False))
        Assert.Contains(Of Object)("RollBack", Written.Skip(Written.IndexOf("MultiDeleteSalesQuotationWithSP")))
    End Sub
End Class
