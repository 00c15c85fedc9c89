' Carries a company header and one sale's details as plain auto-implemented properties with no
' logic. Each value stays Nothing, zero or Date's default until a caller sets it.
Namespace AlriVio
Public Class PrintPOSSales
    Public Property CompanyFax As String
    Public Property CompanyEmail As String
    Public Property CompanyWebsite As String
    Public Property CompanyNPWP As String
    Public Property CompanyPhone As String
    Public Property CompanyAddress As String
    Public Property CompanyName As String
    Public Property SalesDate As Date
    Public Property PaymentMethodeName As String
    Public Property CardNo As String
    Public Property CustomerName As String
    Public Property SalesNo As Integer
    Public Property Amount As Decimal
End Class
End Namespace
