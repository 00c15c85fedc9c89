''' <summary>
''' One choice of the import's source-column list: No 1 and 2 are the fixed choices, 3 and up the
''' source file's columns.
''' </summary>
Public Class MappingColumn
    Public Property No As Integer
    Public Property MappingColumnName As String
End Class
