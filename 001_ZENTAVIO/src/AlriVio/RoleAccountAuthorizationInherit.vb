' Extends RoleAccountAuthorization with an IsChecked flag and the account's name and identifier.
' These plain properties over private fields let an authorization row carry display text and a
' tick state together.
Namespace AlriVio
Public Class RoleAccountAuthorizationInherit
    Inherits RoleAccountAuthorization
    ''' <summary>
    ''' Defaults to False, so a new row starts unticked.
    ''' </summary>
    Private _IsChecked As Boolean
    Private _AccountName As String
    Private _AccountID As String

    Public Property IsChecked() As Boolean
        Get
            Return _IsChecked
        End Get
        Set(ByVal value As Boolean)
            _IsChecked = value
        End Set
    End Property
    Public Property AccountName() As String
        Get
            Return _AccountName
        End Get
        Set(ByVal value As String)
            _AccountName = value
        End Set
    End Property
    Public Property AccountID() As String
        Get
            Return _AccountID
        End Get
        Set(ByVal value As String)
            _AccountID = value
        End Set
    End Property
End Class
End Namespace
