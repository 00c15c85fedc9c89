' Reads a workbook or a FoxPro/dBase table into a DataSet through QueryBuilder. Callers set
' FileName, ImportType and ImportFirstRowAsColumn, then call Import. Import chooses a provider
' connection string for the format and marks the file as Excel or FoxPro on QueryBuilder. For
' workbooks it loads every table QueryBuilder lists; for DBF it loads the single table named after
' the file. Formats without a branch, and any exception, yield Nothing instead of a DataSet.
Imports IxroRel.AdoNetOOP
Imports System.IO

Namespace Data
    Public Class DataImporter
        Public Enum Format
            Excel2003XML
            Excel2003
            Excel2007
            Word2003
            Word2003XML
            Word2007
            PDF
            HTML
            CSV
            XML
            DBF
            ''' <summary>
            ''' Aliases share the value of their target member, so Excel97 goes through the
            ''' Excel2003 branch and DBaseIII through the DBF branch.
            ''' </summary>
            Excel97 = Excel2003
            DBaseIII = DBF
        End Enum
        ''' <summary>
        ''' Backs ImportType; the default sends an unconfigured importer down the Excel2007 path.
        ''' </summary>
        Private _ExportType As Format = Format.Excel2007
        Private _fileName As String
        Public Property FileName As String
            Set(value As String)
                _fileName = value
            End Set
            Get
                Return _fileName
            End Get
        End Property

        Public Property ImportType As Format
            Set(value As Format)
                _ExportType = value
            End Set
            Get
                Return _ExportType
            End Get
        End Property
        ''' <summary>
        ''' Defaults to True, so the connection string uses HDR=YES unless a caller turns it off.
        ''' </summary>
        Private _ImportFirstRow As Boolean = True
        Private _ConvertStringEmptyToNullValue As Boolean = False
        Public Property ConvertEmptyStringToDbNull As Boolean
            Set(value As Boolean)
                _ConvertStringEmptyToNullValue = value
            End Set
            Get
                Return _ConvertStringEmptyToNullValue
            End Get
        End Property
        Public Property ImportFirstRowAsColumn As Boolean
            Set(value As Boolean)
                _ImportFirstRow = value
            End Set
            Get
                Return _ImportFirstRow
            End Get
        End Property

        Public Function Import() As DataSet
            Try
                If _ExportType = Format.Excel2007 Then
                    Dim ADO As New QueryBuilder()
                    If _ImportFirstRow = True Then
                        ' HDR=YES tells the provider to take the first sheet row as column names;
                        ' with HDR=NO that row is read as data.
                        ADO.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _fileName & ";Extended Properties=""Excel 12.0 Xml;HDR=YES"";"
                    Else
                        ADO.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _fileName & ";Extended Properties=""Excel 12.0 Xml;HDR=NO"";"

                    End If


                    ADO.DatabaseType = QueryBuilder.DatabaseTypes.Excel
                    Dim ds As New DataSet
                    ds.DataSetName = ADO.DatabaseName
                    ' Each listed table name is selected in turn, and its DataTable is added in
                    ' the order GetAllTables returns the names.
                    Dim sTemp() As String = ADO.GetAllTables()

                    For a As Integer = 0 To sTemp.Length - 1
                        ds.Tables.Add(ADO.SelectData(sTemp(a)))
                    Next
                    Return ds

                End If
                ' Uses the same provider as the Excel2007 branch, with the binary workbook extended properties.
                If _ExportType = Format.Excel2003 Then
                    Dim ADO As New QueryBuilder()
                    If _ImportFirstRow = True Then

                        ADO.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _fileName & ";Extended Properties=""Excel 8.0;HDR=YES"";"
                    Else
                        ADO.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _fileName & ";Extended Properties=""Excel 8.0;HDR=NO"";"

                    End If
                    ADO.DatabaseType = QueryBuilder.DatabaseTypes.Excel
                    Dim ds As New DataSet
                    ds.DataSetName = ADO.DatabaseName
                    Dim sTemp() As String = ADO.GetAllTables()
                    For a As Integer = 0 To sTemp.Length - 1
                        ds.Tables.Add(ADO.SelectData(sTemp(a)))
                    Next
                    Return ds
                End If
                If _ExportType = Format.DBF Then
                    Dim ADO As New QueryBuilder()
                    ' The @path placeholder is replaced with the file path on the next line, so
                    ' Data Source receives FileName.
                    ADO.ConnectionString = "Provider = VFPOLEDB;Data Source=@path;Mode=Read;Collating Sequence=MACHINE;"
                    ADO.ConnectionString = ADO.ConnectionString.Replace("@path", _fileName)
                    ADO.DatabaseType = QueryBuilder.DatabaseTypes.FoxPro
                    Dim ds As New DataSet
                    ds.DataSetName = ADO.DatabaseName

                    Dim fi As New FileInfo(_fileName)
                    ' The table name is the file name without its extension, e.g.
                    ' "C:\data\orders.dbf" gives Name "orders.dbf", Extension ".dbf", table
                    ' "orders".
                    ds.Tables.Add(ADO.SelectData(fi.Name.Replace(fi.Extension, "")))
                    Return ds
                End If

            Catch ex As Exception
                ' Any failure from the provider, the query or the file path ends here, so callers
                ' must check for Nothing.
                Return Nothing
            End Try
            ' Reached only for formats that have no branch above, such as CSV or PDF.
            Return Nothing
        End Function

    End Class
End Namespace
