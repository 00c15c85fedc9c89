''' <summary>
''' Holds one purchase order record as plain auto-implemented properties with no logic or
''' validation. It combines order-level fields, such as supplier, currency, rate, ship-to, dates,
''' terms, shipment, totals, discount, tax, freight and a print count, with one product line's
''' number, name, quantity, unit, price, discount, taxable flag and total. Discounts are held as
''' strings, while DiscountValue and all line amounts are non-nullable decimals that default to 0.
''' </summary>
Public Class PrintPurchaseOrderInvoice
    Public Property PurchaseOrderNo As String
    Public Property PurchaseOrderID As String
    Public Property SupplierNo As String
    Public Property SupplierName As String
    Public Property Currency As String
    Public Property Rate As Decimal
    Public Property ShipTo As String
    Public Property OrderDate As Date
    Public Property Terms As String
    Public Property ShipmentNo As String
    Public Property ShippingTypeNo As String
    Public Property ExpectedDate As Date
    Public Property SubTotal As Decimal
    Public Property ItemsDiscount As String
    Public Property DiscountValue As Decimal
    Public Property Tax As Decimal
    Public Property TaxValue As Decimal
    Public Property Freght As Decimal
    Public Property GrandTotal As Decimal
    Public Property Description As String
    Public Property TotalPrint As Integer

    Public Property ProductNo As String
    Public Property ProductName As String
    Public Property Qty As Decimal
    Public Property UnitName As String
    Public Property Price As Decimal
    Public Property Discount As String
    Public Property IsTaxable As String
    Public Property Total As Decimal
End Class
