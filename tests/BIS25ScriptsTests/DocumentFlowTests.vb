Imports System.IO
Imports Xunit

''' <summary>
''' The saves and deletes the document screens use (issue 31), held to the first commit's rules for documents taken over from
''' one another. They run only against SQL Server, which cannot run here, so what each one calls, and in which order, is read
''' from its source, as ProceduresTests reads the single deletes' checks.
''' </summary>
Public Class DocumentFlowTests
    Private Shared Function Body(file As String, method As String) As String
        Dim source = IO.File.ReadAllText(Path.Combine(Mappings.Root, "001_ZENTAVIO", "src", "AlriVio", file))
        Dim start = source.IndexOf("Function " & method)
        Assert.True(start >= 0, method)
        Return source.Substring(start, source.IndexOf("End Function", start) - start)
    End Function

    ''' <summary>A new order, quotation or requisition takes its status from its lines (the first commit's UpdateSOStatus and the
    ''' rest) once they are written and before its header is, so the screens that take it over list it.</summary>
    <Theory>
    <InlineData("Query.270.vb", "SaveSOWithSP(", "InsertRows(SODetails", "UpdateSOStatus(NewSO, False)", "AddInsertTransactionObject(NewSO)")>
    <InlineData("Query.270.vb", "SaveSalesQuotationWithSp(", "InsertRows(SQDetails", "UpdateSQStatus(NewSQ, False)", "AddInsertTransactionObject(NewSQ)")>
    <InlineData("Query.269.vb", "SavePOWithSP(", "InsertRows(PODetails", "UpdatePOStatus(NewPO, False)", "AddInsertTransactionObject(NewPO)")>
    <InlineData("Query.234.vb", "SavePurchaseRequisitionWithSP(", "BulkInsertObject(PODetails", "UpdatePQStatus(NewPO, False)", "AddInsertTransactionObject(NewPO)")>
    Public Sub SavedDocumentTakesItsStatusFromItsLines(file As String, method As String, lines As String, status As String, header As String)
        Dim text = Body(file, method)
        Assert.InRange(text.IndexOf(status), text.IndexOf(lines) + 1, text.IndexOf(header))
    End Sub

    ''' <summary>A save writes back to the documents its lines were taken from (Sign 1) and its deletes, single and list, take
    ''' it back (Sign -1), each before its procedure, in the same transaction, as the posting steps do.</summary>
    <Theory>
    <InlineData("Query.270.vb", "SaveSOWithSP(", "ApplySalesOrderSources(NewSO.SalesOrderNo, 1)", "SaveSalesOrderWithSP")>
    <InlineData("Query.230.vb", "DeleteSOWithSP(", "ApplySalesOrderSources(EditedSO.SalesOrderNo, -1)", "DeleteSOWithSP")>
    <InlineData("Query.257.vb", "DeleteSOWithSP(", "ApplySalesOrderSources(S.SalesOrderNo, -1)", "MultiDeleteSOWithSP")>
    <InlineData("Query.232.vb", "SaveDOWithSP(", "ApplyDOSources(NewDO.DeliveryOrderNo, 1)", "SaveDOWithSP")>
    <InlineData("Query.232.vb", "DeleteDOWithSP(", "ApplyDOSources(EditedDO.DeliveryOrderNo, -1)", "DeleteDOWithSP")>
    <InlineData("Query.257.vb", "DeleteDOWithSP(", "ApplyDOSources(D.DeliveryOrderNo, -1)", "MultiDeleteDOWithSP")>
    <InlineData("Query.270.vb", "SaveSalesWithSP(", "ApplySalesSources(NewSales.SalesNo, 1)", "SaveSalesWithSP")>
    <InlineData("Query.230.vb", "DeleteSalesWithSP(", "ApplySalesSources(EditedSales.SalesNo, -1)", "DeleteSalesWithSP")>
    <InlineData("Query.239.vb", "DeleteSalesWithSP(", "ApplySalesSources(S.SalesNo, -1)", "MultiDeleteSales")>
    <InlineData("Query.269.vb", "SavePOWithSP(", "ApplyPOSources(NewPO.PurchaseOrderNo, 1)", "SavePOWithSP")>
    <InlineData("Query.255.vb", "DeletePOWithSP(", "ApplyPOSources(P.PurchaseOrderNo, -1)", "MultiDeletePOWithSP")>
    <InlineData("Query.235.vb", "SaveRIWithSP(", "ApplyRISources(NewRI.ReceiptNo, 1)", "SaveRIWithSP")>
    <InlineData("Query.256.vb", "DeleteRIWithSP(", "ApplyRISources(R.ReceiptNo, -1)", "MultiDeleteRIWithSP")>
    <InlineData("Query.269.vb", "SavePurchaseWithSP(NewPurchase As Purchase, Details As List(Of PurchaseDetail), PurchaseSNs As List(Of ProductSerialNumberInherit), Vouchers",
                "ApplyPurchaseSources(NewPurchase.PurchaseNo, 1)", "SavePurchaseWithSP")>
    <InlineData("Query.239.vb", "DeletePurchaseWithSP(", "ApplyPurchaseSources(P.PurchaseNo, -1)", "MultiDeletePurchase")>
    Public Sub SaveWritesBackToItsSourcesAndItsDeletesTakeThatBack(file As String, method As String, writeBack As String, procedure As String)
        Dim text = Body(file, method)
        Assert.InRange(text.IndexOf(writeBack), 0, text.IndexOf("DBStoreProcedure." & procedure & ","))
    End Sub
End Class
