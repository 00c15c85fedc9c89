' Declares invoice kinds, form modes, and a handler signature that receives a form mode.
Imports BIS.PosCls
Imports ZENTAVIO.AlriVio
Partial Public Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Enum InvoiceType
        DeliveryOrder = 1
        ''' <summary>
        ''' Each member adds one to the previous, giving Sales 2 and FakturPajak 3.
        ''' </summary>
        Sales = DeliveryOrder + 1
        FakturPajak = Sales + 1
    End Enum

    Public Enum StatusForm
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum

    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As SalesForm.StatusForm)
End Class
