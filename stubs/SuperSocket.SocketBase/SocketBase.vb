' Stand-in for SuperSocket.SocketBase (SuperSocket is not served by any registry here): a TCP server
' that accepts sessions over System.Net.Sockets, cuts each session's bytes into requests with a
' receive filter of its own and raises its events for them.
Imports System.Collections.Concurrent
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports SuperSocket.SocketBase.Config
Imports SuperSocket.SocketBase.Protocol

Namespace SuperSocket.SocketBase

    Public Enum CloseReason
        Unknown = 0
        ServerShutdown = 1
        ClientClosing = 2
        ServerClosing = 3
        ApplicationError = 4
        SocketError = 5
        TimeOut = 6
        ProtocolError = 7
        InternalError = 8
    End Enum

    Public Enum ServerState
        NotInitialized = 0
        NotStarted = 1
        Running = 2
        Stopping = 3
    End Enum

    ''' <summary>The connection under a session.</summary>
    Public Class SocketSession
        Public Sub New(client As TcpClient)
            Me.Client = client
            SessionID = Guid.NewGuid().ToString()
        End Sub

        Public ReadOnly Property SessionID As String
        Public ReadOnly Property Client As TcpClient
    End Class

    ''' <summary>One connected client of an AppServer.</summary>
    Public MustInherit Class AppSession(Of TAppSession As {AppSession(Of TAppSession, TRequestInfo), New}, TRequestInfo As {Class, IRequestInfo})
        Private _Server As AppServer(Of TAppSession, TRequestInfo)
        Private _Closed As Integer
        Private ReadOnly _SendLock As New Object()

        Public ReadOnly Property SocketSession As SocketSession
        Public Property LastActiveTime As DateTime

        Public ReadOnly Property SessionID As String
            Get
                Return SocketSession.SessionID
            End Get
        End Property

        Friend Sub Initialize(server As AppServer(Of TAppSession, TRequestInfo), client As TcpClient)
            _Server = server
            _SocketSession = New SocketSession(client)
            LastActiveTime = DateTime.Now
        End Sub

        ''' <summary>Writes the bytes to the client before it returns; a closed session sends nothing.</summary>
        Public Overridable Sub Send(data As Byte(), offset As Integer, length As Integer)
            If _Closed <> 0 Then Return
            Try
                SyncLock _SendLock
                    SocketSession.Client.GetStream().Write(data, offset, length)
                End SyncLock
            Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
                ' the connection is gone; its receive loop closes the session
            End Try
        End Sub

        ''' <summary>Closes the connection once and tells the server why.</summary>
        Public Overridable Sub Close(reason As CloseReason)
            If Interlocked.Exchange(_Closed, 1) <> 0 Then Return
            SocketSession.Client.Close()
            _Server.CloseSession(DirectCast(CObj(Me), TAppSession), reason)
        End Sub

        Public Sub Close()
            Close(CloseReason.ServerClosing)
        End Sub
    End Class

    ''' <summary>A TCP server of sessions of type TAppSession and requests of type TRequestInfo.</summary>
    Public Class AppServer(Of TAppSession As {AppSession(Of TAppSession, TRequestInfo), New}, TRequestInfo As {Class, IRequestInfo})
        Private ReadOnly _Factory As IReceiveFilterFactory(Of TRequestInfo)
        Private ReadOnly _Sessions As New ConcurrentDictionary(Of String, TAppSession)
        Private _Listener As TcpListener

        Public Event NewSessionConnected(session As TAppSession)
        Public Event NewRequestReceived(session As TAppSession, requestInfo As TRequestInfo)
        Public Event SessionClosed(session As TAppSession, reason As CloseReason)

        Public Sub New(receiveFilterFactory As IReceiveFilterFactory(Of TRequestInfo))
            _Factory = receiveFilterFactory
        End Sub

        Public ReadOnly Property Config As ServerConfig
        Public ReadOnly Property RootConfig As RootConfig
        Public ReadOnly Property State As ServerState

        ''' <summary>Sets the server up to listen on every address at the port.</summary>
        Public Function Setup(port As Integer) As Boolean
            Return Setup(New RootConfig(), New ServerConfig() With {.Port = port})
        End Function

        Public Function Setup(rootConfig As RootConfig, config As ServerConfig) As Boolean
            If State = ServerState.Running Then Return False
            _RootConfig = rootConfig
            _Config = config
            _State = ServerState.NotStarted
            Return True
        End Function

        ''' <summary>Listens at the address and port of the configuration; False if it cannot.</summary>
        Public Overridable Function Start() As Boolean
            If State <> ServerState.NotStarted Then Return False
            Dim address = If(Config.Ip Is Nothing OrElse Config.Ip = "Any", IPAddress.Any, IPAddress.Parse(Config.Ip))
            _Listener = New TcpListener(address, Config.Port)
            Try
                _Listener.Start()
            Catch ex As SocketException
                Console.WriteLine(ex.Message)
                Return False
            End Try
            _State = ServerState.Running
            Dim acceptThread As New Thread(AddressOf Accept) With {.IsBackground = True}
            acceptThread.Start()
            Return True
        End Function

        Public Overridable Sub [Stop]()
            If State <> ServerState.Running Then Return
            _State = ServerState.Stopping
            _Listener.Stop()
            For Each session In _Sessions.Values.ToList()
                session.Close(CloseReason.ServerShutdown)
            Next
            _State = ServerState.NotStarted
        End Sub

        Public Function GetAllSessions() As IEnumerable(Of TAppSession)
            Return _Sessions.Values.ToList()
        End Function

        Protected Overridable Function RegisterSession(sessionID As String, appSession As TAppSession) As Boolean
            Return _Sessions.TryAdd(sessionID, appSession)
        End Function

        Protected Overridable Sub OnSessionClosed(session As TAppSession, reason As CloseReason)
            RaiseEvent SessionClosed(session, reason)
        End Sub

        Friend Sub CloseSession(session As TAppSession, reason As CloseReason)
            Dim removed As TAppSession = Nothing
            If Not _Sessions.TryRemove(session.SessionID, removed) Then Return
            Report(Sub() OnSessionClosed(session, reason))
        End Sub

        Private Sub Accept()
            Do While State = ServerState.Running
                Dim client As TcpClient
                Try
                    client = _Listener.AcceptTcpClient()
                Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
                    Continue Do
                End Try
                Dim session As New TAppSession()
                session.Initialize(Me, client)
                If Not RegisterSession(session.SessionID, session) Then
                    client.Close()
                    Continue Do
                End If
                Dim receiveThread As New Thread(Sub() Receive(session)) With {.IsBackground = True}
                receiveThread.Start()
            Loop
        End Sub

        ''' <summary>Reads the session's bytes until it ends, raising NewRequestReceived for each request
        ''' its filter cuts out; a request longer than MaxRequestLength closes the session.</summary>
        Private Sub Receive(session As TAppSession)
            Report(Sub() RaiseEvent NewSessionConnected(session))
            Dim filter = _Factory.CreateFilter()
            Dim buffer(Config.ReceiveBufferSize - 1) As Byte
            Dim reason = CloseReason.ClientClosing
            Try
                Dim stream = session.SocketSession.Client.GetStream()
                Do
                    Dim length = stream.Read(buffer, 0, buffer.Length)
                    If length = 0 Then Exit Do
                    session.LastActiveTime = DateTime.Now
                    Dim offset = 0
                    Do While length > 0
                        Dim rest = 0
                        Dim request = filter.Filter(buffer, offset, length, True, rest)
                        If filter.State = FilterState.Error OrElse filter.LeftBufferSize > Config.MaxRequestLength Then
                            reason = CloseReason.ProtocolError
                            Exit Try
                        End If
                        If request IsNot Nothing Then Report(Sub() RaiseEvent NewRequestReceived(session, request))
                        If filter.NextReceiveFilter IsNot Nothing Then filter = filter.NextReceiveFilter
                        offset += length - rest
                        length = rest
                    Loop
                Loop
            Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
                reason = CloseReason.SocketError
            End Try
            session.Close(reason)
        End Sub

        ''' <summary>Runs an event of the server; what it throws is written out and the server goes on.</summary>
        Private Shared Sub Report(raise As Action)
            Try
                raise()
            Catch ex As Exception
                Console.WriteLine(ex.ToString())
            End Try
        End Sub
    End Class

End Namespace
