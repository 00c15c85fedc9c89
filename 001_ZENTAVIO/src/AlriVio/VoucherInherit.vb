Namespace AlriVio
''' <summary>
''' A voucher row together with the document detail line it is attached to (purchase,
''' adjustment, sales ...), as the voucher selections of Query return it.
''' </summary>
Public Class VoucherInherit
    Inherits Voucher
    Private _DetailNo As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies a row of the stored procedures' voucher result set; a missing value stays at its default.
    ''' </summary>
    Public Sub New(ByVal View As VoucherInheritView)
        DetailNo = View.DetailNo
        Amount = View.Amount
        CreatedOn = View.CreatedOn.GetValueOrDefault
        CreatedBy = View.CreatedBy
        ExpiredDate = View.ExpiredDate
        IsTaken = View.IsTaken.GetValueOrDefault
        IsUsed = View.IsUsed.GetValueOrDefault
        RefNo = View.RefNo
        StartDate = View.StartDate.GetValueOrDefault
        UpdateBy = View.UpdateBy
        UpdateOn = View.UpdateOn.GetValueOrDefault
        VoucherID = View.VoucherID
        VoucherNo = View.VoucherNo.GetValueOrDefault
    End Sub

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
