' Event data read before a confirmation is sent: the handler picks a confirmation type, which
' starts at None, and a Cancel flag.
Namespace AlriVio
    Public Class BeforeSendConfirmationEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Values run 0 to 3, and EmailAndSMS is 3, the same as Email Or SMS (1 Or 2). The
        ''' ConfirmType names share those values, so ConfirmTypeBoth and EmailAndSMS compare equal.
        ''' </summary>
        Enum ConfirmationTypes
            None = 0
            Email = 1
            SMS = 2
            EmailAndSMS = 3
            ' Names the callers use for the members above
            ConfirmTypeEmail = Email
            ConfirmTypeSMS = SMS
            ConfirmTypeBoth = EmailAndSMS
        End Enum

        Private _ConfirmType As ConfirmationTypes = ConfirmationTypes.None
        ''' <summary>
        ''' Starts True, unlike Cancel in AuthorizeNeededEventArgs, so it reads True unless a
        ''' handler sets it to False.
        ''' </summary>
        Private _Cancel As Boolean = True

        Property ConfirmType As ConfirmationTypes
            Get
                Return _ConfirmType
            End Get
            Set(value As ConfirmationTypes)
                _ConfirmType = value
            End Set
        End Property

        Public Property Cancel() As Boolean
            Get
                Return _Cancel
            End Get
            Set(ByVal value As Boolean)
                _Cancel = value
            End Set
        End Property

    End Class
End Namespace
