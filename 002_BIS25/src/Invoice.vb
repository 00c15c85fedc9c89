''' <summary>
''' A delivery order taken into an invoice, with its detail lines loaded on demand.
''' </summary>
Public Class Invoice
    Inherits ZENTAVIO.DeliveryOrder
    Public Property InvoicedDetail As New List(Of ZENTAVIO.DeliveryOrderDetail)

    Public Sub LoadDetail()
        InvoicedDetail = GlobalModule.SQL.SelectTable(Of ZENTAVIO.DeliveryOrderDetail)(ZENTAVIO.AlriVio.DbColumns.DeliveryOrderNo, DeliveryOrderNo, "")
    End Sub
End Class
