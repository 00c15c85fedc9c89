''' <summary>
''' The filter dialog of the POS sales recap, which ReportTabPage opens by report number: the date range, the
''' customers to pick, as MultiFilterDOReportForm offers them.
''' </summary>
Public Class MultiFilterPOSSalesReportForm
    Inherits MultiFilterReportForm

    Public Sub New()
        SetFilter(Of Customer)("Pelanggan", DbColumns.CustomerName, DbColumns.CustomerNo, BrowseForm2.BrowseTypes.Customer)
    End Sub
End Class
