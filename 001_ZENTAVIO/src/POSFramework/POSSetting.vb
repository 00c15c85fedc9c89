' Holds program settings as shared, writable fields, each starting at the default in its
' initializer. None is ReadOnly, so any code in the process can reassign a value and every later
' reader sees the change; nothing in this class loads, saves or validates them. All initializers,
' including the folder paths and the Font, run once when the class is first used. ApplicationType
' is an Integer set from POSQuery.ApplicationBusinessType.Cafe, so it holds the plain number 2
' rather than an enum value.
Imports System.Drawing

Namespace POSFramework
Public Class POSSetting
    Public Shared EmptyMessage As String = "Tidak Ada Data"
    ''' <summary>
    ''' One Font is built at type initialization, and every reader of this field gets that same
    ''' object; 9.75F is its size in points, the unit this Font constructor uses.
    ''' </summary>
    Public Shared ListViewFont As Font = New Font("Comic Sans MS", 9.75F)
    Public Shared Theme As String = "Office 2010 Blue"
    Public Shared PressEnterToSearch As Boolean = False
    Public Shared Transparancy As Double = 100
    Public Shared DesktopWallPaper As String = ""
    Public Shared StatusReport As Boolean = False
    Public Shared AlwaysOnTop As Boolean = False

    Public Shared IncludePusatConsolidation As Boolean = False
    Public Shared RefreshWhenQuickFilter As Boolean = False

    'FORMAT DATE AND TIME
    Public Shared CurrencyFormat As String = "#,###0.##;-#,###0.##;0"
    ''' <summary>
    ''' dd gives a two-digit day, MMMM the current culture's full month name and yyyy a four-digit
    ''' year, with literal hyphens between them; LongDateFormat and LongDateTimeFormat add 24-hour
    ''' time through HH.
    ''' </summary>
    Public Shared DateFormat As String = "dd-MMMM-yyyy"
    ''' <summary>
    ''' Because the fields run from year to day and are zero-padded, strings in this format sort in
    ''' the same order as the dates they show.
    ''' </summary>
    Public Shared InternationalDateFormat As String = "yyyy-MM-dd"
    Public Shared LongDateFormat As String = "dd-MMMM-yyyy HH:mm"
    Public Shared LongDateTimeFormat As String = "dd-MMMM-yyyy HH:mm:ss"

    ''' <summary>
    ''' The backslash makes the colon a literal character rather than a format symbol, which
    ''' TimeSpan custom formats require; a span of 9 hours 5 minutes formats as 09:05.
    ''' </summary>
    Public Shared TimeFormat As String = "HH\:mm"

    'DEFAULT REPORT
    Public Shared DefaultInvoice As String = "SalesInvoice"
    ''' <summary>
    ''' The Default report names are plain strings, and nothing in this class ties them to an
    ''' existing report.
    ''' </summary>
    Public Shared DefaultProductionInvoice As String = "ProductionInvoice"
    Public Shared DefaultPurchaseInvoice As String = "PurchaseInvoice"
    Public Shared DefaultSalesReturnInvoice As String = "SalesReturnSNInvoice"
    Public Shared DefaultPurchaseReturnInvoice As String = "PurchaseReturnSNInvoice"
    Public Shared DefaultServiceWorkOrderInvoice As String = "ServiceWorkOrderInvoice"
    Public Shared DefaultAdjustmentInvoice As String = "InventoryAdjustmentInvoice"
    Public Shared DefaultBillofMaterialInvoice As String = "BillOfMaterialInvoice"
    Public Shared DefaultCustomerDPInvoice As String = "CustomerDPInvoice"
    Public Shared DefaultCustomerPaymentInvoice As String = "CustomerPaymentInvoice"
    Public Shared DefaultInstallmentCustomerPaymentInvoice As String = "InstallmentCustomerPaymentInvoice"
    Public Shared DefaultDOInvoice As String = "DOInvoice"
    Public Shared DefaultJournalVoucherInvoice As String = "JVInvoice"
    Public Shared DefaultItemTransferInInvoice As String = "ItemTransferInInvoice"
    Public Shared DefaultItemTransferOutInvoice As String = "ItemTransferOutInvoice"
    Public Shared DefaultMaterialReleaseInvoice As String = "MaterialReleaseReport"
    Public Shared DefaultMaterialResultInvoice As String = "MaterialResultSlip"
    Public Shared DefaultOtherDepositInvoice As String = "OtherDepositInvoice"
    Public Shared DefaultOtherPaymentInvoice As String = "OtherPaymentInvoice"
    Public Shared DefaultPurchaseOrderInvoice As String = "PurchaseOrderInvoice"
    Public Shared DefaultPurchaseRequisitionInvoice As String = "PurchaseRequisitionInvoice"
    Public Shared DefaultSNInvoice As String = "SNInvoice"
    Public Shared DefaultReceiveItemInvoice As String = "ReceiveItemInvoice"
    Public Shared DefaultReceiveItem2Invoice As String = "Receiving2Invoice"
    Public Shared DefaultSalesDOInvoice As String = "SalesDOInvoice"
    Public Shared DefaultSalesOrderInvoice As String = "SalesOrderInvoice"
    Public Shared DefaultSalesQuotationInvoice As String = "SalesQuotationInvoice"
    Public Shared DefaultSalesVoucherInvoice As String = "SalesVoucherInvoice"
    Public Shared DefaultShipping2Invoice As String = "Shipping2Invoice"
    Public Shared DefaultSupplierDPInvoice As String = "SupplierDPInvoice"
    Public Shared DefaultWorkOrderInvoice As String = "WorkOrderInvoice"
    Public Shared DefaultWorkOrderFormulaInvoice As String = "WorkOrderFormulaInvoice"
    Public Shared DefaultWorkOrderMaterialInvoice As String = "WorkOrderMaterialSlip"
    Public Shared DefaultServiceWorkOrderItemOutInvoice As String = "SWOItemOutInvoice"

    Public Shared DefaultSupplierPaymentInvoice As String = "SupplierPaymentInvoice"

    'TO TAKE  CARE FORM
    Public Shared PopUpForm As Boolean = False
    Public Shared UseDialog As Boolean = True
    ''' <summary>
    ''' This field shares its name with the Color type, so the initializer reaches the type as
    ''' Drawing.Color; the three-argument FromArgb gives an opaque colour with alpha 255.
    ''' </summary>
    Public Shared Color As Color = Drawing.Color.FromArgb(192, 255, 255)

    'DETAIL LAYOUT SETTING
    Public Shared AllowQtyMinus As Boolean = True
    Public Shared ConfirmDeleteRow As Boolean = False

    Public Shared MarqueeVelocity As Integer = 1000
    ''' <summary>
    ''' The three sections apply to positive, negative and zero values. -1234.5 shows as (1,234.5)
    ''' with no minus sign, zero shows as 0.00, and 0.5 shows as .5 because # writes no leading
    ''' zero; CurrencyFormat instead marks negatives with a minus and shows zero as 0.
    ''' </summary>
    Public Shared AccountingFormat As String = "#,###.##;(#,###.##);0.00"


    Public Shared SearchCueText As String = "Search Here..."
    Public Shared ReminderDay As Integer = 7
    Public Shared ToolBar As Boolean = False

    Public Shared ShowReminderOnStartUp As Boolean = True

    Public Shared ShowProductDetail As Boolean = True
    Public Shared PrintProductDetail As Boolean = True

    Public Shared CSVColumnDelimiter As Char = ","c
    Public Shared CSVImportFirstRow As Boolean = False
    Public Shared TEXTColumnDelimiter As Char = ","c
    Public Shared TEXTImportFirstRow As Boolean = True
    Public Shared ExcelImportFirstRow As Boolean = True
    Public Shared CSVRowDelimiter As Char = ","c
    Public Shared TEXTRowDelimiter As Char = ","c

    Public Shared QueryRole As Integer = 2

    Public Shared DefaultServerName As String = "localhost"
    Public Shared DefaultPort As String = "1433"
    Public Shared DefaultDatabase As String = ""

    ''' <summary>
    ''' A backslash is added only when DirectoryPath does not already end with one, so folder X
    ''' gives X\Report and X\ also gives X\Report. The path is computed once at type initialization
    ''' and does not follow later changes; ImageFolder and CustomReportFolder use the same rule.
    ''' </summary>
    Public Shared ReportFolder As String = If(Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath, My.Application.Info.DirectoryPath + "\") + "Report"
    Public Shared ImageFolder As String = If(Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath, My.Application.Info.DirectoryPath + "\") + "Image"
    Public Shared CustomReportFolder As String = If(Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath, My.Application.Info.DirectoryPath + "\") + "CustomReport"
    Public Shared AllowShowMultipleNewForm As Boolean = True

    Public Shared SMSCustomStatus As String = ""
    Public Shared MessengerView As Boolean = True
    Public Shared MinimumDuration As Integer = 10
    Public Shared IsDefaultPrinter As Boolean = True
    Public Shared DefaultPrinterName As String = ""
    Public Shared FakturPaperName As String = "Faktur"

    Public Shared AutoSignInToChatServer As Boolean = False
    Public Shared PrintReturBeliSNTerpisah As Boolean = False

    Public Shared UserName As String = "wL0Rb08KRCw="
    Public Shared Password As String = "bdIZWbtPV53tzZFAvuIL5UB4kD26ny10"

    Public Shared MemberIDFormat As String = ""

    Public Shared MenuFontSize As Integer = 12

    ''' <summary>
    ''' 1. Soft Start
    ''' 2. Hard Start
    ''' 3. Backup
    ''' 4. Popup
    ''' 5. Ribbon
    ''' </summary>
    Public Shared TipeLoadMenu As Integer = 1

    ''' <summary>
    ''' Menu
    ''' 4 Kolom
    ''' 5 Kolom
    ''' 6 Kolom
    ''' </summary>
    Public Shared NumberMenuColumn As Integer = 4

    ''' <summary>
    ''' License Manager IP
    ''' </summary>
    Public Shared LicenseManagerIP As String = "127.0.0.1"

    Public Shared AuthorLimit As Integer = 3

    'REPORT
    Public Shared IsDefaultReportPath As Boolean = False
    Public Shared IsDefaultImagePath As Boolean = False
    Public Shared IsDefaultCustomReportPath As Boolean = True

    Public Shared AbaikanDefaultJikaAdaProduk As String = ""
    Public Shared ProductName As String = "bis"
    Public Shared ProductTitle As String = "BIS"
    Public Shared UsingPin As Boolean = False
    ''' <summary>
    ''' Joined with hyphens, DayFormat, MonthFormat and YearFormat spell out DateFormat, and
    ''' DayMonthFormat is DateFormat without its year; changing one does not update the others.
    ''' </summary>
    Public Shared DayFormat As String = "dd"
    Public Shared MonthFormat As String = "MMMM"
    Public Shared YearFormat As String = "yyyy"
    Public Shared DayMonthFormat As String = "dd-MMMM"

    Public Shared IsPrintBinary As Boolean = False
    Public Shared ChekInTolerance As Integer = 10
    Public Shared ScanNeedID As Boolean = False
    Public Shared PreviewBeforePrint As Boolean = False
    Public Shared DefaultPrinterNameBinary As String = ""


    ''' <summary>
    ''' Being a Byte, this accepts only 0 to 255.
    ''' </summary>
    Public Shared POSPaidTypes As Byte = 2
    Public Shared AlwaysPrint As Boolean = False
    ''' <summary>
    ''' Kept as a string so the leading zero survives; as a number, 01 would become 1.
    ''' </summary>
    Public Shared POSNo As String = "01"
    Public Shared LaciKasirName As String = ""
    Public Shared AutoRefreshKitchen As Integer = -1
    Public Shared PrintToKitchen As Boolean = False
    Public Shared DefaultKitchenPrinterName As String = ""
    ''' <summary>
    ''' Opaque white, from the three-argument FromArgb with red, green and blue all at 255.
    ''' </summary>
    Public Shared ImageDefaultColor As Color = Drawing.Color.FromArgb(255, 255, 255)
    Public Shared PrintOrder As Boolean = True

    ''' <summary>
    ''' 1. Retail
    ''' 2. Cafe
    ''' </summary>
    Public Shared ApplicationType As Integer = POSQuery.ApplicationBusinessType.Cafe

    Public Shared PrintStruk As Boolean = False
    Public Shared AutoRefresh As Integer = 10
End Class

End Namespace
