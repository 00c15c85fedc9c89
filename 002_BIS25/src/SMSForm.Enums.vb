' Declares, inside the SMSForm partial class, the SMS recipient type codes, the form mode values
' and the delegate signature that reports a mode change.
Partial Public Class SMSForm
    Inherits DevExpress.XtraEditors.XtraForm


    ' enumerasi tipe sms

    Public Enum EnumTipe
        ''' <summary>
        ''' Numbering starts at 1, so no member equals the default 0 of an unset EnumTipe.
        ''' </summary>
        ProspectiveCustomer = 1
        Customer = 2
        Supplier = 3
        Collector = 4
        Technician = 5
        Salesman = 6
        Sales = 7
        SMSPenjualanharian = 8
    End Enum

    ' enumerasi status form
    Public Enum StatusForm
        ''' <summary>
        ''' Add is implicitly 0, so an unset StatusForm reads as Add rather than None.
        ''' </summary>
        Add
        Edit
        View
        None
    End Enum

    ' event status perubahan
    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

End Class
