''' <summary>
''' The filter dialog of the stock by product report, which ReportTabPage opens by report number: the date range, the
''' products to pick, as MultiFilterAdjustmentDetailReportForm offers them.
''' </summary>
Public Class MultiFilterStockProductReportForm
    Inherits MultiFilterReportForm

    Public Sub New()
        SetFilter(Of Product)("Produk", DbColumns.ProductName, DbColumns.ProductNo, BrowseForm2.BrowseTypes.Products)
    End Sub
End Class
