' Lets SuperSocket's default factory create ReceiverFilterInherit filters for sessions.
Imports SuperSocket.SocketBase.Protocol
Namespace LANNEVELServer
Public Class ReceiveFilterFactoryInherit
    Inherits DefaultReceiveFilterFactory(Of ReceiverFilterInherit, StringRequestInherit)
End Class
End Namespace
