' Declares, within the purchase order form class, the form's mode values and a handler signature
' that receives a sender and one of those modes.
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports IxroRel
Imports BIS.SysExecute
Imports DevExpress.XtraGrid.Views.Grid
Imports MT.WindowsUI
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.Docs.WebUtils
Imports DevExpress.XtraPrintingLinks
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraRichEdit.Model
Imports MPS.NumberFormat
Imports DevExpress.XtraRichEdit.API.Word
Imports MPS.KeyValue
Imports ZENTAVIO.AlriVio.mdlFunction

Partial Public Class PurchaseOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Members take default values 0 to 3 in order, so an unassigned StatusForm field holds Add
    ''' (0), not None (3).
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' The second parameter is the mode itself rather than an EventArgs object, so handlers read
    ''' the mode directly from e.
    ''' </summary>
    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

End Class
