' Extends RoleBranch with an IsChecked selection flag, which starts False, and a BranchName
' string. Both are simple get/set wrappers over private fields, with no validation.
Namespace AlriVio
Public Class RoleBranchInherit
    Inherits RoleBranch
    Private _IsChecked As Boolean
    Private _BranchName As String

    Public Property IsChecked() As Boolean
        Get
            Return _IsChecked
        End Get
        Set(ByVal value As Boolean)
            _IsChecked = value
        End Set
    End Property
    Public Property BranchName() As String
        Get
            Return _BranchName
        End Get
        Set(ByVal value As String)
            _BranchName = value
        End Set
    End Property
End Class
End Namespace
