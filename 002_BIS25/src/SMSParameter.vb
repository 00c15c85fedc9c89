''' <summary>
''' Tokens placed in customer message templates. Each value keeps its leading @ and its exact letter
''' case, such as Fromstatus and tostatus.
''' </summary>
Public Class SMSParameter

    ''' <summary>
    ''' Fields are Shared ReadOnly rather than Const, so each value is read at run time and cannot
    ''' appear where Visual Basic needs a constant expression, such as an attribute argument.
    ''' </summary>
    Public Shared ReadOnly CustomerName As String = "@CustomerName"
    Public Shared ReadOnly CustomerID As String = "@CustomerID"
    Public Shared ReadOnly SalesExpiredDate As String = "@SalesExpiredDate"
    Public Shared ReadOnly Remarks As String = "@Remarks"
    Public Shared ReadOnly SalesNo As String = "@SalesNo"
    Public Shared ReadOnly SalesDate As String = "@SalesDate"
    Public Shared ReadOnly BirthDate As String = "@BirthDate"
    Public Shared ReadOnly ProductName As String = "@ProductName"
    Public Shared ReadOnly MemberExpiredDate As String = "@MemberExpiredDate"
    Public Shared ReadOnly RemainDays As String = "@RemainDays"
    Public Shared ReadOnly StartRecurringDate As String = "@StartRecurringDate"
    Public Shared ReadOnly CustomerAddress As String = "@CustomerAddress"
    Public Shared ReadOnly ServiceWorkOrderFromstatus As String = "@ServiceWorkOrderFromstatus"
    Public Shared ReadOnly ServiceWorkOrdertostatus As String = "@ServiceWorkOrdertostatus"
    Public Shared ReadOnly ServiceWorkOrderNo As String = "@ServiceWorkOrderNo"
    Public Shared ReadOnly TotalEstimateDay As String = "@TotalEstimateDay"
    Public Shared ReadOnly GrandTotal As String = "@GrandTotal"
    Public Shared ReadOnly MustPay As String = "@MustPay"
    Public Shared ReadOnly Total As String = "@Total"
    Public Shared ReadOnly Periode As String = "@Periode"
End Class
