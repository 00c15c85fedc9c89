' Defines the form's Add, Edit, View or None state values and a handler signature taking one.
Partial Public Class DeliveryOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

    Public Enum StatusForm As Integer
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum
End Class
