' Extends AllowedRole with an IsChecked flag and a RoleName text, both plain stored values.
' IsChecked starts False and RoleName starts as Nothing until a caller sets them.
Namespace AlriVio
    Public Class AllowedRoleInherit
        Inherits AllowedRole
        Private _IsChecked As Boolean
        Private _RoleName As String
        Public Property IsChecked As Boolean
            Get
                Return _IsChecked
            End Get
            Set(value As Boolean)
                _IsChecked = value
            End Set
        End Property
        Public Property RoleName As String
            Get
                Return _RoleName
            End Get
            Set(value As String)
                _RoleName = value
            End Set
        End Property
    End Class
End Namespace
