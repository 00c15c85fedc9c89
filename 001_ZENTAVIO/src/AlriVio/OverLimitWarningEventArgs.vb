' Event data for an over-limit warning: it carries a fixed info text, and a handler answers it
' through Result.
Namespace AlriVio
    Public Class OverLimitWarningEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Stored as Byte. Yes is 1, and No and Cancel follow as 2 and 3. YesContinue is another
        ''' name for 1.
        ''' </summary>
        Enum WarningResult As Byte
            Yes = 1
            No
            Cancel
            ' Names the callers use for the members above
            YesContinue = Yes
        End Enum


        Private _Info As String
        ''' <summary>
        ''' Defaults to No (2), so a handler that leaves Result alone answers No.
        ''' </summary>
        Private _Result As WarningResult = WarningResult.No

        Public Sub New(info As String)
            _Info = info
        End Sub

        ReadOnly Property WarningInfo As String
            Get
                Return _Info
            End Get
        End Property

        Public Property Result As WarningResult
            Get
                Return _Result
            End Get
            Set(value As WarningResult)
                _Result = value
            End Set
        End Property

    End Class
End Namespace
