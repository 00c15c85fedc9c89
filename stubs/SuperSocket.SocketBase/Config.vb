' Stand-in for SuperSocket.SocketBase.Config (SuperSocket is not served by any registry here):
' the settings an AppServer is set up with.
Namespace SuperSocket.SocketBase.Config

    ''' <summary>Settings shared by every server of a process.</summary>
    Public Class RootConfig
    End Class

    ''' <summary>Settings of one server: where it listens and how it treats its sessions.</summary>
    Public Class ServerConfig
        ''' <summary>Address to listen on: "Any" (the default) or an IP address.</summary>
        Public Property Ip As String = "Any"
        Public Property Port As Integer
        ''' <summary>Sends complete before Send returns (this stand-in always sends so).</summary>
        Public Property SyncSend As Boolean
        ''' <summary>Most bytes a request may hold while its filter waits for the rest; a session that
        ''' exceeds it is closed with CloseReason.ProtocolError.</summary>
        Public Property MaxRequestLength As Integer = 1024
        Public Property DisableSessionSnapshot As Boolean
        Public Property ReceiveBufferSize As Integer = 4096
    End Class

End Namespace
