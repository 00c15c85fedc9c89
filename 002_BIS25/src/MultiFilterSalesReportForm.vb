''' <summary>
''' The filter dialog of the sales recap, which ReportTabPage opens by report number: the date range, the
''' customers to pick, as MultiFilterDOReportForm offers them.
''' </summary>
Public Class MultiFilterSalesReportForm
    Inherits MultiFilterReportForm

    Public Sub New()
        SetFilter(Of Customer)("Pelanggan", DbColumns.CustomerName, DbColumns.CustomerNo, BrowseForm2.BrowseTypes.Customer)
    End Sub
End Class
