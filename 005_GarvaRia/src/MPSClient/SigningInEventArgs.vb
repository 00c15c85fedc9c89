' Event data for sign-in whose success flag, read as IsSucces, starts True until a handler clears
' it.
Namespace MPSClient
Public Class SigningInEventArgs
    Public Sub New()
    End Sub

    Private _IsSuccess As Boolean = True
    Public Property IsSucces As Boolean
        Get
            Return _IsSuccess
        End Get
        Set(value As Boolean)
            _IsSuccess = value
        End Set
    End Property
End Class
End Namespace
