''' <summary>
''' Wraps a received Message as a SuperSocket request keyed by the EnumKey's numeric text, such as
''' "9" for Whisper, with an empty body and no parameters.
''' </summary>
<Serializable>
Public Class StringRequestInherit
    Inherits SuperSocket.SocketBase.Protocol.StringRequestInfo
    Public Sub New(Obj As Message)
        MyBase.New(Obj.Key, "", New String() {})
        _Message = Obj
    End Sub

    Private _Message As Message
    Public Property Message As Message
        Get
            Return _Message
        End Get
        Set(value As Message)
            _Message = value
        End Set
    End Property
End Class
