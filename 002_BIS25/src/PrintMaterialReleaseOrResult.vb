''' <summary>
''' Holds one material line linking a work order and job to a product, quantity, unit and warehouse.
''' </summary>
Public Class PrintMaterialReleaseOrResult
    Public Property No As String
    ''' <summary>
    ''' The brackets are needed because Date is a Visual Basic keyword.
    ''' </summary>
    Public Property [Date] As Date
    Public Property WorkOrderNo As String
    Public Property Job As String
    Public Property Description As String
    Public Property ProductNo As String
    Public Property ProductName As String
    Public Property Qty As Decimal
    Public Property Unit As String
    Public Property Warehouse As String

End Class
