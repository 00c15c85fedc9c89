''' <summary>
''' A listener on this machine that answers one SqlClient connection as SQL Server does (TDS): its login, each
''' transaction request, and each query with one result of one column, holding a row of NULL where the query asks
''' for a MAX or the session id (what GenerateNo and Open read), no row otherwise. It keeps the text of each query
''' and hangs up on the first that holds StopAt, or when the client closes.
''' </summary>
Public Class SqlServerListener
    Private ReadOnly Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
    Private ReadOnly Server As Threading.Thread
    Private ReadOnly Sent As New List(Of String)

    Public Sub New(StopAt As String)
        Listener.Start()
        Server = New Threading.Thread(Sub() Serve(StopAt))
        Server.Start()
    End Sub

    Public ReadOnly Property ConnectionString As String
        Get
            Return "Data Source=127.0.0.1," & CType(Listener.LocalEndpoint, Net.IPEndPoint).Port & ";User ID=u;Password=p;Pooling=false;Enlist=false"
        End Get
    End Property

    ''' <summary>The queries taken, once the connection is over.</summary>
    Public Function Queries() As List(Of String)
        Listener.Stop()
        Server.Join()
        Return Sent
    End Function

    Private Sub Serve(StopAt As String)
        Try
            Using Client = Listener.AcceptTcpClient(), Stream = Client.GetStream()
                Client.ReceiveTimeout = 20000
                Dim Kind As Byte
                Receive(Stream, Kind)
                ' Pre-login: version 10.0, no encryption.
                Answer(Stream, {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, 255, 10, 0, 0, 0, 0, 0, 2})
                Receive(Stream, Kind)
                ' LOGINACK (TDS 7.4, server "S" 10.0), DONE.
                Answer(Stream, {&HAD, 12, 0, 1, &H74, 0, 0, 4, 1, 83, 0, 10, 0, 0, 0, &HFD, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0})
                Do
                    Dim Message = Receive(Stream, Kind)
                    If Kind = &HE Then
                        ' A transaction request: ENVCHANGE begin transaction, DONE.
                        Answer(Stream, {&HE3, 11, 0, 8, 8, 1, 0, 0, 0, 0, 0, 0, 0, 0, &HFD, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0})
                        Continue Do
                    End If
                    Dim Headers = BitConverter.ToInt32(Message, 0)
                    Dim Query = Text.Encoding.Unicode.GetString(Message, Headers, Message.Length - Headers)
                    Sent.Add(Query)
                    If StopAt IsNot Nothing AndAlso Query.Contains(StopAt) Then Exit Do
                    ' COLMETADATA: one nullable int column; a ROW of NULL or none; DONE.
                    Dim Result As New List(Of Byte) From {&H81, 1, 0, 0, 0, 0, 0, 1, 0, &H26, 4, 0}
                    If Query.Contains("MAX(") OrElse Query.Contains("@@SPID") Then Result.AddRange({&HD1, 0})
                    Result.AddRange({&HFD, &H10, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0})
                    Answer(Stream, Result.ToArray)
                Loop
            End Using
        Catch ex As Exception
            ' The client closed, or sent nothing more.
        End Try
    End Sub

    ''' <summary>One TDS message, its packets joined; Kind is its packet type.</summary>
    Private Shared Function Receive(Stream As IO.Stream, ByRef Kind As Byte) As Byte()
        Dim Message As New List(Of Byte)
        Dim Head(7) As Byte
        Do
            Fill(Stream, Head)
            Kind = Head(0)
            Dim Body((CInt(Head(2)) << 8 Or Head(3)) - 9) As Byte
            Fill(Stream, Body)
            Message.AddRange(Body)
        Loop Until (Head(1) And 1) = 1
        Return Message.ToArray
    End Function

    Private Shared Sub Fill(Stream As IO.Stream, Buffer As Byte())
        Dim Done = 0
        Do While Done < Buffer.Length
            Dim Count = Stream.Read(Buffer, Done, Buffer.Length - Done)
            If Count = 0 Then Throw New IO.EndOfStreamException()
            Done += Count
        Loop
    End Sub

    Private Shared Sub Answer(Stream As IO.Stream, Payload As Byte())
        Dim Length = Payload.Length + 8
        Stream.Write({4, 1, CByte(Length >> 8), CByte(Length And 255), 0, 0, 1, 0}, 0, 8)
        Stream.Write(Payload, 0, Payload.Length)
    End Sub
End Class
