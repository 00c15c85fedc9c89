Namespace AlriVio
''' <summary>
''' In-memory documents with their detail lines, as the GetXFromList searches of Query walk them.
''' </summary>
Public Class Refund
    Public Property RefundDetail As New List(Of RefundDetail)
End Class

Public Class RefundDetail
    Public Property InvoiceNo As String
End Class

Public Class SNHistoryCustomer
    Public Property SNHistory As New List(Of SNHistory)
End Class

Public Class SNHistorySupplier
    Public Property SNHistory As New List(Of SNHistory)
End Class

Public Class StockTakeAdjustment
    Public Property StockTakeAdjustmentNo As String
    Public Property ProcessNo As Byte
    Public Property RefNo As String
    Public Property COGSFIFOOut As New List(Of COGSFIFOOutDetail)
End Class

''' <summary>
''' The filter handed to the tax-report selections (SelectPajakKeluaranExcept ...).
''' </summary>
Public Class AuthorQuery
End Class
End Namespace
