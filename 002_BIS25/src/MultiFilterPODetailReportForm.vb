''' <summary>
''' The filter dialog of the purchase order detail reports, which ReportTabPage opens by report number: the date range, the
''' suppliers and products to pick, and a product ID, as MultiFilterRIDetailReportForm offers them.
''' </summary>
Public Class MultiFilterPODetailReportForm
    Inherits MultiFilterReportForm

    Public Sub New()
        SetFilter(Of Supplier)("Supplier", DbColumns.SupplierName, DbColumns.SupplierNo, BrowseForm2.BrowseTypes.Supplier)
        SetFilter(Of Product)("Produk", DbColumns.ProductName, DbColumns.ProductNo, BrowseForm2.BrowseTypes.Products)
        SetProductIDFilter()
    End Sub
End Class
