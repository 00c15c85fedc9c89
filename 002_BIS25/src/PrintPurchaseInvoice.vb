''' <summary>
''' Holds one flat purchase record as plain auto-implemented properties with no logic, so callers
''' must fill every value themselves. Each instance mixes invoice-level fields, such as supplier,
''' rate, accounts, dates, shipping, down payment, expenses, totals, discount and tax, with
''' single-item fields such as product, quantity, price, warehouse and serial number. It also
''' carries company contact details, a user name and a RowIndex. Qty, Price and ItemsTotal are
''' Nullable(Of Decimal) and can hold Nothing, whereas the other decimals default to 0. Discount and
''' ItemsDiscount are kept as strings next to the numeric DiscountValue.
''' </summary>
Public Class PrintPurchaseInvoice
    Public Property PurchaseID As String
    Public Property InvoiceNo As String
    Public Property SupplierNo As String
    Public Property SupplierName As String
    Public Property Rate As Decimal
    Public Property CurrencyConvertion As String
    Public Property APAccountNo As String
    Public Property APAccountName As String
    Public Property PurchaseDate As Date
    Public Property TermNo As String
    Public Property ShippingTypeNo As String
    Public Property ShippingTypeName As String
    Public Property ShipmentNo As String
    Public Property ShipDate As Date
    Public Property OtherAccountNo As String
    Public Property DP As Decimal
    Public Property TotalExpense As Decimal
    Public Property RealizeAccountNo As String
    Public Property Subtotal As Decimal
    Public Property Discount As String
    Public Property Tax As Decimal
    Public Property GrandTotal As Decimal
    Public Property Description As String
    Public Property TotalPrint As Integer
    Public Property DiscountValue As Decimal
    Public Property TaxValue As Decimal

    Public Property ProductNo As String
    Public Property ProductName As String
    Public Property Qty() As Nullable(Of Decimal)
    Public Property UnitName As String
    Public Property Price() As Nullable(Of Decimal)
    Public Property ItemsDiscount As String
    Public Property IsTax As String
    Public Property ItemsTotal() As Nullable(Of Decimal)
    Public Property Warehouse As String
    Public Property SerialNumber As String
    Public Property RefNo As String

    Public Property CompanyName As String
    Public Property OtherDescription As String
    Public Property CompanyAddress As String
    Public Property CompanyPhoneNumber1 As String
    Public Property Fax As String
    Public Property Username As String

    Public Property RowIndex As Integer
End Class
