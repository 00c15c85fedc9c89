Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>
''' The accounts a picker lists (Query.ReplaceAccountInForBinding, as Binding.BindAccountToComboBox calls it), read from the
''' query it sends to a listener on this machine that answers the login and the transaction as SQL Server does (TDS),
''' takes that query and hangs up.
''' </summary>
Public Class AccountPickerTests
    <Theory>
    <InlineData(Query.EnumAccountType.AllWithNoParent, "TotalChild=0")>
    <InlineData(Query.EnumAccountType.KasBank, "TotalChild=0 AND AccountTypeNo=1")>
    Public Sub PickersListTheAccountsWithoutChildrenOfTheirKind(Tipe As Query.EnumAccountType, Expected As String)
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Dim Sent As String = Nothing
        Dim Server As New Threading.Thread(Sub() Sent = FirstQuery(Listener))
        Server.Start()
        Dim SQL As New Query()
        SQL.ConnectionString = "Data Source=127.0.0.1," & CType(Listener.LocalEndpoint, Net.IPEndPoint).Port & ";User ID=u;Password=p;Pooling=false;Enlist=false"
        SQL.LoginRole = New ZENTAVIO.Role With {.FilterAccountMethodNo = Query.EnumFilterAccountMethods.NoFilter}
        Try
            SQL.ReplaceAccountInForBinding(Tipe)
        Catch ex As Exception
            ' The listener hangs up instead of answering the query.
        End Try
        Listener.Stop()
        Server.Join()
        Assert.EndsWith(" WHERE " & Expected, Sent)
    End Sub

    ''' <summary>The text of the first query one client sends, or Nothing when none comes.</summary>
    Private Shared Function FirstQuery(Listener As Net.Sockets.TcpListener) As String
        Try
            Using Client = Listener.AcceptTcpClient(), Stream = Client.GetStream()
                Dim Kind As Byte
                Receive(Stream, Kind)
                ' Pre-login: version 10.0, no encryption.
                Answer(Stream, {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, 255, 10, 0, 0, 0, 0, 0, 2})
                Receive(Stream, Kind)
                ' LOGINACK (TDS 7.4, server "S" 10.0), DONE.
                Answer(Stream, {&HAD, 12, 0, 1, &H74, 0, 0, 4, 1, 83, 0, 10, 0, 0, 0, &HFD, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0})
                Dim Message = Receive(Stream, Kind)
                Do While Kind = &HE
                    ' A transaction request: ENVCHANGE begin transaction, DONE.
                    Answer(Stream, {&HE3, 11, 0, 8, 8, 1, 0, 0, 0, 0, 0, 0, 0, 0, &HFD, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0})
                    Message = Receive(Stream, Kind)
                Loop
                Dim Headers = BitConverter.ToInt32(Message, 0)
                Return Text.Encoding.Unicode.GetString(Message, Headers, Message.Length - Headers)
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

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
