' Event data for a protocol error; the exception given to the constructor is read back through the
' property spelled Execption.
Namespace MPSClient
Public Class ProtocolErrorEventArgs

   
    Private _Exception As Exception
    Public Property Execption As Exception
        Get
            Return _Exception
        End Get
        Set(value As Exception)
            _Exception = value
        End Set
    End Property

    Public Sub New(ex As Exception)
        _Exception = ex
    End Sub
End Class
End Namespace
