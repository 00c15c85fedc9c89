''' <summary>
''' One printed line of an other payment (OtherPaymentForm's invoice templates): the payment header,
''' repeated on every line, and one debited account with its amount. The cash or bank account that
''' pays is the credit side, as the payment posts it. The counterpart of PrintOtherDepositInvoice.
''' </summary>
Public Class PrintOtherPaymentInvoice
    Public Property OtherPaymentNo As String
    Public Property OtherPaymentID As String
    Public Property PaymentDate As Date
    Public Property Payee As String
    Public Property AccountKredit As String
    Public Property CurrencyConvertion As Decimal
    Public Property ChequeNo As String
    Public Property ChequeDate As String
    Public Property IsChequeVoid As Boolean
    Public Property ReconciledDate As Date
    Public Property ChequeAmount As Decimal
    Public Property TotalPaid As Decimal
    Public Property Description As String
    Public Property AccountDebetID As String
    Public Property AccountDebetName As String
    Public Property Amount As Decimal
End Class
