Namespace AlriVio
''' <summary>
''' A voucher row together with the document detail line it is attached to (purchase,
''' adjustment, sales ...), as the voucher selections of Query return it.
''' </summary>
Public Class VoucherInherit
    Inherits Voucher
    Private _DetailNo As String

    Public Property DetailNo() As String
        Get
            Return _DetailNo
        End Get
        Set(ByVal value As String)
            _DetailNo = value
        End Set
    End Property

End Class
End Namespace
