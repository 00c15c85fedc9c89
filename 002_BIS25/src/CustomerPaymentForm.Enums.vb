' Defines this form's print types, its Add/Edit/View/None modes, and the delegate signature for
' reporting a mode change.
Imports DevExpress.XtraEditors

Partial Public Class CustomerPaymentForm
    Inherits XtraForm

    ''' <summary>
    ''' Numbering starts at 1, so an unassigned value of 0 matches no member.
    ''' </summary>
    Public Enum EnumPrintType As Byte
        CustomerPayment = 1
        Installment = 2
    End Enum

    Public Enum StatusForm As Integer
        Add
        Edit
        View
        None
    End Enum

    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

End Class
