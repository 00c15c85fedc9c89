''' <summary>
''' The file record the API server answers an upload with; NewFileName is the name it stored.
''' </summary>
Public Class ReceiveFile
    Public Property NewFileName As String
End Class
