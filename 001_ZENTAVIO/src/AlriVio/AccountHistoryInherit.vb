' Extends AccountHistory with a clear flag, a source name and a balance, each held in a private
' field and returned unchanged. Balance is not computed from any inherited amount, so whatever
' fills the object must set it.
Namespace AlriVio
    Public Class AccountHistoryInherit
        Inherits AccountHistory
        Private _Clear As Boolean
        Private _SourceName As String
        Private _Balance As Decimal

        Public Property Clear As Boolean
            Get
                Return _Clear
            End Get
            Set(value As Boolean)
                _Clear = value
            End Set
        End Property
        Public Property SourceName As String
            Get
                Return _SourceName
            End Get
            Set(value As String)
                _SourceName = value
            End Set
        End Property
        Public Property Balance As Decimal
            Get
                Return _Balance
            End Get
            Set(value As Decimal)
                _Balance = value
            End Set
        End Property
    End Class
End Namespace
