Imports CalcEngine.CalcEngine
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class ImportForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Tipe enumerasi untuk mengidentifikasi jenis file yang akan digunakan untuk proses impor data (byte).
    ''' </summary>
    Public Enum FileTypes As Byte
        ''' <summary>
        ''' Numbering starts at 1, so a default zero value names no file type.
        ''' </summary>
        TextFile = 1
        CSV
        XLS
        XLSX
        DBF
    End Enum

    ''' <summary>
    ''' Tipe enumerasi untuk mengidentifikasi jenis form impor data terkait (integer).
    ''' </summary>
    Public Enum StatusForm As Integer
        InventoryProduct = 1
        NonInventory
        Jasa
        Supplier
        Customer
        AkunHistory
        Voucher
        Adjustment
        Stock
        SalesPriceSchedule
        PurchasePriceSchedule
        ''' <summary>
        ''' None equals 12, not zero, so an unset field holds no named status.
        ''' </summary>
        None
    End Enum

    Public Delegate Sub StatusFormChangedEventHandler(ByVal sender As Object, ByVal e As StatusForm)
End Class
