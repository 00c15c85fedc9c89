''' <summary>
''' The filter dialog of the purchase recap, which ReportTabPage opens by report number: the date range, the
''' suppliers to pick, as MultiFilterRIDetailReportForm offers them.
''' </summary>
Public Class MultiFilterPurchaseReportForm
    Inherits MultiFilterReportForm

    Public Sub New()
        SetFilter(Of Supplier)("Supplier", DbColumns.SupplierName, DbColumns.SupplierNo, BrowseForm2.BrowseTypes.Supplier)
    End Sub
End Class
