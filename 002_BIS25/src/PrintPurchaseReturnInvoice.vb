''' <summary>
''' Holds one purchase return record as plain auto-implemented properties with no logic. It combines
''' return-level fields, namely supplier, a CurrencyConvertion stored as Decimal, date, AP and
''' realize accounts, subtotal, tax, tax value, grand total and description, with one item's
''' product, quantity, unit, price, tax flag, subtotal, warehouse, reference and serial number.
''' Company contact details and a RowIndex complete the record, and unset decimals default to 0.
''' </summary>
Public Class PrintPurchaseReturnInvoice
    Public Property PurchaseReturnID As String
    Public Property SupplierNo As String
    Public Property SupplierName As String
    Public Property CurrencyConvertion As Decimal
    Public Property PurchaseReturnDate As Date
    Public Property APAccountNo As String
    Public Property APAccountName As String
    Public Property RealizeAccount As String
    Public Property Subtotal As Decimal
    Public Property Tax As Decimal
    Public Property GrandTotal As Decimal
    Public Property Description As String
    Public Property TaxValue As Decimal

    Public Property ProductNo As String
    Public Property ProductName As String
    Public Property Qty As Decimal
    Public Property UnitName As String
    Public Property Price As Decimal
    Public Property IsTax As String
    Public Property ItemsSubtotal As Decimal
    Public Property Warehouse As String
    Public Property RefNo As String
    Public Property SerialNumber As String

    Public Property CompanyName As String
    Public Property OtherDescription As String
    Public Property CompanyAddress As String
    Public Property CompanyPhoneNumber1 As String
    Public Property Fax As String
    Public Property RowIndex As Integer
End Class
