''' <summary>
''' Holds a receipt's ID, date, supplier, shipping details, description and print count together
''' with one received product's quantity, unit, warehouse, PO number and serial number, all as plain
''' auto-implemented properties.
''' </summary>
Public Class PrintReceivedItemsInvoice
    Public Property ReceiptID As String
    Public Property ReceivedDate As Date
    Public Property SupplierNo As String
    Public Property SupplierName As String
    Public Property ShippingTypeNo As String
    Public Property ShipmentNo As String
    Public Property ShipDate As Date
    Public Property Description As String
    Public Property TotalPrint As Integer

    Public Property ProductNo As String
    Public Property ProductName As String
    Public Property Qty As Decimal
    Public Property UnitName As String
    Public Property Warehouse As String
    Public Property PONo As String
    Public Property SerialNumber As String

End Class
