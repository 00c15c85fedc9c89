''' <summary>
''' The filter dialog of the sales order detail reports, which ReportTabPage opens by report number: the date range, the
''' customers and products to pick, and a product ID, as MultiFilterDODetailReportForm offers them.
''' </summary>
Public Class MultiFilterSODetailReportForm
    Inherits MultiFilterReportForm

    Public Sub New()
        SetFilter(Of Customer)("Pelanggan", DbColumns.CustomerName, DbColumns.CustomerNo, BrowseForm2.BrowseTypes.Customer)
        SetFilter(Of Product)("Produk", DbColumns.ProductName, DbColumns.ProductNo, BrowseForm2.BrowseTypes.Products)
        SetProductIDFilter()
    End Sub
End Class
