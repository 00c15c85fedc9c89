' Event data for authorizing a delete: the module type is fixed when the object is built, and a
' handler may supply the verified user.
Namespace AlriVio
    Public Class DeleteAuthorizeEventArgs
        Inherits EventArgs

        Private _VerifiedUser As User
        Private _ModuleType As Query.ModuleItemTypes

        ''' <summary>
        ''' The module type is set only here and exposed read-only, so handlers cannot change it.
        ''' </summary>
        Friend Sub New(tipe As Query.ModuleItemTypes)
            _ModuleType = tipe
        End Sub

        Public ReadOnly Property ModuleType As Query.ModuleItemTypes
            Get
                Return _ModuleType
            End Get
        End Property

        Public Property VerifiedUser As User
            Get
                Return _VerifiedUser
            End Get
            Set(value As User)
                _VerifiedUser = value
            End Set
        End Property

    End Class
End Namespace
