Imports DevExpress.XtraReports.UI

''' <summary>
''' Shows one of the program's own custom reports (CustomQuery.CustomReportTypes), chosen and filtered in
''' CustomFilterReportForm. It is a ReportForm in every other way: the caller puts the report, its layout
''' loaded, in DocumentViewer1.DocumentSource, sets the dates, then calls SetDataSource.
''' </summary>
Public Class CustomReportForm
    Inherits ReportForm

    Public Shadows Property ReportType As CustomQuery.CustomReportTypes

    ''' <summary>
    ''' Binds the report to the rows its custom report type reads. The trial balance (NeracaSaldoV2) is
    ''' built by CustomQuery for the dates set, all accounts, without the production accounts, as the data
    ''' layer builds its own trial balance.
    ''' </summary>
    Public Shadows Sub SetDataSource()
        Dim rpt As XtraReport = TryCast(DocumentViewer1.DocumentSource, XtraReport)
        If rpt Is Nothing Then Return
        Select Case ReportType
            Case CustomQuery.CustomReportTypes.NeracaSaldoV2
                If FromDate.HasValue AndAlso ToDate.HasValue Then
                    rpt.DataSource = SQL.CreateNeracaSaldoV2(FromDate.Value, ToDate.Value, True, False)
                End If
        End Select
        DocumentViewer1.Refresh()
    End Sub
End Class
