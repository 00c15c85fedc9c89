' Extends RoleAccountType with an IsChecked flag and two account type name strings. Each is a
' plain property over a private field.
Namespace AlriVio
Public Class RoleAccountTypeInherit
    Inherits RoleAccountType
    Private _IsChecked As Boolean
    Private _AccountTypeName As String
    Private _AccountTypeNameIND As String

    ''' <summary>
    ''' AccountTypeNameIDN is backed by the field spelled _AccountTypeNameIND, so search for that
    ''' name when tracing it.
    ''' </summary>
    Public Property AccountTypeNameIDN() As String
        Get
            Return _AccountTypeNameIND
        End Get
        Set(ByVal value As String)
            _AccountTypeNameIND = value
        End Set
    End Property
    Public Property IsChecked() As Boolean
        Get
            Return _IsChecked
        End Get
        Set(ByVal value As Boolean)
            _IsChecked = value
        End Set
    End Property
    Public Property AccountTypeName() As String
        Get
            Return _AccountTypeName
        End Get
        Set(ByVal value As String)
            _AccountTypeName = value
        End Set
    End Property
End Class
End Namespace
