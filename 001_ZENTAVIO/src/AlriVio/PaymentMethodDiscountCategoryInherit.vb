' Extends PaymentMethodDiscountCategory with an IsChecked flag and CategoryName text, with no
' further logic. IsChecked is backed by the field _Checked and is False until set.
Namespace AlriVio
Public Class PaymentMethodDiscountCategoryInherit
    Inherits PaymentMethodDiscountCategory
    Private _Checked As Boolean
    Public Property IsChecked() As Boolean
        Get
            Return _Checked
        End Get
        Set(ByVal value As Boolean)
            _Checked = value
        End Set
    End Property

    Private _CategoryName As String
    Public Property CategoryName() As String
        Get
            Return _CategoryName
        End Get
        Set(ByVal value As String)
            _CategoryName = value
        End Set
    End Property
End Class
End Namespace
