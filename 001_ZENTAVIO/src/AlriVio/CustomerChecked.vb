' Pairs a customer's identity fields with an IsChecked flag in a standalone class that does not
' inherit Customer, so values must be copied in from the customer source. Every property is a
' plain field wrapper without validation.
Namespace AlriVio
    Public Class CustomerChecked
        Private _IsChecked As Boolean
        Private _CustomerID As String
        Private _CustomerName As String
        Private _CustomerNo As String
        ''' <summary>
        ''' CustomerTypeNo is a non-nullable Integer, so an unset type reads as 0 and cannot be told
        ''' apart from a real type numbered 0.
        ''' </summary>
        Private _CustomerTypeNo As Integer

        Public Property IsChecked As Boolean
            Get
                Return _IsChecked
            End Get
            Set(value As Boolean)
                _IsChecked = value
            End Set
        End Property
        Public Property CustomerID As String
            Get
                Return _CustomerID
            End Get
            Set(value As String)
                _CustomerID = value
            End Set
        End Property

        Public Property CustomerNo As String
            Get
                Return _CustomerNo
            End Get
            Set(value As String)
                _CustomerNo = value
            End Set
        End Property
        Public Property CustomerName As String
            Get
                Return _CustomerName
            End Get
            Set(value As String)
                _CustomerName = value
            End Set
        End Property
        Public Property CustomerTypeNo As Integer
            Get
                Return _CustomerTypeNo
            End Get
            Set(value As Integer)
                _CustomerTypeNo = value
            End Set
        End Property
    End Class
End Namespace
