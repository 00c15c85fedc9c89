''' <summary>
''' Serializable record tying a session's user name, fixed at construction, to a friend and a group;
''' a new Group starts with GroupNo -1 and GroupName "UnGroup" until set, and it travels in
''' Message.ListGroup.
''' </summary>
<Serializable> Public Class Group


    Private _UserName As String

    Public ReadOnly Property UserName As String
        Get
            Return _UserName
        End Get
    End Property

    Public Property FriendUserName As String

    Private _GroupNo As Integer = -1
    Public Property GroupNo As Integer
        Get
            Return _GroupNo
        End Get
        Set(value As Integer)
            _GroupNo = value
        End Set
    End Property

    Private _GroupName As String = "UnGroup"
    Public Property GroupName As String
        Get
            Return _GroupName
        End Get
        Set(value As String)
            _GroupName = value
        End Set
    End Property


    Public Sub New(ByVal SessionUserName As String)
        _UserName = SessionUserName
    End Sub
End Class
