' Stand-in for SuperSocket.SocketBase.Protocol (SuperSocket is not served by any registry here):
' requests and the filters that cut them out of the bytes a session receives.
Namespace SuperSocket.SocketBase.Protocol

    Public Interface IRequestInfo
        ReadOnly Property Key As String
    End Interface

    ''' <summary>A request made of a key, a body and its parameters.</summary>
    Public Class StringRequestInfo
        Implements IRequestInfo

        Public Sub New(key As String, body As String, parameters As String())
            Me.Key = key
            Me.Body = body
            Me.Parameters = parameters
        End Sub

        Public ReadOnly Property Key As String Implements IRequestInfo.Key
        Public ReadOnly Property Body As String
        Public ReadOnly Property Parameters As String()
    End Class

    Public Enum FilterState
        Normal = 0
        [Error] = 1
    End Enum

    ''' <summary>Cuts requests out of received bytes. Filter returns a request or Nothing (more bytes
    ''' needed, kept by the filter) and sets rest to the count of bytes after the request.</summary>
    Public Interface IReceiveFilter(Of TRequestInfo As IRequestInfo)
        Function Filter(readBuffer As Byte(), offset As Integer, length As Integer, toBeCopied As Boolean, ByRef rest As Integer) As TRequestInfo
        ReadOnly Property LeftBufferSize As Integer
        ReadOnly Property NextReceiveFilter As IReceiveFilter(Of TRequestInfo)
        Sub Reset()
        ReadOnly Property State As FilterState
    End Interface

    Public Interface IReceiveFilterFactory(Of TRequestInfo As IRequestInfo)
        Function CreateFilter() As IReceiveFilter(Of TRequestInfo)
    End Interface

    ''' <summary>Gives each new session a filter of its own.</summary>
    Public Class DefaultReceiveFilterFactory(Of TReceiveFilter As {IReceiveFilter(Of TRequestInfo), New}, TRequestInfo As IRequestInfo)
        Implements IReceiveFilterFactory(Of TRequestInfo)

        Public Overridable Function CreateFilter() As IReceiveFilter(Of TRequestInfo) Implements IReceiveFilterFactory(Of TRequestInfo).CreateFilter
            Return New TReceiveFilter()
        End Function
    End Class

End Namespace
