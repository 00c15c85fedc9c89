' Extends RoleChat with an IsChecked flag and a user name string.
Namespace AlriVio
Public Class RoleChatInherit
    Inherits RoleChat
    Private _IsChecked As Boolean
    Private _UserName As String

    Public Property IsChecked() As Boolean
        Get
            Return _IsChecked
        End Get
        Set(ByVal value As Boolean)
            _IsChecked = value
        End Set
    End Property
    ''' <summary>
    ''' NamaUser is backed by the field _UserName, so search for that name when tracing it.
    ''' </summary>
    Public Property NamaUser() As String
        Get
            Return _UserName
        End Get
        Set(ByVal value As String)
            _UserName = value
        End Set
    End Property
End Class
End Namespace
