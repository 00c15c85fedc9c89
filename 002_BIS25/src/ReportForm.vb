Imports System.Data.SqlClient
Imports DevExpress.XtraReports.UI

''' <summary>
''' Shows one report in DocumentViewer1 and prints or exports it. The caller puts the report (its
''' layout loaded) in DocumentViewer1.DocumentSource. An invoice comes with its data already bound
''' and is counted in its document's TotalPrint when printed; a filtered report gets its data from
''' SetDataSource after the caller has set the filter properties.
''' </summary>
Partial Public Class ReportForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Enum InvoiceTypes
        None
        Adjustment
        BillofMaterial
        CustomerDownPayment
        CustomerPayment
        DeliveryOrder
        FakturPajak
        InstallmentCustomerPaymentInvoice
        ItemTransferIn
        ItemTransferout
        JournalVoucher
        MaterialRelease
        MaterialResult
        MaterialSlip
        OtherDeposit
        OtherPayment
        PO
        Production
        Purchase
        PurchaseRequisition
        PurchaseReturn
        PurchaseReturnSN
        ReceivedItem
        ReceivedItem2
        SalesDeliveryOrder
        SalesInvoice
        SalesOrderInvoice
        SalesQuotationInvoice
        SalesReturnInvoice
        SalesVoucher
        ServiceWorkOrder
        ServiceWorkOrderItemOut
        Shipping2
        SupplierDownPayment
        SupplierPayment
        WorkOrder
        WorkOrderFormula
    End Enum

    Public Enum EnumPeriodType
        FullDate
        MonthAndYear
    End Enum

    Public Property IsInvoice As Boolean
    Public Property InvoiceType As InvoiceTypes = InvoiceTypes.None
    Public Property InvoiceNo As String
    Public Property ReportNo As String
    Public Property ReportPath As String
    Public Property IsAdvance As Boolean

    ' The filter of a report, read by SetDataSource.
    Public Property ReportType As ReportTypes
    Public Property FromDate As Date?
    Public Property ToDate As Date?
    Public Property PeriodType As EnumPeriodType = EnumPeriodType.FullDate
    Public Property NumberofDays As Integer
    Public Property levelNo As Integer
    Public Property IsClosed As Boolean
    Public Property IsReconciled As Boolean
    Public Property whereparameter As String = ""
    Public Property Persen As Integer
    Public Property fromStatus As Object
    Public Property toStatus As Object
    Public Property SelectObject As IList(Of Object) = New List(Of Object)
    Public Property SelectedObject2 As IList(Of Object) = New List(Of Object)
    Public Property SelectedObject3 As IList(Of Object) = New List(Of Object)
    Public Property SelectedAccount As IList(Of Object) = New List(Of Object)
    Public Property SubReport1 As XtraReport
    Public Property SubReport2 As XtraReport

    Public Sub New()
        InitializeComponent()
    End Sub

    Private ReadOnly Property Report As XtraReport
        Get
            Return TryCast(DocumentViewer1.DocumentSource, XtraReport)
        End Get
    End Property

    ''' <summary>
    ''' Binds the report to the rows its report type reads, for the dates set. Only the report types
    ''' that the data layer builds under their own name are filled here; the filter forms fill the
    ''' others themselves before showing the report.
    ''' </summary>
    Public Sub SetDataSource()
        If Report Is Nothing Then Return
        Dim dt As DataTable = Nothing
        Select Case ReportType
            Case ReportTypes.MaterialResourceScheduleReport
                dt = SQL.CreateMaterialResourceScheduleReport(FromDate, ToDate)
            Case ReportTypes.WIPInventorybyWorkOrderReport
                dt = SQL.CreateWIPInventorybyWorkOrderReport(FromDate, ToDate, whereparameter)
        End Select
        If dt IsNot Nothing Then Report.DataSource = dt
        DocumentViewer1.Refresh()
    End Sub

    ''' <summary>
    ''' Prints the document. A printed invoice adds one to its document's TotalPrint, which the
    ''' forms read to refuse a reprint to users without that right.
    ''' </summary>
    Public Sub PrintReport()
        DocumentViewer1.Print()
        If IsInvoice Then CountPrint()
    End Sub

    Private Sub CountPrint()
        Dim table As String = Nothing, key As String = Nothing
        Select Case InvoiceType
            Case InvoiceTypes.Adjustment : table = DbTable.Adjustment : key = DbColumns.AdjustmentNo
            Case InvoiceTypes.BillofMaterial : table = DbTable.BillOfMaterial : key = DbColumns.BillOfMaterialNo
            Case InvoiceTypes.CustomerDownPayment : table = DbTable.CustomerDownPayment : key = DbColumns.CustomerDownPaymentNo
            Case InvoiceTypes.CustomerPayment, InvoiceTypes.InstallmentCustomerPaymentInvoice : table = DbTable.CustomerPayment : key = DbColumns.CustomerPaymentNo
            Case InvoiceTypes.DeliveryOrder, InvoiceTypes.SalesDeliveryOrder : table = DbTable.DeliveryOrder : key = DbColumns.DeliveryOrderNo
            Case InvoiceTypes.ItemTransferIn : table = DbTable.ItemTransferIn : key = DbColumns.ItemTransferInNo
            Case InvoiceTypes.ItemTransferout : table = DbTable.ItemTransferOut : key = DbColumns.ItemTransferOutNo
            Case InvoiceTypes.MaterialRelease : table = DbTable.MaterialRelease : key = DbColumns.MaterialReleaseNo
            Case InvoiceTypes.MaterialResult : table = DbTable.MaterialResult : key = DbColumns.MaterialResultNo
            Case InvoiceTypes.Production : table = DbTable.Production : key = DbColumns.ProductionNo
            Case InvoiceTypes.Purchase : table = DbTable.Purchase : key = DbColumns.PurchaseNo
            Case InvoiceTypes.PO : table = DbTable.PurchaseOrder : key = DbColumns.PurchaseOrderNo
            Case InvoiceTypes.PurchaseRequisition : table = DbTable.PurchaseRequisition : key = DbColumns.PurchaseRequisitionNo
            Case InvoiceTypes.PurchaseReturn, InvoiceTypes.PurchaseReturnSN : table = DbTable.PurchaseReturn : key = DbColumns.PurchaseReturnNo
            Case InvoiceTypes.SalesInvoice : table = DbTable.Sales : key = DbColumns.SalesNo
            Case InvoiceTypes.SalesOrderInvoice : table = DbTable.SalesOrder : key = DbColumns.SalesOrderNo
            Case InvoiceTypes.SalesQuotationInvoice : table = DbTable.SalesQuotation : key = DbColumns.SalesQuotationNo
            Case InvoiceTypes.SalesReturnInvoice : table = DbTable.SalesReturn : key = DbColumns.SalesReturnNo
            Case InvoiceTypes.SalesVoucher : table = DbTable.SalesVoucher : key = DbColumns.SalesVoucherNo
            Case InvoiceTypes.ServiceWorkOrder, InvoiceTypes.ServiceWorkOrderItemOut : table = DbTable.ServiceWorkOrder : key = DbColumns.ServiceWorkOrderNo
            Case InvoiceTypes.SupplierDownPayment : table = DbTable.SupplierDownPayment : key = DbColumns.SupplierDownPaymentNo
            Case InvoiceTypes.SupplierPayment : table = DbTable.SupplierPayment : key = DbColumns.SupplierPaymentNo
            Case InvoiceTypes.WorkOrder, InvoiceTypes.WorkOrderFormula : table = DbTable.WorkOrder : key = DbColumns.WorkOrderNo
        End Select
        If table Is Nothing OrElse String.IsNullOrEmpty(InvoiceNo) Then Return
        Dim sqltext As String = "UPDATE " & table & " SET " & DbColumns.TotalPrint & "=ISNULL(" & DbColumns.TotalPrint & ",0)+1 WHERE " & key & "=@No"
        SQL.ExecuteNonQuery(CommandType.Text, sqltext, New System.Data.Common.DbParameter() {New SqlParameter("@No", InvoiceNo)})
    End Sub

    ''' <summary>
    ''' Writes the report's rows to the file the user picks, as comma-separated values or as the text
    ''' the viewer shows.
    ''' </summary>
    Public Sub ExportReport()
        If Report Is Nothing Then Return
        Using dialog As New SaveFileDialog With {.Filter = "CSV (*.csv)|*.csv|Text (*.txt)|*.txt", .FileName = Text}
            If dialog.ShowDialog() <> DialogResult.OK Then Return
            If dialog.FilterIndex = 1 Then
                Report.ExportToCsv(dialog.FileName)
            Else
                Report.ExportToText(dialog.FileName)
            End If
        End Using
    End Sub
End Class
