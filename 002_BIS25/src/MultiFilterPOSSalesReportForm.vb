''' <summary>
''' The filter dialog of the POS sales recap, which ReportTabPage opens by report number: the date range, the
''' salesmen, areas and payment methods to pick, the lists its builder filters on.
''' </summary>
Public Class MultiFilterPOSSalesReportForm
    Inherits MultiFilterReportForm

    Public Sub New()
        SetFilter(Of Salesman)("Salesman", DbColumns.SalesmanName, DbColumns.SalesmanNo, BrowseForm2.BrowseTypes.Salesman)
        SetFilter(Of Area)("Area", DbColumns.AreaName, DbColumns.AreaNo, BrowseForm2.BrowseTypes.area)
        SetFilter(Of PaymentMethod)("Metode Pembayaran", DbColumns.PaymentMethodName, DbColumns.PaymentMethodNo, BrowseForm2.BrowseTypes.PaymentMethod)
    End Sub
End Class
