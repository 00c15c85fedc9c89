Namespace Data
    ''' <summary>
    ''' The export side of DataImporter: turns a list of objects into a table, one column a public
    ''' property and one row an object, as LinQDataset.ObjectToDataTable does.
    ''' </summary>
    Public Class DataExporter
        Public Function ObjectToDataTable(Of T As Class)(ByVal list As IList(Of T)) As DataTable
            Return Linq.LinQDataset.ObjectToDataTable(list)
        End Function
    End Class
End Namespace
