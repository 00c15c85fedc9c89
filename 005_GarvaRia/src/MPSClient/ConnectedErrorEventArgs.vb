' Event data carrying the exception raised for a connection error.
Namespace MPSClient
Public Class ConnectedErrorEventArgs

    Public Property Exception As Exception

    Public Sub New(e As Exception)
        Exception = e
    End Sub


End Class
End Namespace
