''' <summary>
''' A user signed in to the LAN messaging server: the messaging contract's Buddy with the session
''' that carries it, its status and the contact group that BIS25's chat list shows it in.
''' </summary>
<Serializable>
Public Class Buddy
    Inherits ValtaRa.Buddy

    Public Property SessionID As String
    Public Property Status As String
    Public Property GroupNo As Integer = -1
    Public Property GroupName As String

    Public Sub New()
        MyBase.New(Nothing, False)
    End Sub

    Public Sub New(UserName As String, SessionID As String)
        MyBase.New(Nothing, True)
        Me.UserName = UserName
        Me.SessionID = SessionID
    End Sub
End Class
