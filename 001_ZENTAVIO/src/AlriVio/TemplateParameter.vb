' Defines the fixed set of @-prefixed placeholder strings that message templates use for sales,
' sales lines, service work orders, tickets, field reports, audit fields and login details, held
' only in Shared ReadOnly fields with no methods or changing state.
Namespace AlriVio
''' <summary>
''' Placeholder tokens for message templates. The string value, not the field name, is what a
''' template must contain. These are Shared ReadOnly fields rather than Const, so consumers read the
''' value at run time instead of inlining it.
''' </summary>
Public Class TemplateParameter
    ''' <summary>
    ''' Every value holds a single "@" at its start, and no value is a prefix of another, so
    ''' replacing one token's text in a template can never alter part of another token, whatever
    ''' order the tokens are replaced in.
    ''' </summary>
    Public Shared ReadOnly CustomerName As String = "@CustomerName"
    Public Shared ReadOnly SalesNo As String = "@SalesNo"
    Public Shared ReadOnly SalesDate As String = "@SalesDate"
    Public Shared ReadOnly SubTotal As String = "@SubTotal"
    Public Shared ReadOnly GrandTotal As String = "@GrandTotal"
    Public Shared ReadOnly CashierBy As String = "@CashierBy"
    Public Shared ReadOnly LoginUserName As String = "@LoginUserName"
    Public Shared ReadOnly [DateTime] As String = "@DateTime"
    Public Shared ReadOnly Remarks As String = "@Remarks"
    Public Shared ReadOnly CancelBy As String = "@CancelBy"
    Public Shared ReadOnly CancelOn As String = "@CancelOn"

    ''' <summary>
    ''' These tokens sit alongside the sale-level ones above and have the same "@" plus field name
    ''' form.
    ''' </summary>
    Public Shared ReadOnly ProductID As String = "@ProductID"
    Public Shared ReadOnly ProductName As String = "@ProductName"
    Public Shared ReadOnly Qty As String = "@Qty"
    Public Shared ReadOnly SalesDetailNo As String = "@SalesDetailNo"

    Public Shared ReadOnly ReminderDays As String = "@ReminderDays"

    ''' <summary>
    ''' Token casing is exact, as in Fromstatus and tostatus. A default String.Replace is
    ''' case-sensitive and would miss other casings.
    ''' </summary>
    Public Shared ReadOnly ServiceWorkOrderFromstatus As String = "@ServiceWorkOrderFromstatus"
    Public Shared ReadOnly ServiceWorkOrdertostatus As String = "@ServiceWorkOrdertostatus"
    Public Shared ReadOnly ServiceWorkOrderNo As String = "@ServiceWorkOrderNo"
    Public Shared ReadOnly TotalEstimateDay As String = "@TotalEstimateDay"

    Public Shared ReadOnly TicketID As String = "@TicketNo"
    Public Shared ReadOnly TicketDate As String = "@TicketDate"

    Public Shared ReadOnly ServiceWorkOrderDate As String = "@ServiceWorkOrderDate"
    Public Shared ReadOnly DPNo As String = "@DPNo"
    Public Shared ReadOnly LastRemarks As String = "@LastRemarks"

    Public Shared ReadOnly RefNo As String = "@RefNo"
    Public Shared ReadOnly RefSubject As String = "@RefSubject"
    Public Shared ReadOnly RefMessage As String = "@RefMessage"


    Public Shared ReadOnly CustomerCompanyName As String = "@CustomerCompanyName"
    Public Shared ReadOnly Subject As String = "@Subject"
    Public Shared ReadOnly FieldReportDate As String = "@FieldReportDate"
    Public Shared ReadOnly JobType As String = "@JobType"
    Public Shared ReadOnly JobTitle As String = "@JobTitle"
    Public Shared ReadOnly JobDescription As String = "@JobDescription"
    Public Shared ReadOnly Question As String = "@Question"


    Public Shared ReadOnly CreatedBy As String = "@CreatedBy"
    Public Shared ReadOnly CreatedOn As String = "@CreatedOn"
    Public Shared ReadOnly UpdateBy As String = "@UpdateBy"
    Public Shared ReadOnly UpdateOn As String = "@UpdateOn"
    Public Shared ReadOnly ApprovedBy As String = "@ApprovedBy"

    Public Shared ReadOnly TicketResponseCreatedBy As String = "@TicketResponseCreatedBy"
    Public Shared ReadOnly TicketResponseCreatedOn As String = "@TicketResponseCreatedOn"
    Public Shared ReadOnly TicketResponseMessage As String = "@TicketResponseMessage"

    Public Shared ReadOnly UserName As String = "@UserName"
    Public Shared ReadOnly Password As String = "@Password"


End Class
End Namespace
