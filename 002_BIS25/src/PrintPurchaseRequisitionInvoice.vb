''' <summary>
''' Holds a requisition's number, ID, date and description together with one product, its quantity,
''' unit and memo, all as plain auto-implemented properties.
''' </summary>
Public Class PrintPurchaseRequisitionInvoice
    Public Property PurchaseRequisitionNo As String
    Public Property PurchaseRequisitionID As String
    Public Property RequisitionDate As Date
    Public Property Description As String

    Public Property ProductNo As String
    Public Property ProductName As String
    Public Property Qty As Decimal
    Public Property UnitName As String
    Public Property memo As String
End Class
