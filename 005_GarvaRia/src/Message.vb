' Serializable envelope sent over the socket: a key naming the kind of message, a free-form body,
' the sender, a recipient, a time and optional buddy and group lists. ReceiverFilterInherit
' rebuilds it from a frame, and StringRequestInherit uses its key as the request key.
Imports System.Runtime.Serialization.Formatters.Binary

<Serializable>
Public Class Message

    Private _Message As Object
    ''' <summary>
    ''' Message Body to Send (Serialization)
    ''' </summary>
    Public Property MessageText As Object
        Get
            Return _Message
        End Get
        Set(value As Object)
            _Message = value
        End Set
    End Property

    ''' <summary>
    ''' Key is stored as text: setting SignIn keeps "2", the numeric form VB gives an enum converted
    ''' to String, and the getter parses that back with CType.
    ''' </summary>
    Private _Key As String
    Public Property Key() As EnumKey
        Get
            Return CType(_Key, EnumKey)
        End Get
        Set(ByVal value As EnumKey)
            _Key = value
        End Set
    End Property

    Private _CreatedOn As DateTime
    Public Property CreatedOn As DateTime
        Get
            Return _CreatedOn
        End Get
        Set(value As DateTime)
            _CreatedOn = value
        End Set
    End Property


    Private _FromUserName As String
    Public Property FromUserName As String
        Get
            Return _FromUserName
        End Get
        Set(value As String)
            _FromUserName = value
        End Set
    End Property

    ''' <summary>
    ''' Serializing a Message also serializes these lists, so Buddy and Group elements must be
    ''' serializable too.
    ''' </summary>
    Private _ConnectedBuddy As List(Of Buddy)
    Public Property ConnectedBuddy As List(Of Buddy)
        Get
            Return _ConnectedBuddy
        End Get
        Set(value As List(Of Buddy))
            _ConnectedBuddy = value
        End Set
    End Property

    Private _ListGroup As List(Of Group)
    Public Property ListGroup As List(Of Group)
        Get
            Return _ListGroup
        End Get
        Set(value As List(Of Group))
            _ListGroup = value
        End Set
    End Property

    Private _SendTo As String
    Public Property SendTo As String
        Get
            Return _SendTo
        End Get
        Set(value As String)
            _SendTo = value
        End Set
    End Property


    ''' <summary>
    ''' Members are matched by value, not position: CreateGroup is 32 though listed before 17, so a
    ''' new member needs an unused number such as 33.
    ''' </summary>
    Public Enum EnumKey
        BroadCast = 1
        SignIn = 2
        SignOut = 3
        ServerStop = 4
        Ping = 5
        ReceivePing = 6
        IsTypingStatus = 7
        Idle = 8
        Whisper = 9
        UpdateStatus = 10
        UpdateCustomStatus = 11
        UpdateImage = 12
        UpdateDisplayName = 13
        UpdateGroupNo = 14
        UpdateGroupName = 15
        SessionConnected = 16
        CreateGroup = 32
        DeleteGroupNo = 17
        OneChat = 18
        GroupChat = 19
        PrivateChat = 20
        SubGroupChat = 21
        FileSend = 22
        System = 23
        FeedbackRequest = 24
        LiveSupport = 25
        LiveSupportText = 26
        LiveSupportFile = 27
        LiveSupportImage = 28
        LiveSupportVoice = 29
        GroupVoice = 30
        VoiceChat = 31
    End Enum

End Class
