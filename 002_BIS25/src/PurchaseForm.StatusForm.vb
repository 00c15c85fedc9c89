' Declares PurchaseForm's nested StatusForm values and a delegate signature whose handlers receive
' one of those values.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraReports.UI
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraEditors
Imports ZENTAVIO.AlriVio

Partial Public Class PurchaseForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Explicit numbers keep each member's integer fixed, so Integer casts stay stable if members
    ''' are reordered.
    ''' </summary>
    Enum StatusForm
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum

    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

End Class
