''' <summary>
''' One master table offered for synchronising: TableName is the database table, TableAlias the
''' label shown, Checked whether the user chose it.
''' </summary>
Public Class MasterTable
    Public Property No As Integer
    Public Property Checked As Boolean
    Public Property TableName As String
    Public Property TableAlias As String
End Class
