' Declares, on the shared partial ImportForm2 form class, a nested enumeration naming thirty
' import and copy operation kinds, each pinned to an explicit integer.
Imports BIS.SystemFunction
Imports BIS.GlobalTabelFunction
Imports BIS.PersediaanFunction
Imports BIS.SystemTableAdapters
Imports BIS.SystemDataSetTableAdapters
Imports BIS.PreferencesTableAdapters
Imports BIS.PersediaanDataSetTable1TableAdapters
Imports BIS.HRDDataSetTableTableAdapters

Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Values run contiguously from 1 to 30 with none at 0, so an uninitialised Type variable
    ''' (default 0) matches no named member. Renumbering any member changes the integer that a
    ''' stored or cast value maps to.
    ''' </summary>
    Public Enum Type
        ImportAccountHistory = 1
        ImportPOS = 2
        ImportProduct = 3
        ImportRaptorPOS = 4
        CopySales = 5
        CopyPurchases = 6
        CopyJournal = 7
        CopyCustomerDP = 8
        CopySalesQuotation = 9
        CopySalesOrder = 10
        CopyDeliveryOrder = 11
        CopySalesReturn = 12
        CopyCustomerPayment = 13
        CopyShipping2 = 14
        CopyAdjustment = 15
        PurchaseRequisition = 16
        PurchaseOrder = 17
        ReceivedItem = 18
        Receiving = 19
        Receiving2 = 20
        PurchaseReturn = 21
        SupplierPayment = 22
        Production = 23
        SupplierDownPayment = 24
        ConvertionCost = 25
        BillOfMaterial = 26
        WorkOrder = 27
        MaterialRelease = 28
        MaterialResult = 29
        POSSales = 30
    End Enum
End Class
