''' <summary>
''' One result line of a printed work order, with the work order's header copied into it.
''' </summary>
Public Class PrintWorkOrder
    Public Property WorkOrderNo As String
    Public Property StartDate As Date
    Public Property ExpectedDate As Date
    Public Property PersonInCharge As String
    Public Property ProductionDepartemen As String
    Public Property ResultProductNo As String
    Public Property ResultProductName As String
    Public Property ResultQty As Decimal
    Public Property ResultUnitName As String
    Public Property Description As String
End Class

''' <summary>
''' One material or cost line (Type "Material" or "Biaya") of a printed work-order formula, with
''' the header and the selected result copied into it.
''' </summary>
Public Class PrintWorkOrderFormula
    Inherits PrintWorkOrder
    Public Property Type As String
    Public Property Job As String
    Public Property ProductNo As String
    Public Property ProductName As String
    Public Property Qty As Decimal
    Public Property QtyTaken As Decimal
    Public Property UnitName As String
End Class
