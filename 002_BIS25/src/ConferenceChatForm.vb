''' <summary>
''' Form that keeps a list of ZENTAVIO.Contact entries behind the BuddyList property, starting
''' empty; assigning BuddyList stores the caller's list reference itself, so both sides share later
''' changes.
''' </summary>
Public Class ConferenceChatForm

    Private _BuddyList As New List(Of ZENTAVIO.Contact)
    Property BuddyList() As List(Of ZENTAVIO.Contact)
        Get
            Return _BuddyList
        End Get
        Set(ByVal value As List(Of ZENTAVIO.Contact))
            _BuddyList = value
        End Set
    End Property

    Private Sub ConferenceChatForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub KirimButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KirimButton.Click

    End Sub
End Class
