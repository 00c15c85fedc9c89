' Event data whose Cancel flag, false by default, a handler can set before a send.
Namespace MPSClient
Public Class BeforeSendEventArgs


    Private _Cnacel As Boolean = False

    Public Property Cancel As Boolean
        Get
            Return _Cnacel
        End Get
        Set(value As Boolean)
            _Cnacel = value
        End Set
    End Property


End Class
End Namespace
