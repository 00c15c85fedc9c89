' Wraps each outgoing payload in a frame of one marker byte, a four-byte length and the body,
' which ReceiverFilterInherit reads back; the session also holds a ping count and a user name.
Imports System.Runtime.Serialization.Formatters.Binary
Imports SuperSocket.SocketBase

<Serializable> _
Public Class AppSessionInherit
    Inherits AppSession(Of AppSessionInherit, StringRequestInherit)

    Public Property PingCount As Integer
    ''' <summary>
    ''' User name of the session logged in to the server
    ''' </summary>
    Public Property UserName As String


    Public Overrides Sub Send(data() As Byte, offset As Integer, length As Integer)
        Dim Header As Byte()
        Header = BitConverter.GetBytes(length)
        Dim sendByte As List(Of Byte) = data.Skip(offset).Take(length).ToList
        sendByte.InsertRange(0, Header)
        ' The marker goes in front of the length inserted above, and the length counts only the
        ' body, so 10 bytes go out as 15.
        sendByte.Insert(0, HeaderByte(0))
        Dim newSendByte As Byte() = sendByte.ToArray
        MyBase.Send(newSendByte, 0, newSendByte.Length)

        sendByte = Nothing
        Header = Nothing
    End Sub
End Class
