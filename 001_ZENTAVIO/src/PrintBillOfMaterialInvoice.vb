''' <summary>
''' One line of a printed bill of material: the material row as the form's grid holds it, with the
''' bill's number, title, description and result product repeated on every line.
''' </summary>
Public Class PrintBillOfMaterialInvoice
    Public Property ProductNo As String
    Public Property ProductName As String
    Public Property Qty As Decimal
    Public Property Unit As String
    Public Property Warehouse As String
    Public Property Description As String
    Public Property BillOfMaterialNo As String
    Public Property BillOfMaterialName As String
    Public Property ProductNameResult As String
End Class
