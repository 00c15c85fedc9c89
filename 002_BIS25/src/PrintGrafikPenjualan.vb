''' <summary>
''' Carries one product's quantities and sales figures for a date as plain properties, with nothing
''' computed here.
''' </summary>
Public Class PrintGrafikPenjualan
    Public Property ProductNo As String
    Public Property ProductName As String
    Public Property Qty As Decimal
    Public Property JumlahQty As Decimal
    Public Property TotalQty As Decimal
    Public Property SalesDate As Date
    Public Property GrandTotal As Decimal

End Class
