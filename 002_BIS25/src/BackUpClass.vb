''' <summary>
''' One database to back up and the file it goes to.
''' </summary>
Public Class BackUpClass
    Public Property DatabaseName As String
    Public Property FileName As String
End Class
