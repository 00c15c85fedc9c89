' Extends RoleCustomer with an IsChecked flag and the customer's name and identifier. Each is a
' plain property over its own private field.
Namespace AlriVio
Public Class RoleCustomerInherit
    Inherits RoleCustomer
    ''' <summary>
    ''' IsChecked starts False. CustomerID and CustomerName are Nothing until set, and nothing here
    ''' keeps them in step.
    ''' </summary>
    Private _IsChecked As Boolean
    Private _CustomerName As String
    Private _CustomerID As String

    Public Property CustomerID() As String
        Get
            Return _CustomerID
        End Get
        Set(ByVal value As String)
            _CustomerID = value
        End Set
    End Property
    Public Property IsChecked() As Boolean
        Get
            Return _IsChecked
        End Get
        Set(ByVal value As Boolean)
            _IsChecked = value
        End Set
    End Property
    Public Property CustomerName() As String
        Get
            Return _CustomerName
        End Get
        Set(ByVal value As String)
            _CustomerName = value
        End Set
    End Property
End Class
End Namespace
