''' <summary>
''' The filter dialog of the production detail reports, which ReportTabPage opens by report number: the date range, the
''' productions, products and work orders to pick, and a product ID, as MultiFilterMaterialReleaseDetailReportForm offers them.
''' </summary>
Public Class MultiFilterProductionDetailReportForm
    Inherits MultiFilterReportForm

    Public Sub New()
        SetFilter(Of Production)("Production", DbColumns.ProductionID, DbColumns.ProductionNo, BrowseForm2.BrowseTypes.Production)
        SetFilter(Of Product)("Produk", DbColumns.ProductName, DbColumns.ProductNo, BrowseForm2.BrowseTypes.Products)
        SetFilter(Of WorkOrder)("Work Order", DbColumns.WorkOrderTitle, DbColumns.WorkOrderNo, BrowseForm2.BrowseTypes.WorkOrder)
        SetProductIDFilter()
    End Sub
End Class
