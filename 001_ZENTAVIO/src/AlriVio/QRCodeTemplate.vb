' Fixed placeholder strings. Three carry an "@" prefix, while MerchantID has none.
Namespace AlriVio
Public Class QRCodeTemplate
    Public Shared ReadOnly CustomerName As String = "@CustomerName"
    Public Shared ReadOnly GrandTotal As String = "@GrandTotal"
    Public Shared ReadOnly KodeMember As String = "@KodeMember"
    Public Shared ReadOnly MerchantID As String = "MerchantID"
End Class
End Namespace
