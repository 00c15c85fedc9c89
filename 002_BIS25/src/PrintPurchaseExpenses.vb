''' <summary>
''' Extends ZENTAVIO.PurchaseExpense with two string properties, an account name and an account ID,
''' each stored in a private field and returned or assigned unchanged.
''' </summary>
Public Class PrintPurchaseExpenses
    Inherits ZENTAVIO.PurchaseExpense

    Private _AccountName As String

    Public Property AccountName() As String
        Get
            Return _AccountName
        End Get
        Set(ByVal value As String)
            _AccountName = value
        End Set
    End Property

    Private _AccountID As String

    Public Property AccountID() As String
        Get
            Return _AccountID
        End Get
        Set(ByVal value As String)
            _AccountID = value
        End Set
    End Property
End Class
