Namespace AlriVio
    Public Class ErrorInfo
        Inherits EventArgs

        ''' <summary>
        ''' Members start at 1, so an unset ErrorType (0) matches neither Critical nor Information.
        ''' </summary>
        Enum ErrorType
            Critical = 1
            Information = 2
        End Enum

        Private _ErrorNo As Integer
        Private _Error As String
        Private _UserErrorInfo As String
        Private _tupe As ErrorType

        ''' <summary>
        ''' Every property is read-only, so values stored here cannot change afterwards.
        ''' </summary>
        Public Sub New(ErrorNo As Integer,
                       Errors As String,
                       tipe As ErrorType)

            _ErrorNo = ErrorNo
            _Error = Errors
            _UserErrorInfo = UserInfo
            _tupe = tipe
        End Sub

        ReadOnly Property ErrorKind As ErrorType
            Get
                Return _tupe
            End Get
        End Property
        ReadOnly Property ErrorInfo As String
            Get
                Return _Error
            End Get
        End Property

        ReadOnly Property ErrorNo As Integer
            Get
                Return _ErrorNo
            End Get
        End Property

        ReadOnly Property UserInfo As String
            Get
                Return _UserErrorInfo
            End Get
        End Property

    End Class

End Namespace
