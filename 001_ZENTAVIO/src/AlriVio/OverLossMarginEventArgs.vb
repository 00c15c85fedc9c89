' Event data for a loss-margin warning: it carries the product given to the constructor, and a
' handler answers through Result.
Namespace AlriVio
    Public Class OverLossMarginEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Stored as Byte with two values, Yes = 1 and No = 2. YesContinue and NoCancel are other
        ''' names for the same values.
        ''' </summary>
        Enum WarningResult As Byte
            Yes = 1
            No
            ' Names the callers use for the members above
            YesContinue = Yes
            NoCancel = No
        End Enum


        Private _Product As Product
        ''' <summary>
        ''' Defaults to No (2), the same value as NoCancel, so an unanswered event reads as No.
        ''' </summary>
        Private _Result As WarningResult = WarningResult.No

        Public Sub New(Product As Product)
            _Product = Product
        End Sub

        ReadOnly Property ProductInfo As Product
            Get
                Return _Product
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
