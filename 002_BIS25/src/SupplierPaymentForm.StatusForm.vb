' Declares four mode values for the form, and a handler signature that receives a sender together
' with one of those values.
Imports DevExpress.XtraEditors

Imports System.Data.SqlClient

Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraBars
Imports System.Drawing.Printing

Partial Public Class SupplierPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' Handlers get the mode directly as a StatusForm value instead of an EventArgs object.
    ''' </summary>
    Public Delegate Sub StatusFormChangedEventHandler(ByVal sender As Object, ByVal e As StatusForm)
End Class
