' Event data that an authorization handler fills in: it may set the verified user, or set Cancel,
' which starts False.
Namespace AlriVio
    Public Class AuthorizeNeededEventArgs
        Inherits EventArgs

        Private _VerifiedUser As User
        Private _Cancel As Boolean = False

        ''' <summary>
        ''' Friend, so only code in this assembly can create an instance; handlers only receive one.
        ''' </summary>
        Friend Sub New()

        End Sub

        Public Property VerifiedUser As User
            Get
                Return _VerifiedUser
            End Get
            Set(value As User)
                _VerifiedUser = value
            End Set
        End Property

        Property Cancel As Boolean
            Get
                Return _Cancel
            End Get
            Set(value As Boolean)
                _Cancel = value
            End Set
        End Property
    End Class
End Namespace
