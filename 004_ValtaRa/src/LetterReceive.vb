''' <summary>
''' Records one message's text and sender. The constructor fixes both, and they are exposed
''' read-only. It is serializable and is the type returned by IServer.Receive.
''' </summary>
<Serializable()> _
Public Class LetterReceive
    Private m_message As String
    Private m_from As String
    Public Sub New(ByVal message As String, ByVal sfrom As String)
        m_message = message
        m_from = sfrom
    End Sub
    Public ReadOnly Property Message() As String
        Get
            Return m_message
        End Get
    End Property
    Public ReadOnly Property From() As String
        Get
            Return m_from
        End Get
    End Property
End Class
