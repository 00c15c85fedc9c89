''' <summary>
''' The filter dialog of the material result detail reports, which ReportTabPage opens by report number: the date range, the
''' material results, products and work orders to pick, and a product ID, as MultiFilterMaterialReleaseDetailReportForm offers them.
''' </summary>
Public Class MultiFilterMaterialResultDetailReportForm
    Inherits MultiFilterReportForm

    Public Sub New()
        SetFilter(Of MaterialResult)("Material Result", DbColumns.MaterialResultTitle, DbColumns.MaterialResultNo, BrowseForm2.BrowseTypes.MaterialResult)
        SetFilter(Of Product)("Produk", DbColumns.ProductName, DbColumns.ProductNo, BrowseForm2.BrowseTypes.Products)
        SetFilter(Of WorkOrder)("Work Order", DbColumns.WorkOrderTitle, DbColumns.WorkOrderNo, BrowseForm2.BrowseTypes.WorkOrder)
        SetProductIDFilter()
    End Sub
End Class
