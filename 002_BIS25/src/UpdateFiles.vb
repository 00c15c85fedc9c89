''' <summary>
''' One file of an update: where it is on the server, its version folder, and while downloading its
''' size (-1 when the server does not tell it) and the text shown beside the progress.
''' </summary>
Public Class UpdateFiles
    Public Property Url As String
    Public Property PathServer As String
    Public Property Version As String
    Public Property File As String
    Public Property Info As String
    Public Property TotalByte As Long = -1
End Class
