' Pairs two Customer objects, OldMember and NewMember, so a member's state before and after a
' change travels as one value. Nothing here compares them or copies one into the other.
Namespace MembershipFramework
Public Class MemberUpdate

    Private _OldMember As Customer
    Public Property OldMember() As Customer
        Get
            Return _OldMember
        End Get
        Set(ByVal value As Customer)
            _OldMember = value
        End Set
    End Property

    Private _NewMember As Customer
    Public Property NewMember() As Customer
        Get
            Return _NewMember
        End Get
        Set(ByVal value As Customer)
            _NewMember = value
        End Set
    End Property

End Class

End Namespace
