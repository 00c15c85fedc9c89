' Adds to RoleCustomerType an IsChecked flag, which is False until set, and a CustomerTypeName
' string. Both are stored in private fields and returned unchanged, with no validation.
Namespace AlriVio
Public Class RoleCustomerTypeInherit
    Inherits RoleCustomerType
    Private _IsChecked As Boolean
    Private _CustomerTypeName As String

    Public Property IsChecked() As Boolean
        Get
            Return _IsChecked
        End Get
        Set(ByVal value As Boolean)
            _IsChecked = value
        End Set
    End Property
    Public Property CustomerTypeName() As String
        Get
            Return _CustomerTypeName
        End Get
        Set(ByVal value As String)
            _CustomerTypeName = value
        End Set
    End Property

End Class
End Namespace
