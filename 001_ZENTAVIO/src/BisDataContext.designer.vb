Option Strict On
Option Explicit On



<Global.System.Data.Linq.Mapping.DatabaseAttribute(Name:="BIS4")>  _
Partial Public Class BisDataContext
	Inherits Global.System.Data.Linq.DataContext
	
	Private Shared mappingSource As Global.System.Data.Linq.Mapping.MappingSource = New Global.System.Data.Linq.Mapping.AttributeMappingSource()
	
#Region "Extensibility Method Definitions"
	Partial Private Sub OnCreated()
	End Sub
#End Region
	
	Public Sub New()
		MyBase.New(My.MySettings.Default.BIS4ConnectionString2, mappingSource)
		OnCreated
	End Sub
	
	Public Sub New(ByVal connection As String)
		MyBase.New(connection, mappingSource)
		OnCreated
	End Sub
	
	Public Sub New(ByVal connection As System.Data.IDbConnection)
		MyBase.New(connection, mappingSource)
		OnCreated
	End Sub
	
	Public Sub New(ByVal connection As String, ByVal mappingSource As Global.System.Data.Linq.Mapping.MappingSource)
		MyBase.New(connection, mappingSource)
		OnCreated
	End Sub
	
	Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal mappingSource As Global.System.Data.Linq.Mapping.MappingSource)
		MyBase.New(connection, mappingSource)
		OnCreated
	End Sub
	
	Public ReadOnly Property SupplierTypes() As Global.System.Data.Linq.Table(Of SupplierType)
		Get
			Return Me.GetTable(Of SupplierType)
		End Get
	End Property
	
	Public ReadOnly Property AccountTypes() As Global.System.Data.Linq.Table(Of AccountType)
		Get
			Return Me.GetTable(Of AccountType)
		End Get
	End Property
	
	Public ReadOnly Property Terms() As Global.System.Data.Linq.Table(Of Term)
		Get
			Return Me.GetTable(Of Term)
		End Get
	End Property
	
	Public ReadOnly Property CostCenters() As Global.System.Data.Linq.Table(Of CostCenter)
		Get
			Return Me.GetTable(Of CostCenter)
		End Get
	End Property
	
	Public ReadOnly Property Shipments() As Global.System.Data.Linq.Table(Of Shipment)
		Get
			Return Me.GetTable(Of Shipment)
		End Get
	End Property
	
	Public ReadOnly Property ProductUnits() As Global.System.Data.Linq.Table(Of ProductUnit)
		Get
			Return Me.GetTable(Of ProductUnit)
		End Get
	End Property
	
	Public ReadOnly Property SalesPriceLevels() As Global.System.Data.Linq.Table(Of SalesPriceLevel)
		Get
			Return Me.GetTable(Of SalesPriceLevel)
		End Get
	End Property
	
	Public ReadOnly Property ProductPhotos() As Global.System.Data.Linq.Table(Of ProductPhoto)
		Get
			Return Me.GetTable(Of ProductPhoto)
		End Get
	End Property
	
	Public ReadOnly Property ProductSerialNumberDetails() As Global.System.Data.Linq.Table(Of ProductSerialNumberDetail)
		Get
			Return Me.GetTable(Of ProductSerialNumberDetail)
		End Get
	End Property
	
	Public ReadOnly Property Taxes() As Global.System.Data.Linq.Table(Of Tax)
		Get
			Return Me.GetTable(Of Tax)
		End Get
	End Property
	
	Public ReadOnly Property OtherDepositDetails() As Global.System.Data.Linq.Table(Of OtherDepositDetail)
		Get
			Return Me.GetTable(Of OtherDepositDetail)
		End Get
	End Property
	
	Public ReadOnly Property OtherPaymentDetails() As Global.System.Data.Linq.Table(Of OtherPaymentDetail)
		Get
			Return Me.GetTable(Of OtherPaymentDetail)
		End Get
	End Property
	
	Public ReadOnly Property FixedAssetDetails() As Global.System.Data.Linq.Table(Of FixedAssetDetail)
		Get
			Return Me.GetTable(Of FixedAssetDetail)
		End Get
	End Property
	
	Public ReadOnly Property FixedAssetTypes() As Global.System.Data.Linq.Table(Of FixedAssetType)
		Get
			Return Me.GetTable(Of FixedAssetType)
		End Get
	End Property
	
	Public ReadOnly Property RecurringDetails() As Global.System.Data.Linq.Table(Of RecurringDetail)
		Get
			Return Me.GetTable(Of RecurringDetail)
		End Get
	End Property
	
	Public ReadOnly Property WarehouseTransfers() As Global.System.Data.Linq.Table(Of WarehouseTransfer)
		Get
			Return Me.GetTable(Of WarehouseTransfer)
		End Get
	End Property
	
	Public ReadOnly Property SupplierPaymentDPs() As Global.System.Data.Linq.Table(Of SupplierPaymentDP)
		Get
			Return Me.GetTable(Of SupplierPaymentDP)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseDownPayments() As Global.System.Data.Linq.Table(Of PurchaseDownPayment)
		Get
			Return Me.GetTable(Of PurchaseDownPayment)
		End Get
	End Property
	
	Public ReadOnly Property SalesDownPayments() As Global.System.Data.Linq.Table(Of SalesDownPayment)
		Get
			Return Me.GetTable(Of SalesDownPayment)
		End Get
	End Property
	
	Public ReadOnly Property ShippingTypes() As Global.System.Data.Linq.Table(Of ShippingType)
		Get
			Return Me.GetTable(Of ShippingType)
		End Get
	End Property
	
	Public ReadOnly Property DepreciationMethods() As Global.System.Data.Linq.Table(Of DepreciationMethod)
		Get
			Return Me.GetTable(Of DepreciationMethod)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseExpenses() As Global.System.Data.Linq.Table(Of PurchaseExpense)
		Get
			Return Me.GetTable(Of PurchaseExpense)
		End Get
	End Property
	
	Public ReadOnly Property Sources() As Global.System.Data.Linq.Table(Of Source)
		Get
			Return Me.GetTable(Of Source)
		End Get
	End Property
	
	Public ReadOnly Property SalesInformations() As Global.System.Data.Linq.Table(Of SalesInformation)
		Get
			Return Me.GetTable(Of SalesInformation)
		End Get
	End Property
	
	Public ReadOnly Property CustomerPaymentDPs() As Global.System.Data.Linq.Table(Of CustomerPaymentDP)
		Get
			Return Me.GetTable(Of CustomerPaymentDP)
		End Get
	End Property
	
	Public ReadOnly Property Promos() As Global.System.Data.Linq.Table(Of Promo)
		Get
			Return Me.GetTable(Of Promo)
		End Get
	End Property
	
	Public ReadOnly Property PromoDetails() As Global.System.Data.Linq.Table(Of PromoDetail)
		Get
			Return Me.GetTable(Of PromoDetail)
		End Get
	End Property
	
	Public ReadOnly Property FormulaTypes() As Global.System.Data.Linq.Table(Of FormulaType)
		Get
			Return Me.GetTable(Of FormulaType)
		End Get
	End Property
	
	Public ReadOnly Property ProductTypes() As Global.System.Data.Linq.Table(Of ProductType)
		Get
			Return Me.GetTable(Of ProductType)
		End Get
	End Property
	
	Public ReadOnly Property ProductControlTypes() As Global.System.Data.Linq.Table(Of ProductControlType)
		Get
			Return Me.GetTable(Of ProductControlType)
		End Get
	End Property
	
	Public ReadOnly Property WarehouseTransferSNs() As Global.System.Data.Linq.Table(Of WarehouseTransferSN)
		Get
			Return Me.GetTable(Of WarehouseTransferSN)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseSNs() As Global.System.Data.Linq.Table(Of PurchaseSN)
		Get
			Return Me.GetTable(Of PurchaseSN)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseReturnSNs() As Global.System.Data.Linq.Table(Of PurchaseReturnSN)
		Get
			Return Me.GetTable(Of PurchaseReturnSN)
		End Get
	End Property
	
	Public ReadOnly Property SalesReturnSNs() As Global.System.Data.Linq.Table(Of SalesReturnSN)
		Get
			Return Me.GetTable(Of SalesReturnSN)
		End Get
	End Property
	
	Public ReadOnly Property TableTypes() As Global.System.Data.Linq.Table(Of TableType)
		Get
			Return Me.GetTable(Of TableType)
		End Get
	End Property
	
	Public ReadOnly Property ItemTransferInSNs() As Global.System.Data.Linq.Table(Of ItemTransferInSN)
		Get
			Return Me.GetTable(Of ItemTransferInSN)
		End Get
	End Property
	
	Public ReadOnly Property ItemTransferOutSNs() As Global.System.Data.Linq.Table(Of ItemTransferOutSN)
		Get
			Return Me.GetTable(Of ItemTransferOutSN)
		End Get
	End Property
	
	Public ReadOnly Property RoleReports() As Global.System.Data.Linq.Table(Of RoleReport)
		Get
			Return Me.GetTable(Of RoleReport)
		End Get
	End Property
	
	Public ReadOnly Property Modules() As Global.System.Data.Linq.Table(Of [Module])
		Get
			Return Me.GetTable(Of [Module])
		End Get
	End Property
	
	Public ReadOnly Property ReportCategories() As Global.System.Data.Linq.Table(Of ReportCategory)
		Get
			Return Me.GetTable(Of ReportCategory)
		End Get
	End Property
	
	Public ReadOnly Property NewsDetails() As Global.System.Data.Linq.Table(Of NewsDetail)
		Get
			Return Me.GetTable(Of NewsDetail)
		End Get
	End Property
	
	Public ReadOnly Property OrderStatus() As Global.System.Data.Linq.Table(Of OrderStatus)
		Get
			Return Me.GetTable(Of OrderStatus)
		End Get
	End Property
	
	Public ReadOnly Property InvoiceStatus() As Global.System.Data.Linq.Table(Of InvoiceStatus)
		Get
			Return Me.GetTable(Of InvoiceStatus)
		End Get
	End Property
	
	Public ReadOnly Property UpdatePOSTypes() As Global.System.Data.Linq.Table(Of UpdatePOSType)
		Get
			Return Me.GetTable(Of UpdatePOSType)
		End Get
	End Property
	
	Public ReadOnly Property RoleCustomers() As Global.System.Data.Linq.Table(Of RoleCustomer)
		Get
			Return Me.GetTable(Of RoleCustomer)
		End Get
	End Property
	
	Public ReadOnly Property RoleProducts() As Global.System.Data.Linq.Table(Of RoleProduct)
		Get
			Return Me.GetTable(Of RoleProduct)
		End Get
	End Property
	
	Public ReadOnly Property RoleSuppliers() As Global.System.Data.Linq.Table(Of RoleSupplier)
		Get
			Return Me.GetTable(Of RoleSupplier)
		End Get
	End Property
	
	Public ReadOnly Property FilterProductMethods() As Global.System.Data.Linq.Table(Of FilterProductMethod)
		Get
			Return Me.GetTable(Of FilterProductMethod)
		End Get
	End Property
	
	Public ReadOnly Property RoleCategories() As Global.System.Data.Linq.Table(Of RoleCategory)
		Get
			Return Me.GetTable(Of RoleCategory)
		End Get
	End Property
	
	Public ReadOnly Property OtherModules() As Global.System.Data.Linq.Table(Of OtherModule)
		Get
			Return Me.GetTable(Of OtherModule)
		End Get
	End Property
	
	Public ReadOnly Property RoleOtherModules() As Global.System.Data.Linq.Table(Of RoleOtherModule)
		Get
			Return Me.GetTable(Of RoleOtherModule)
		End Get
	End Property
	
	Public ReadOnly Property Reports() As Global.System.Data.Linq.Table(Of Report)
		Get
			Return Me.GetTable(Of Report)
		End Get
	End Property
	
	Public ReadOnly Property TransactionOrders() As Global.System.Data.Linq.Table(Of TransactionOrder)
		Get
			Return Me.GetTable(Of TransactionOrder)
		End Get
	End Property
	
	Public ReadOnly Property Services() As Global.System.Data.Linq.Table(Of Service)
		Get
			Return Me.GetTable(Of Service)
		End Get
	End Property
	
	Public ReadOnly Property ShippingSNs() As Global.System.Data.Linq.Table(Of ShippingSN)
		Get
			Return Me.GetTable(Of ShippingSN)
		End Get
	End Property
	
	Public ReadOnly Property ServiceHistoryDetails() As Global.System.Data.Linq.Table(Of ServiceHistoryDetail)
		Get
			Return Me.GetTable(Of ServiceHistoryDetail)
		End Get
	End Property
	
	Public ReadOnly Property ServiceStatus() As Global.System.Data.Linq.Table(Of ServiceStatus)
		Get
			Return Me.GetTable(Of ServiceStatus)
		End Get
	End Property
	
	Public ReadOnly Property ProductStatus() As Global.System.Data.Linq.Table(Of ProductStatus)
		Get
			Return Me.GetTable(Of ProductStatus)
		End Get
	End Property
	
	Public ReadOnly Property TableStatus() As Global.System.Data.Linq.Table(Of TableStatus)
		Get
			Return Me.GetTable(Of TableStatus)
		End Get
	End Property
	
	Public ReadOnly Property ServiceHistories() As Global.System.Data.Linq.Table(Of ServiceHistory)
		Get
			Return Me.GetTable(Of ServiceHistory)
		End Get
	End Property
	
	Public ReadOnly Property TableCategories() As Global.System.Data.Linq.Table(Of TableCategory)
		Get
			Return Me.GetTable(Of TableCategory)
		End Get
	End Property
	
	Public ReadOnly Property POSTables() As Global.System.Data.Linq.Table(Of POSTable)
		Get
			Return Me.GetTable(Of POSTable)
		End Get
	End Property
	
	Public ReadOnly Property POSSalesStatus() As Global.System.Data.Linq.Table(Of POSSalesStatus)
		Get
			Return Me.GetTable(Of POSSalesStatus)
		End Get
	End Property
	
	Public ReadOnly Property OrderTypes() As Global.System.Data.Linq.Table(Of OrderType)
		Get
			Return Me.GetTable(Of OrderType)
		End Get
	End Property
	
	Public ReadOnly Property POSOrderStatus() As Global.System.Data.Linq.Table(Of POSOrderStatus)
		Get
			Return Me.GetTable(Of POSOrderStatus)
		End Get
	End Property
	
	Public ReadOnly Property Actions() As Global.System.Data.Linq.Table(Of [Action])
		Get
			Return Me.GetTable(Of [Action])
		End Get
	End Property
	
	Public ReadOnly Property SalesInstallments() As Global.System.Data.Linq.Table(Of SalesInstallment)
		Get
			Return Me.GetTable(Of SalesInstallment)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseInstallments() As Global.System.Data.Linq.Table(Of PurchaseInstallment)
		Get
			Return Me.GetTable(Of PurchaseInstallment)
		End Get
	End Property
	
	Public ReadOnly Property AdjustmentSNs() As Global.System.Data.Linq.Table(Of AdjustmentSN)
		Get
			Return Me.GetTable(Of AdjustmentSN)
		End Get
	End Property
	
	Public ReadOnly Property LoginTypes() As Global.System.Data.Linq.Table(Of LoginType)
		Get
			Return Me.GetTable(Of LoginType)
		End Get
	End Property
	
	Public ReadOnly Property UserFingers() As Global.System.Data.Linq.Table(Of UserFinger)
		Get
			Return Me.GetTable(Of UserFinger)
		End Get
	End Property
	
	Public ReadOnly Property Brands() As Global.System.Data.Linq.Table(Of Brand)
		Get
			Return Me.GetTable(Of Brand)
		End Get
	End Property
	
	Public ReadOnly Property Regions() As Global.System.Data.Linq.Table(Of Region)
		Get
			Return Me.GetTable(Of Region)
		End Get
	End Property
	
	Public ReadOnly Property RoleSMs() As Global.System.Data.Linq.Table(Of RoleSMs)
		Get
			Return Me.GetTable(Of RoleSMs)
		End Get
	End Property
	
	Public ReadOnly Property ProductionExpenses() As Global.System.Data.Linq.Table(Of ProductionExpense)
		Get
			Return Me.GetTable(Of ProductionExpense)
		End Get
	End Property
	
	Public ReadOnly Property ProductionResultSNs() As Global.System.Data.Linq.Table(Of ProductionResultSN)
		Get
			Return Me.GetTable(Of ProductionResultSN)
		End Get
	End Property
	
	Public ReadOnly Property ProductionSNs() As Global.System.Data.Linq.Table(Of ProductionSN)
		Get
			Return Me.GetTable(Of ProductionSN)
		End Get
	End Property
	
	Public ReadOnly Property ContactGroups() As Global.System.Data.Linq.Table(Of ContactGroup)
		Get
			Return Me.GetTable(Of ContactGroup)
		End Get
	End Property
	
	Public ReadOnly Property Contacts() As Global.System.Data.Linq.Table(Of Contact)
		Get
			Return Me.GetTable(Of Contact)
		End Get
	End Property
	
	Public ReadOnly Property Groups() As Global.System.Data.Linq.Table(Of [Group])
		Get
			Return Me.GetTable(Of [Group])
		End Get
	End Property
	
	Public ReadOnly Property ContactSources() As Global.System.Data.Linq.Table(Of ContactSource)
		Get
			Return Me.GetTable(Of ContactSource)
		End Get
	End Property
	
	Public ReadOnly Property MessageTypes() As Global.System.Data.Linq.Table(Of MessageType)
		Get
			Return Me.GetTable(Of MessageType)
		End Get
	End Property
	
	Public ReadOnly Property USSDs() As Global.System.Data.Linq.Table(Of USSD)
		Get
			Return Me.GetTable(Of USSD)
		End Get
	End Property
	
	Public ReadOnly Property Messages() As Global.System.Data.Linq.Table(Of Message)
		Get
			Return Me.GetTable(Of Message)
		End Get
	End Property
	
	Public ReadOnly Property FailedMessages() As Global.System.Data.Linq.Table(Of FailedMessage)
		Get
			Return Me.GetTable(Of FailedMessage)
		End Get
	End Property
	
	Public ReadOnly Property ProductionResultAccounts() As Global.System.Data.Linq.Table(Of ProductionResultAccount)
		Get
			Return Me.GetTable(Of ProductionResultAccount)
		End Get
	End Property
	
	Public ReadOnly Property Templates() As Global.System.Data.Linq.Table(Of Template)
		Get
			Return Me.GetTable(Of Template)
		End Get
	End Property
	
	Public ReadOnly Property FilterMethods() As Global.System.Data.Linq.Table(Of FilterMethod)
		Get
			Return Me.GetTable(Of FilterMethod)
		End Get
	End Property
	
	Public ReadOnly Property RoleCustomerTypes() As Global.System.Data.Linq.Table(Of RoleCustomerType)
		Get
			Return Me.GetTable(Of RoleCustomerType)
		End Get
	End Property
	
	Public ReadOnly Property RoleSupplierTypes() As Global.System.Data.Linq.Table(Of RoleSupplierType)
		Get
			Return Me.GetTable(Of RoleSupplierType)
		End Get
	End Property
	
	Public ReadOnly Property Folders() As Global.System.Data.Linq.Table(Of Folder)
		Get
			Return Me.GetTable(Of Folder)
		End Get
	End Property
	
	Public ReadOnly Property POSSNs() As Global.System.Data.Linq.Table(Of POSSN)
		Get
			Return Me.GetTable(Of POSSN)
		End Get
	End Property
	
	Public ReadOnly Property ChatHistories() As Global.System.Data.Linq.Table(Of ChatHistory)
		Get
			Return Me.GetTable(Of ChatHistory)
		End Get
	End Property
	
	Public ReadOnly Property RoleChats() As Global.System.Data.Linq.Table(Of RoleChat)
		Get
			Return Me.GetTable(Of RoleChat)
		End Get
	End Property
	
	Public ReadOnly Property SerialPorts() As Global.System.Data.Linq.Table(Of SerialPort)
		Get
			Return Me.GetTable(Of SerialPort)
		End Get
	End Property
	
	Public ReadOnly Property CallArrivedStatus() As Global.System.Data.Linq.Table(Of CallArrivedStatus)
		Get
			Return Me.GetTable(Of CallArrivedStatus)
		End Get
	End Property
	
	Public ReadOnly Property SalesVoucherDetails() As Global.System.Data.Linq.Table(Of SalesVoucherDetail)
		Get
			Return Me.GetTable(Of SalesVoucherDetail)
		End Get
	End Property
	
	Public ReadOnly Property SalesVouchers() As Global.System.Data.Linq.Table(Of SalesVoucher)
		Get
			Return Me.GetTable(Of SalesVoucher)
		End Get
	End Property
	
	Public ReadOnly Property Receivings() As Global.System.Data.Linq.Table(Of Receiving)
		Get
			Return Me.GetTable(Of Receiving)
		End Get
	End Property
	
	Public ReadOnly Property ReceivingSNs() As Global.System.Data.Linq.Table(Of ReceivingSN)
		Get
			Return Me.GetTable(Of ReceivingSN)
		End Get
	End Property
	
	Public ReadOnly Property ProductSerialNumbers() As Global.System.Data.Linq.Table(Of ProductSerialNumber)
		Get
			Return Me.GetTable(Of ProductSerialNumber)
		End Get
	End Property
	
	Public ReadOnly Property ProductSerialNumberWarehouses() As Global.System.Data.Linq.Table(Of ProductSerialNumberWarehouse)
		Get
			Return Me.GetTable(Of ProductSerialNumberWarehouse)
		End Get
	End Property
	
	Public ReadOnly Property WarehouseItems() As Global.System.Data.Linq.Table(Of WarehouseItem)
		Get
			Return Me.GetTable(Of WarehouseItem)
		End Get
	End Property
	
	Public ReadOnly Property SalesOrderSNs() As Global.System.Data.Linq.Table(Of SalesOrderSN)
		Get
			Return Me.GetTable(Of SalesOrderSN)
		End Get
	End Property
	
	Public ReadOnly Property AdjustmentDetails() As Global.System.Data.Linq.Table(Of AdjustmentDetail)
		Get
			Return Me.GetTable(Of AdjustmentDetail)
		End Get
	End Property
	
	Public ReadOnly Property WarehouseTransferDetails() As Global.System.Data.Linq.Table(Of WarehouseTransferDetail)
		Get
			Return Me.GetTable(Of WarehouseTransferDetail)
		End Get
	End Property
	
	Public ReadOnly Property ItemTransferOutDetails() As Global.System.Data.Linq.Table(Of ItemTransferOutDetail)
		Get
			Return Me.GetTable(Of ItemTransferOutDetail)
		End Get
	End Property
	
	Public ReadOnly Property ItemTransferInDetails() As Global.System.Data.Linq.Table(Of ItemTransferInDetail)
		Get
			Return Me.GetTable(Of ItemTransferInDetail)
		End Get
	End Property
	
	Public ReadOnly Property CustomSettings() As Global.System.Data.Linq.Table(Of CustomSetting)
		Get
			Return Me.GetTable(Of CustomSetting)
		End Get
	End Property
	
	Public ReadOnly Property CustomReports() As Global.System.Data.Linq.Table(Of CustomReport)
		Get
			Return Me.GetTable(Of CustomReport)
		End Get
	End Property
	
	Public ReadOnly Property RoleCustomReports() As Global.System.Data.Linq.Table(Of RoleCustomReport)
		Get
			Return Me.GetTable(Of RoleCustomReport)
		End Get
	End Property
	
	Public ReadOnly Property CustomModules() As Global.System.Data.Linq.Table(Of CustomModule)
		Get
			Return Me.GetTable(Of CustomModule)
		End Get
	End Property
	
	Public ReadOnly Property CustomOtherModules() As Global.System.Data.Linq.Table(Of CustomOtherModule)
		Get
			Return Me.GetTable(Of CustomOtherModule)
		End Get
	End Property
	
	Public ReadOnly Property RoleCustomOtherModules() As Global.System.Data.Linq.Table(Of RoleCustomOtherModule)
		Get
			Return Me.GetTable(Of RoleCustomOtherModule)
		End Get
	End Property
	
	Public ReadOnly Property MaterialResultSNs() As Global.System.Data.Linq.Table(Of MaterialResultSN)
		Get
			Return Me.GetTable(Of MaterialResultSN)
		End Get
	End Property
	
	Public ReadOnly Property MaterialReleaseSNs() As Global.System.Data.Linq.Table(Of MaterialReleaseSN)
		Get
			Return Me.GetTable(Of MaterialReleaseSN)
		End Get
	End Property
	
	Public ReadOnly Property BillOfMaterialCosts() As Global.System.Data.Linq.Table(Of BillOfMaterialCost)
		Get
			Return Me.GetTable(Of BillOfMaterialCost)
		End Get
	End Property
	
	Public ReadOnly Property ProductionDepartments() As Global.System.Data.Linq.Table(Of ProductionDepartment)
		Get
			Return Me.GetTable(Of ProductionDepartment)
		End Get
	End Property
	
	Public ReadOnly Property WorkOrderCosts() As Global.System.Data.Linq.Table(Of WorkOrderCost)
		Get
			Return Me.GetTable(Of WorkOrderCost)
		End Get
	End Property
	
	Public ReadOnly Property WorkOrderStatus() As Global.System.Data.Linq.Table(Of WorkOrderStatus)
		Get
			Return Me.GetTable(Of WorkOrderStatus)
		End Get
	End Property
	
	Public ReadOnly Property ProductionTypes() As Global.System.Data.Linq.Table(Of ProductionType)
		Get
			Return Me.GetTable(Of ProductionType)
		End Get
	End Property
	
	Public ReadOnly Property InventoryPartTypes() As Global.System.Data.Linq.Table(Of InventoryPartType)
		Get
			Return Me.GetTable(Of InventoryPartType)
		End Get
	End Property
	
	Public ReadOnly Property BillOfMaterialDetails() As Global.System.Data.Linq.Table(Of BillOfMaterialDetail)
		Get
			Return Me.GetTable(Of BillOfMaterialDetail)
		End Get
	End Property
	
	Public ReadOnly Property MaterialReleaseDetails() As Global.System.Data.Linq.Table(Of MaterialReleaseDetail)
		Get
			Return Me.GetTable(Of MaterialReleaseDetail)
		End Get
	End Property
	
	Public ReadOnly Property ColumnVisibilities() As Global.System.Data.Linq.Table(Of ColumnVisibility)
		Get
			Return Me.GetTable(Of ColumnVisibility)
		End Get
	End Property
	
	Public ReadOnly Property WorkOrderMaterials() As Global.System.Data.Linq.Table(Of WorkOrderMaterial)
		Get
			Return Me.GetTable(Of WorkOrderMaterial)
		End Get
	End Property
	
	Public ReadOnly Property WorkOrderDetails() As Global.System.Data.Linq.Table(Of WorkOrderDetail)
		Get
			Return Me.GetTable(Of WorkOrderDetail)
		End Get
	End Property
	
	Public ReadOnly Property Shippings() As Global.System.Data.Linq.Table(Of Shipping)
		Get
			Return Me.GetTable(Of Shipping)
		End Get
	End Property
	
	Public ReadOnly Property CustomerWallets() As Global.System.Data.Linq.Table(Of CustomerWallet)
		Get
			Return Me.GetTable(Of CustomerWallet)
		End Get
	End Property
	
	Public ReadOnly Property WalletTypes() As Global.System.Data.Linq.Table(Of WalletType)
		Get
			Return Me.GetTable(Of WalletType)
		End Get
	End Property
	
	Public ReadOnly Property HistoryWallets() As Global.System.Data.Linq.Table(Of HistoryWallet)
		Get
			Return Me.GetTable(Of HistoryWallet)
		End Get
	End Property
	
	Public ReadOnly Property SNHistories() As Global.System.Data.Linq.Table(Of SNHistory)
		Get
			Return Me.GetTable(Of SNHistory)
		End Get
	End Property
	
	Public ReadOnly Property TransactionPointTypes() As Global.System.Data.Linq.Table(Of TransactionPointType)
		Get
			Return Me.GetTable(Of TransactionPointType)
		End Get
	End Property
	
	Public ReadOnly Property RoleAccountAuthorizations() As Global.System.Data.Linq.Table(Of RoleAccountAuthorization)
		Get
			Return Me.GetTable(Of RoleAccountAuthorization)
		End Get
	End Property
	
	Public ReadOnly Property RoleAccounts() As Global.System.Data.Linq.Table(Of RoleAccount)
		Get
			Return Me.GetTable(Of RoleAccount)
		End Get
	End Property
	
	Public ReadOnly Property RoleAccountVerifications() As Global.System.Data.Linq.Table(Of RoleAccountVerification)
		Get
			Return Me.GetTable(Of RoleAccountVerification)
		End Get
	End Property
	
	Public ReadOnly Property JournalVoucherDetails() As Global.System.Data.Linq.Table(Of JournalVoucherDetail)
		Get
			Return Me.GetTable(Of JournalVoucherDetail)
		End Get
	End Property
	
	Public ReadOnly Property Currencies() As Global.System.Data.Linq.Table(Of Currency)
		Get
			Return Me.GetTable(Of Currency)
		End Get
	End Property
	
	Public ReadOnly Property Cities() As Global.System.Data.Linq.Table(Of City)
		Get
			Return Me.GetTable(Of City)
		End Get
	End Property
	
	Public ReadOnly Property Countries() As Global.System.Data.Linq.Table(Of Country)
		Get
			Return Me.GetTable(Of Country)
		End Get
	End Property
	
	Public ReadOnly Property Provinces() As Global.System.Data.Linq.Table(Of Province)
		Get
			Return Me.GetTable(Of Province)
		End Get
	End Property
	
	Public ReadOnly Property BudgetDetails() As Global.System.Data.Linq.Table(Of BudgetDetail)
		Get
			Return Me.GetTable(Of BudgetDetail)
		End Get
	End Property
	
	Public ReadOnly Property BudgetPeriods() As Global.System.Data.Linq.Table(Of BudgetPeriod)
		Get
			Return Me.GetTable(Of BudgetPeriod)
		End Get
	End Property
	
	Public ReadOnly Property RoleReportCategories() As Global.System.Data.Linq.Table(Of RoleReportCategory)
		Get
			Return Me.GetTable(Of RoleReportCategory)
		End Get
	End Property
	
	Public ReadOnly Property ImportAccountHistories() As Global.System.Data.Linq.Table(Of ImportAccountHistory)
		Get
			Return Me.GetTable(Of ImportAccountHistory)
		End Get
	End Property
	
	Public ReadOnly Property Languages() As Global.System.Data.Linq.Table(Of Language)
		Get
			Return Me.GetTable(Of Language)
		End Get
	End Property
	
	Public ReadOnly Property ProductLanguages() As Global.System.Data.Linq.Table(Of ProductLanguage)
		Get
			Return Me.GetTable(Of ProductLanguage)
		End Get
	End Property
	
	Public ReadOnly Property CategoryLanguages() As Global.System.Data.Linq.Table(Of CategoryLanguage)
		Get
			Return Me.GetTable(Of CategoryLanguage)
		End Get
	End Property
	
	Public ReadOnly Property SalesTeams() As Global.System.Data.Linq.Table(Of SalesTeam)
		Get
			Return Me.GetTable(Of SalesTeam)
		End Get
	End Property
	
	Public ReadOnly Property SalesGuests() As Global.System.Data.Linq.Table(Of SalesGuest)
		Get
			Return Me.GetTable(Of SalesGuest)
		End Get
	End Property
	
	Public ReadOnly Property CustomerFingers() As Global.System.Data.Linq.Table(Of CustomerFinger)
		Get
			Return Me.GetTable(Of CustomerFinger)
		End Get
	End Property
	
	Public ReadOnly Property FingerTypes() As Global.System.Data.Linq.Table(Of FingerType)
		Get
			Return Me.GetTable(Of FingerType)
		End Get
	End Property
	
	Public ReadOnly Property RoleKitchenCategories() As Global.System.Data.Linq.Table(Of RoleKitchenCategory)
		Get
			Return Me.GetTable(Of RoleKitchenCategory)
		End Get
	End Property
	
	Public ReadOnly Property FreeVouchers() As Global.System.Data.Linq.Table(Of FreeVoucher)
		Get
			Return Me.GetTable(Of FreeVoucher)
		End Get
	End Property
	
	Public ReadOnly Property POSRequestInfos() As Global.System.Data.Linq.Table(Of POSRequestInfo)
		Get
			Return Me.GetTable(Of POSRequestInfo)
		End Get
	End Property
	
	Public ReadOnly Property RoomStatus() As Global.System.Data.Linq.Table(Of RoomStatus)
		Get
			Return Me.GetTable(Of RoomStatus)
		End Get
	End Property
	
	Public ReadOnly Property Rooms() As Global.System.Data.Linq.Table(Of Room)
		Get
			Return Me.GetTable(Of Room)
		End Get
	End Property
	
	Public ReadOnly Property TherapystStatus() As Global.System.Data.Linq.Table(Of TherapystStatus)
		Get
			Return Me.GetTable(Of TherapystStatus)
		End Get
	End Property
	
	Public ReadOnly Property LokerStatus() As Global.System.Data.Linq.Table(Of LokerStatus)
		Get
			Return Me.GetTable(Of LokerStatus)
		End Get
	End Property
	
	Public ReadOnly Property Therapysts() As Global.System.Data.Linq.Table(Of Therapyst)
		Get
			Return Me.GetTable(Of Therapyst)
		End Get
	End Property
	
	Public ReadOnly Property Lokers() As Global.System.Data.Linq.Table(Of Loker)
		Get
			Return Me.GetTable(Of Loker)
		End Get
	End Property
	
	Public ReadOnly Property Areas() As Global.System.Data.Linq.Table(Of Area)
		Get
			Return Me.GetTable(Of Area)
		End Get
	End Property
	
	Public ReadOnly Property RoomReservations() As Global.System.Data.Linq.Table(Of RoomReservation)
		Get
			Return Me.GetTable(Of RoomReservation)
		End Get
	End Property
	
	Public ReadOnly Property TableReservations() As Global.System.Data.Linq.Table(Of TableReservation)
		Get
			Return Me.GetTable(Of TableReservation)
		End Get
	End Property
	
	Public ReadOnly Property POSSalesGuests() As Global.System.Data.Linq.Table(Of POSSalesGuest)
		Get
			Return Me.GetTable(Of POSSalesGuest)
		End Get
	End Property
	
	Public ReadOnly Property Feedbacks() As Global.System.Data.Linq.Table(Of Feedback)
		Get
			Return Me.GetTable(Of Feedback)
		End Get
	End Property
	
	Public ReadOnly Property FeedbackTypes() As Global.System.Data.Linq.Table(Of FeedbackType)
		Get
			Return Me.GetTable(Of FeedbackType)
		End Get
	End Property
	
	Public ReadOnly Property RoomAdditionalPriceLevels() As Global.System.Data.Linq.Table(Of RoomAdditionalPriceLevel)
		Get
			Return Me.GetTable(Of RoomAdditionalPriceLevel)
		End Get
	End Property
	
	Public ReadOnly Property Lotteries() As Global.System.Data.Linq.Table(Of Lottery)
		Get
			Return Me.GetTable(Of Lottery)
		End Get
	End Property
	
	Public ReadOnly Property LotterySchedules() As Global.System.Data.Linq.Table(Of LotterySchedule)
		Get
			Return Me.GetTable(Of LotterySchedule)
		End Get
	End Property
	
	Public ReadOnly Property OtherSettings() As Global.System.Data.Linq.Table(Of OtherSetting)
		Get
			Return Me.GetTable(Of OtherSetting)
		End Get
	End Property
	
	Public ReadOnly Property ImportProducts() As Global.System.Data.Linq.Table(Of ImportProduct)
		Get
			Return Me.GetTable(Of ImportProduct)
		End Get
	End Property
	
	Public ReadOnly Property PaymentMethodDiscountCategories() As Global.System.Data.Linq.Table(Of PaymentMethodDiscountCategory)
		Get
			Return Me.GetTable(Of PaymentMethodDiscountCategory)
		End Get
	End Property
	
	Public ReadOnly Property Prizes() As Global.System.Data.Linq.Table(Of Prize)
		Get
			Return Me.GetTable(Of Prize)
		End Get
	End Property
	
	Public ReadOnly Property LotteryWinners() As Global.System.Data.Linq.Table(Of LotteryWinner)
		Get
			Return Me.GetTable(Of LotteryWinner)
		End Get
	End Property
	
	Public ReadOnly Property PaymentMethods() As Global.System.Data.Linq.Table(Of PaymentMethod)
		Get
			Return Me.GetTable(Of PaymentMethod)
		End Get
	End Property
	
	Public ReadOnly Property Settings() As Global.System.Data.Linq.Table(Of Setting)
		Get
			Return Me.GetTable(Of Setting)
		End Get
	End Property
	
	Public ReadOnly Property SalesPayments() As Global.System.Data.Linq.Table(Of SalesPayment)
		Get
			Return Me.GetTable(Of SalesPayment)
		End Get
	End Property
	
	Public ReadOnly Property UserSessions() As Global.System.Data.Linq.Table(Of UserSession)
		Get
			Return Me.GetTable(Of UserSession)
		End Get
	End Property
	
	Public ReadOnly Property TaxCalcTypes() As Global.System.Data.Linq.Table(Of TaxCalcType)
		Get
			Return Me.GetTable(Of TaxCalcType)
		End Get
	End Property
	
	Public ReadOnly Property SMSReports() As Global.System.Data.Linq.Table(Of SMSReport)
		Get
			Return Me.GetTable(Of SMSReport)
		End Get
	End Property
	
	Public ReadOnly Property SalesDetailVouchers() As Global.System.Data.Linq.Table(Of SalesDetailVoucher)
		Get
			Return Me.GetTable(Of SalesDetailVoucher)
		End Get
	End Property
	
	Public ReadOnly Property AdjustmentDetailVouchers() As Global.System.Data.Linq.Table(Of AdjustmentDetailVoucher)
		Get
			Return Me.GetTable(Of AdjustmentDetailVoucher)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseVouchers() As Global.System.Data.Linq.Table(Of PurchaseVoucher)
		Get
			Return Me.GetTable(Of PurchaseVoucher)
		End Get
	End Property
	
	Public ReadOnly Property TicketTos() As Global.System.Data.Linq.Table(Of TicketTo)
		Get
			Return Me.GetTable(Of TicketTo)
		End Get
	End Property
	
	Public ReadOnly Property TicketStatus() As Global.System.Data.Linq.Table(Of TicketStatus)
		Get
			Return Me.GetTable(Of TicketStatus)
		End Get
	End Property
	
	Public ReadOnly Property TicketFiles() As Global.System.Data.Linq.Table(Of TicketFile)
		Get
			Return Me.GetTable(Of TicketFile)
		End Get
	End Property
	
	Public ReadOnly Property TicketDepartmentDetails() As Global.System.Data.Linq.Table(Of TicketDepartmentDetail)
		Get
			Return Me.GetTable(Of TicketDepartmentDetail)
		End Get
	End Property
	
	Public ReadOnly Property TicketDepartments() As Global.System.Data.Linq.Table(Of TicketDepartment)
		Get
			Return Me.GetTable(Of TicketDepartment)
		End Get
	End Property
	
	Public ReadOnly Property TicketDestinations() As Global.System.Data.Linq.Table(Of TicketDestination)
		Get
			Return Me.GetTable(Of TicketDestination)
		End Get
	End Property
	
	Public ReadOnly Property Priorities() As Global.System.Data.Linq.Table(Of Priority)
		Get
			Return Me.GetTable(Of Priority)
		End Get
	End Property
	
	Public ReadOnly Property TicketDepartmentTos() As Global.System.Data.Linq.Table(Of TicketDepartmentTo)
		Get
			Return Me.GetTable(Of TicketDepartmentTo)
		End Get
	End Property
	
	Public ReadOnly Property TicketResponseFiles() As Global.System.Data.Linq.Table(Of TicketResponseFile)
		Get
			Return Me.GetTable(Of TicketResponseFile)
		End Get
	End Property
	
	Public ReadOnly Property TicketFromUsers() As Global.System.Data.Linq.Table(Of TicketFromUser)
		Get
			Return Me.GetTable(Of TicketFromUser)
		End Get
	End Property
	
	Public ReadOnly Property TicketFromDepartments() As Global.System.Data.Linq.Table(Of TicketFromDepartment)
		Get
			Return Me.GetTable(Of TicketFromDepartment)
		End Get
	End Property
	
	Public ReadOnly Property Licenses() As Global.System.Data.Linq.Table(Of License)
		Get
			Return Me.GetTable(Of License)
		End Get
	End Property
	
	Public ReadOnly Property VoucherTypes() As Global.System.Data.Linq.Table(Of VoucherType)
		Get
			Return Me.GetTable(Of VoucherType)
		End Get
	End Property
	
	Public ReadOnly Property Accounts() As Global.System.Data.Linq.Table(Of Account)
		Get
			Return Me.GetTable(Of Account)
		End Get
	End Property
	
	Public ReadOnly Property OverPlafonTypes() As Global.System.Data.Linq.Table(Of OverPlafonType)
		Get
			Return Me.GetTable(Of OverPlafonType)
		End Get
	End Property
	
	Public ReadOnly Property SalesCalculationMethods() As Global.System.Data.Linq.Table(Of SalesCalculationMethod)
		Get
			Return Me.GetTable(Of SalesCalculationMethod)
		End Get
	End Property
	
	Public ReadOnly Property TransactionTypes() As Global.System.Data.Linq.Table(Of TransactionType)
		Get
			Return Me.GetTable(Of TransactionType)
		End Get
	End Property
	
	Public ReadOnly Property ProductDetails() As Global.System.Data.Linq.Table(Of ProductDetail)
		Get
			Return Me.GetTable(Of ProductDetail)
		End Get
	End Property
	
	Public ReadOnly Property TableTemplates() As Global.System.Data.Linq.Table(Of TableTemplate)
		Get
			Return Me.GetTable(Of TableTemplate)
		End Get
	End Property
	
	Public ReadOnly Property POSLayouts() As Global.System.Data.Linq.Table(Of POSLayout)
		Get
			Return Me.GetTable(Of POSLayout)
		End Get
	End Property
	
	Public ReadOnly Property ProspectiveCustomers() As Global.System.Data.Linq.Table(Of ProspectiveCustomer)
		Get
			Return Me.GetTable(Of ProspectiveCustomer)
		End Get
	End Property
	
	Public ReadOnly Property ResponseStates() As Global.System.Data.Linq.Table(Of ResponseState)
		Get
			Return Me.GetTable(Of ResponseState)
		End Get
	End Property
	
	Public ReadOnly Property RejectReasons() As Global.System.Data.Linq.Table(Of RejectReason)
		Get
			Return Me.GetTable(Of RejectReason)
		End Get
	End Property
	
	Public ReadOnly Property SalesmanAttendences() As Global.System.Data.Linq.Table(Of SalesmanAttendence)
		Get
			Return Me.GetTable(Of SalesmanAttendence)
		End Get
	End Property
	
	Public ReadOnly Property FollowUpBies() As Global.System.Data.Linq.Table(Of FollowUpBy)
		Get
			Return Me.GetTable(Of FollowUpBy)
		End Get
	End Property
	
	Public ReadOnly Property SalesInherits() As Global.System.Data.Linq.Table(Of SalesInherit)
		Get
			Return Me.GetTable(Of SalesInherit)
		End Get
	End Property
	
	Public ReadOnly Property SalesDetailInherits() As Global.System.Data.Linq.Table(Of SalesDetailInherit)
		Get
			Return Me.GetTable(Of SalesDetailInherit)
		End Get
	End Property
	
	Public ReadOnly Property RoleOtherSettings() As Global.System.Data.Linq.Table(Of RoleOtherSetting)
		Get
			Return Me.GetTable(Of RoleOtherSetting)
		End Get
	End Property
	
	Public ReadOnly Property SalesmanAttendenceProducts() As Global.System.Data.Linq.Table(Of SalesmanAttendenceProduct)
		Get
			Return Me.GetTable(Of SalesmanAttendenceProduct)
		End Get
	End Property
	
	Public ReadOnly Property RoleModules() As Global.System.Data.Linq.Table(Of RoleModule)
		Get
			Return Me.GetTable(Of RoleModule)
		End Get
	End Property
	
	Public ReadOnly Property RoleCustomModules() As Global.System.Data.Linq.Table(Of RoleCustomModule)
		Get
			Return Me.GetTable(Of RoleCustomModule)
		End Get
	End Property
	
	Public ReadOnly Property ProductInherits() As Global.System.Data.Linq.Table(Of ProductInherit)
		Get
			Return Me.GetTable(Of ProductInherit)
		End Get
	End Property
	
	Public ReadOnly Property TechnicianTypes() As Global.System.Data.Linq.Table(Of TechnicianType)
		Get
			Return Me.GetTable(Of TechnicianType)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrderFiles() As Global.System.Data.Linq.Table(Of ServiceWorkOrderFile)
		Get
			Return Me.GetTable(Of ServiceWorkOrderFile)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrderConfirmations() As Global.System.Data.Linq.Table(Of ServiceWorkOrderConfirmation)
		Get
			Return Me.GetTable(Of ServiceWorkOrderConfirmation)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrderTechnicians() As Global.System.Data.Linq.Table(Of ServiceWorkOrderTechnician)
		Get
			Return Me.GetTable(Of ServiceWorkOrderTechnician)
		End Get
	End Property
	
	Public ReadOnly Property ProspectiveCustomerInherits() As Global.System.Data.Linq.Table(Of ProspectiveCustomerInherit)
		Get
			Return Me.GetTable(Of ProspectiveCustomerInherit)
		End Get
	End Property
	
	Public ReadOnly Property SalesOrderInherits() As Global.System.Data.Linq.Table(Of SalesOrderInherit)
		Get
			Return Me.GetTable(Of SalesOrderInherit)
		End Get
	End Property
	
	Public ReadOnly Property SalesmanAttendanceInherits() As Global.System.Data.Linq.Table(Of SalesmanAttendanceInherit)
		Get
			Return Me.GetTable(Of SalesmanAttendanceInherit)
		End Get
	End Property
	
	Public ReadOnly Property SalesOrderDetailViews() As Global.System.Data.Linq.Table(Of SalesOrderDetailView)
		Get
			Return Me.GetTable(Of SalesOrderDetailView)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrderReminderSettings() As Global.System.Data.Linq.Table(Of ServiceWorkOrderReminderSetting)
		Get
			Return Me.GetTable(Of ServiceWorkOrderReminderSetting)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrderCallings() As Global.System.Data.Linq.Table(Of ServiceWorkOrderCalling)
		Get
			Return Me.GetTable(Of ServiceWorkOrderCalling)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrderReminders() As Global.System.Data.Linq.Table(Of ServiceWorkOrderReminder)
		Get
			Return Me.GetTable(Of ServiceWorkOrderReminder)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrderItemSNs() As Global.System.Data.Linq.Table(Of ServiceWorkOrderItemSN)
		Get
			Return Me.GetTable(Of ServiceWorkOrderItemSN)
		End Get
	End Property
	
	Public ReadOnly Property ProductSerialNumberViews() As Global.System.Data.Linq.Table(Of ProductSerialNumberView)
		Get
			Return Me.GetTable(Of ProductSerialNumberView)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrderDetails() As Global.System.Data.Linq.Table(Of ServiceWorkOrderDetail)
		Get
			Return Me.GetTable(Of ServiceWorkOrderDetail)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrderItemDetails() As Global.System.Data.Linq.Table(Of ServiceWorkOrderItemDetail)
		Get
			Return Me.GetTable(Of ServiceWorkOrderItemDetail)
		End Get
	End Property
	
	Public ReadOnly Property COGSFIFOs() As Global.System.Data.Linq.Table(Of COGSFIFO)
		Get
			Return Me.GetTable(Of COGSFIFO)
		End Get
	End Property
	
	Public ReadOnly Property COGSFIFOOutDetails() As Global.System.Data.Linq.Table(Of COGSFIFOOutDetail)
		Get
			Return Me.GetTable(Of COGSFIFOOutDetail)
		End Get
	End Property
	
	Public ReadOnly Property ProductionDetails() As Global.System.Data.Linq.Table(Of ProductionDetail)
		Get
			Return Me.GetTable(Of ProductionDetail)
		End Get
	End Property
	
	Public ReadOnly Property ProductionResults() As Global.System.Data.Linq.Table(Of ProductionResult)
		Get
			Return Me.GetTable(Of ProductionResult)
		End Get
	End Property
	
	Public ReadOnly Property TicketDepartmentToInherits() As Global.System.Data.Linq.Table(Of TicketDepartmentToInherit)
		Get
			Return Me.GetTable(Of TicketDepartmentToInherit)
		End Get
	End Property
	
	Public ReadOnly Property TicketFromDepartmentInherits() As Global.System.Data.Linq.Table(Of TicketFromDepartmentInherit)
		Get
			Return Me.GetTable(Of TicketFromDepartmentInherit)
		End Get
	End Property
	
	Public ReadOnly Property UserSources() As Global.System.Data.Linq.Table(Of UserSource)
		Get
			Return Me.GetTable(Of UserSource)
		End Get
	End Property
	
	Public ReadOnly Property FilterAccountMethods() As Global.System.Data.Linq.Table(Of FilterAccountMethod)
		Get
			Return Me.GetTable(Of FilterAccountMethod)
		End Get
	End Property
	
	Public ReadOnly Property RoleAccountTypes() As Global.System.Data.Linq.Table(Of RoleAccountType)
		Get
			Return Me.GetTable(Of RoleAccountType)
		End Get
	End Property
	
	Public ReadOnly Property TicketCategories() As Global.System.Data.Linq.Table(Of TicketCategory)
		Get
			Return Me.GetTable(Of TicketCategory)
		End Get
	End Property
	
	Public ReadOnly Property SupplierBanks() As Global.System.Data.Linq.Table(Of SupplierBank)
		Get
			Return Me.GetTable(Of SupplierBank)
		End Get
	End Property
	
	Public ReadOnly Property Banks() As Global.System.Data.Linq.Table(Of Bank)
		Get
			Return Me.GetTable(Of Bank)
		End Get
	End Property
	
	Public ReadOnly Property UserAttendances() As Global.System.Data.Linq.Table(Of UserAttendance)
		Get
			Return Me.GetTable(Of UserAttendance)
		End Get
	End Property
	
	Public ReadOnly Property LogTypes() As Global.System.Data.Linq.Table(Of LogType)
		Get
			Return Me.GetTable(Of LogType)
		End Get
	End Property
	
	Public ReadOnly Property FilterSalesMethods() As Global.System.Data.Linq.Table(Of FilterSalesMethod)
		Get
			Return Me.GetTable(Of FilterSalesMethod)
		End Get
	End Property
	
	Public ReadOnly Property POIs() As Global.System.Data.Linq.Table(Of POI)
		Get
			Return Me.GetTable(Of POI)
		End Get
	End Property
	
	Public ReadOnly Property POIDetails() As Global.System.Data.Linq.Table(Of POIDetail)
		Get
			Return Me.GetTable(Of POIDetail)
		End Get
	End Property
	
	Public ReadOnly Property POIDetailsInherits() As Global.System.Data.Linq.Table(Of POIDetailsInherit)
		Get
			Return Me.GetTable(Of POIDetailsInherit)
		End Get
	End Property
	
	Public ReadOnly Property UserAttendanceImages() As Global.System.Data.Linq.Table(Of UserAttendanceImage)
		Get
			Return Me.GetTable(Of UserAttendanceImage)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrderInherits() As Global.System.Data.Linq.Table(Of ServiceWorkOrderInherit)
		Get
			Return Me.GetTable(Of ServiceWorkOrderInherit)
		End Get
	End Property
	
	Public ReadOnly Property JobTypes() As Global.System.Data.Linq.Table(Of JobType)
		Get
			Return Me.GetTable(Of JobType)
		End Get
	End Property
	
	Public ReadOnly Property CheckIns() As Global.System.Data.Linq.Table(Of CheckIn)
		Get
			Return Me.GetTable(Of CheckIn)
		End Get
	End Property
	
	Public ReadOnly Property CashDrawerHistories() As Global.System.Data.Linq.Table(Of CashDrawerHistory)
		Get
			Return Me.GetTable(Of CashDrawerHistory)
		End Get
	End Property
	
	Public ReadOnly Property POSTransactions() As Global.System.Data.Linq.Table(Of POSTransaction)
		Get
			Return Me.GetTable(Of POSTransaction)
		End Get
	End Property
	
	Public ReadOnly Property Tables() As Global.System.Data.Linq.Table(Of Table)
		Get
			Return Me.GetTable(Of Table)
		End Get
	End Property
	
	Public ReadOnly Property RoomCleaningHistories() As Global.System.Data.Linq.Table(Of RoomCleaningHistory)
		Get
			Return Me.GetTable(Of RoomCleaningHistory)
		End Get
	End Property
	
	Public ReadOnly Property POSMultiPayments() As Global.System.Data.Linq.Table(Of POSMultiPayment)
		Get
			Return Me.GetTable(Of POSMultiPayment)
		End Get
	End Property
	
	Public ReadOnly Property Warehouses() As Global.System.Data.Linq.Table(Of Warehouse)
		Get
			Return Me.GetTable(Of Warehouse)
		End Get
	End Property
	
	Public ReadOnly Property TicketInherits() As Global.System.Data.Linq.Table(Of TicketInherit)
		Get
			Return Me.GetTable(Of TicketInherit)
		End Get
	End Property
	
	Public ReadOnly Property TechnicianFieldReportInherits() As Global.System.Data.Linq.Table(Of TechnicianFieldReportInherit)
		Get
			Return Me.GetTable(Of TechnicianFieldReportInherit)
		End Get
	End Property
	
	Public ReadOnly Property TechnicianFieldReports() As Global.System.Data.Linq.Table(Of TechnicianFieldReport)
		Get
			Return Me.GetTable(Of TechnicianFieldReport)
		End Get
	End Property
	
	Public ReadOnly Property Customers() As Global.System.Data.Linq.Table(Of Customer)
		Get
			Return Me.GetTable(Of Customer)
		End Get
	End Property
	
	Public ReadOnly Property HistoryPoints() As Global.System.Data.Linq.Table(Of HistoryPoint)
		Get
			Return Me.GetTable(Of HistoryPoint)
		End Get
	End Property
	
	Public ReadOnly Property SupplierBankInherits() As Global.System.Data.Linq.Table(Of SupplierBankInherit)
		Get
			Return Me.GetTable(Of SupplierBankInherit)
		End Get
	End Property
	
	Public ReadOnly Property ProductLanguageInherits() As Global.System.Data.Linq.Table(Of ProductLanguageInherit)
		Get
			Return Me.GetTable(Of ProductLanguageInherit)
		End Get
	End Property
	
	Public ReadOnly Property CustomerDetails() As Global.System.Data.Linq.Table(Of CustomerDetail)
		Get
			Return Me.GetTable(Of CustomerDetail)
		End Get
	End Property
	
	Public ReadOnly Property ColumnDataTypes() As Global.System.Data.Linq.Table(Of ColumnDataType)
		Get
			Return Me.GetTable(Of ColumnDataType)
		End Get
	End Property
	
	Public ReadOnly Property ColumnReferencesValues() As Global.System.Data.Linq.Table(Of ColumnReferencesValue)
		Get
			Return Me.GetTable(Of ColumnReferencesValue)
		End Get
	End Property
	
	Public ReadOnly Property AccountInherits() As Global.System.Data.Linq.Table(Of AccountInherit)
		Get
			Return Me.GetTable(Of AccountInherit)
		End Get
	End Property
	
	Public ReadOnly Property TempColumnReferenceValues() As Global.System.Data.Linq.Table(Of TempColumnReferenceValue)
		Get
			Return Me.GetTable(Of TempColumnReferenceValue)
		End Get
	End Property
	
	Public ReadOnly Property CustomerLogs() As Global.System.Data.Linq.Table(Of CustomerLog)
		Get
			Return Me.GetTable(Of CustomerLog)
		End Get
	End Property
	
	Public ReadOnly Property ProductDetailInherits() As Global.System.Data.Linq.Table(Of ProductDetailInherit)
		Get
			Return Me.GetTable(Of ProductDetailInherit)
		End Get
	End Property
	
	Public ReadOnly Property MaterialResultDetails() As Global.System.Data.Linq.Table(Of MaterialResultDetail)
		Get
			Return Me.GetTable(Of MaterialResultDetail)
		End Get
	End Property
	
	Public ReadOnly Property TempCOGS() As Global.System.Data.Linq.Table(Of TempCOGS)
		Get
			Return Me.GetTable(Of TempCOGS)
		End Get
	End Property
	
	Public ReadOnly Property InputTypes() As Global.System.Data.Linq.Table(Of InputType)
		Get
			Return Me.GetTable(Of InputType)
		End Get
	End Property
	
	Public ReadOnly Property ColumnReferences() As Global.System.Data.Linq.Table(Of ColumnReference)
		Get
			Return Me.GetTable(Of ColumnReference)
		End Get
	End Property
	
	Public ReadOnly Property AttributeDetails() As Global.System.Data.Linq.Table(Of AttributeDetail)
		Get
			Return Me.GetTable(Of AttributeDetail)
		End Get
	End Property
	
	Public ReadOnly Property Attributes() As Global.System.Data.Linq.Table(Of Attribute)
		Get
			Return Me.GetTable(Of Attribute)
		End Get
	End Property
	
	Public ReadOnly Property ProductCombinationDetails() As Global.System.Data.Linq.Table(Of ProductCombinationDetail)
		Get
			Return Me.GetTable(Of ProductCombinationDetail)
		End Get
	End Property
	
	Public ReadOnly Property VoucherCategories() As Global.System.Data.Linq.Table(Of VoucherCategory)
		Get
			Return Me.GetTable(Of VoucherCategory)
		End Get
	End Property
	
	Public ReadOnly Property VoucherProducts() As Global.System.Data.Linq.Table(Of VoucherProduct)
		Get
			Return Me.GetTable(Of VoucherProduct)
		End Get
	End Property
	
	Public ReadOnly Property AdjustmentDetailCombinations() As Global.System.Data.Linq.Table(Of AdjustmentDetailCombination)
		Get
			Return Me.GetTable(Of AdjustmentDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property ReceivingDetailCombinations() As Global.System.Data.Linq.Table(Of ReceivingDetailCombination)
		Get
			Return Me.GetTable(Of ReceivingDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseReturnDetailCombinations() As Global.System.Data.Linq.Table(Of PurchaseReturnDetailCombination)
		Get
			Return Me.GetTable(Of PurchaseReturnDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property SalesOrderDetailCombinations() As Global.System.Data.Linq.Table(Of SalesOrderDetailCombination)
		Get
			Return Me.GetTable(Of SalesOrderDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property WarehouseTransferDetailCombinations() As Global.System.Data.Linq.Table(Of WarehouseTransferDetailCombination)
		Get
			Return Me.GetTable(Of WarehouseTransferDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property ItemTransferOutDetailCombinations() As Global.System.Data.Linq.Table(Of ItemTransferOutDetailCombination)
		Get
			Return Me.GetTable(Of ItemTransferOutDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property ProductCombinationHistories() As Global.System.Data.Linq.Table(Of ProductCombinationHistory)
		Get
			Return Me.GetTable(Of ProductCombinationHistory)
		End Get
	End Property
	
	Public ReadOnly Property VoucherKinds() As Global.System.Data.Linq.Table(Of VoucherKind)
		Get
			Return Me.GetTable(Of VoucherKind)
		End Get
	End Property
	
	Public ReadOnly Property WarehouseItemsCombinations() As Global.System.Data.Linq.Table(Of WarehouseItemsCombination)
		Get
			Return Me.GetTable(Of WarehouseItemsCombination)
		End Get
	End Property
	
	Public ReadOnly Property ItemTransferInDetailCombinations() As Global.System.Data.Linq.Table(Of ItemTransferInDetailCombination)
		Get
			Return Me.GetTable(Of ItemTransferInDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property MaterialReleaseDetailCombinations() As Global.System.Data.Linq.Table(Of MaterialReleaseDetailCombination)
		Get
			Return Me.GetTable(Of MaterialReleaseDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property MaterialResultDetailCombinations() As Global.System.Data.Linq.Table(Of MaterialResultDetailCombination)
		Get
			Return Me.GetTable(Of MaterialResultDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property ProductionDetailCombinations() As Global.System.Data.Linq.Table(Of ProductionDetailCombination)
		Get
			Return Me.GetTable(Of ProductionDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property ProductionResultCombinations() As Global.System.Data.Linq.Table(Of ProductionResultCombination)
		Get
			Return Me.GetTable(Of ProductionResultCombination)
		End Get
	End Property
	
	Public ReadOnly Property ShippingDetailCombinations() As Global.System.Data.Linq.Table(Of ShippingDetailCombination)
		Get
			Return Me.GetTable(Of ShippingDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property SalesReturnDetailCombinations() As Global.System.Data.Linq.Table(Of SalesReturnDetailCombination)
		Get
			Return Me.GetTable(Of SalesReturnDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property POSSalesInherits() As Global.System.Data.Linq.Table(Of POSSalesInherit)
		Get
			Return Me.GetTable(Of POSSalesInherit)
		End Get
	End Property
	
	Public ReadOnly Property POSCombinations() As Global.System.Data.Linq.Table(Of POSCombination)
		Get
			Return Me.GetTable(Of POSCombination)
		End Get
	End Property
	
	Public ReadOnly Property Vouchers() As Global.System.Data.Linq.Table(Of Voucher)
		Get
			Return Me.GetTable(Of Voucher)
		End Get
	End Property
	
	Public ReadOnly Property POSSalesDetails() As Global.System.Data.Linq.Table(Of POSSalesDetail)
		Get
			Return Me.GetTable(Of POSSalesDetail)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseOrderSNs() As Global.System.Data.Linq.Table(Of PurchaseOrderSN)
		Get
			Return Me.GetTable(Of PurchaseOrderSN)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseOrderDetailCombinations() As Global.System.Data.Linq.Table(Of PurchaseOrderDetailCombination)
		Get
			Return Me.GetTable(Of PurchaseOrderDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property ReceivedItemDetailCombinations() As Global.System.Data.Linq.Table(Of ReceivedItemDetailCombination)
		Get
			Return Me.GetTable(Of ReceivedItemDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property ReceivedItemSNs() As Global.System.Data.Linq.Table(Of ReceivedItemSN)
		Get
			Return Me.GetTable(Of ReceivedItemSN)
		End Get
	End Property
	
	Public ReadOnly Property DeliveryOrderDetailCombinations() As Global.System.Data.Linq.Table(Of DeliveryOrderDetailCombination)
		Get
			Return Me.GetTable(Of DeliveryOrderDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property DeliveryOrderSNs() As Global.System.Data.Linq.Table(Of DeliveryOrderSN)
		Get
			Return Me.GetTable(Of DeliveryOrderSN)
		End Get
	End Property
	
	Public ReadOnly Property SalesSNs() As Global.System.Data.Linq.Table(Of SalesSN)
		Get
			Return Me.GetTable(Of SalesSN)
		End Get
	End Property
	
	Public ReadOnly Property SalesDetailCombinations() As Global.System.Data.Linq.Table(Of SalesDetailCombination)
		Get
			Return Me.GetTable(Of SalesDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrderItemCombinations() As Global.System.Data.Linq.Table(Of ServiceWorkOrderItemCombination)
		Get
			Return Me.GetTable(Of ServiceWorkOrderItemCombination)
		End Get
	End Property
	
	Public ReadOnly Property VoucherHistories() As Global.System.Data.Linq.Table(Of VoucherHistory)
		Get
			Return Me.GetTable(Of VoucherHistory)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseDetailCombinations() As Global.System.Data.Linq.Table(Of PurchaseDetailCombination)
		Get
			Return Me.GetTable(Of PurchaseDetailCombination)
		End Get
	End Property
	
	Public ReadOnly Property ProductCombinations() As Global.System.Data.Linq.Table(Of ProductCombination)
		Get
			Return Me.GetTable(Of ProductCombination)
		End Get
	End Property
	
	Public ReadOnly Property VoucherBranches() As Global.System.Data.Linq.Table(Of VoucherBranch)
		Get
			Return Me.GetTable(Of VoucherBranch)
		End Get
	End Property
	
	Public ReadOnly Property Branches() As Global.System.Data.Linq.Table(Of Branch)
		Get
			Return Me.GetTable(Of Branch)
		End Get
	End Property
	
	Public ReadOnly Property ProductSerialNumberInheritViews() As Global.System.Data.Linq.Table(Of ProductSerialNumberInheritView)
		Get
			Return Me.GetTable(Of ProductSerialNumberInheritView)
		End Get
	End Property
	
	Public ReadOnly Property VoucherInheritViews() As Global.System.Data.Linq.Table(Of VoucherInheritView)
		Get
			Return Me.GetTable(Of VoucherInheritView)
		End Get
	End Property
	
	Public ReadOnly Property DetailCombinationViews() As Global.System.Data.Linq.Table(Of DetailCombinationView)
		Get
			Return Me.GetTable(Of DetailCombinationView)
		End Get
	End Property
	
	Public ReadOnly Property POSFeedbackGuests() As Global.System.Data.Linq.Table(Of POSFeedbackGuest)
		Get
			Return Me.GetTable(Of POSFeedbackGuest)
		End Get
	End Property
	
	Public ReadOnly Property POSFeedbacks() As Global.System.Data.Linq.Table(Of POSFeedback)
		Get
			Return Me.GetTable(Of POSFeedback)
		End Get
	End Property
	
	Public ReadOnly Property Queues() As Global.System.Data.Linq.Table(Of Queue)
		Get
			Return Me.GetTable(Of Queue)
		End Get
	End Property
	
	Public ReadOnly Property QueueDepartments() As Global.System.Data.Linq.Table(Of QueueDepartment)
		Get
			Return Me.GetTable(Of QueueDepartment)
		End Get
	End Property
	
	Public ReadOnly Property QueueCurrents() As Global.System.Data.Linq.Table(Of QueueCurrent)
		Get
			Return Me.GetTable(Of QueueCurrent)
		End Get
	End Property
	
	Public ReadOnly Property Versions() As Global.System.Data.Linq.Table(Of Version)
		Get
			Return Me.GetTable(Of Version)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrderStatus() As Global.System.Data.Linq.Table(Of ServiceWorkOrderStatus)
		Get
			Return Me.GetTable(Of ServiceWorkOrderStatus)
		End Get
	End Property
	
	Public ReadOnly Property PrintPosTypes() As Global.System.Data.Linq.Table(Of PrintPosType)
		Get
			Return Me.GetTable(Of PrintPosType)
		End Get
	End Property
	
	Public ReadOnly Property Printers() As Global.System.Data.Linq.Table(Of Printer)
		Get
			Return Me.GetTable(Of Printer)
		End Get
	End Property
	
	Public ReadOnly Property CompanyProfiles() As Global.System.Data.Linq.Table(Of CompanyProfile)
		Get
			Return Me.GetTable(Of CompanyProfile)
		End Get
	End Property
	
	Public ReadOnly Property ProductCustomerTypes() As Global.System.Data.Linq.Table(Of ProductCustomerType)
		Get
			Return Me.GetTable(Of ProductCustomerType)
		End Get
	End Property
	
	Public ReadOnly Property CustomerTypes() As Global.System.Data.Linq.Table(Of CustomerType)
		Get
			Return Me.GetTable(Of CustomerType)
		End Get
	End Property
	
	Public ReadOnly Property POSSales() As Global.System.Data.Linq.Table(Of POSSales)
		Get
			Return Me.GetTable(Of POSSales)
		End Get
	End Property
	
	Public ReadOnly Property ReminderTypes() As Global.System.Data.Linq.Table(Of ReminderType)
		Get
			Return Me.GetTable(Of ReminderType)
		End Get
	End Property
	
	Public ReadOnly Property RoleReminders() As Global.System.Data.Linq.Table(Of RoleReminder)
		Get
			Return Me.GetTable(Of RoleReminder)
		End Get
	End Property
	
	Public ReadOnly Property SalesOrderDetails() As Global.System.Data.Linq.Table(Of SalesOrderDetail)
		Get
			Return Me.GetTable(Of SalesOrderDetail)
		End Get
	End Property
	
	Public ReadOnly Property SalesDetails() As Global.System.Data.Linq.Table(Of SalesDetail)
		Get
			Return Me.GetTable(Of SalesDetail)
		End Get
	End Property
	
	Public ReadOnly Property SalesQuotationDetails() As Global.System.Data.Linq.Table(Of SalesQuotationDetail)
		Get
			Return Me.GetTable(Of SalesQuotationDetail)
		End Get
	End Property
	
	Public ReadOnly Property DeliveryOrderDetails() As Global.System.Data.Linq.Table(Of DeliveryOrderDetail)
		Get
			Return Me.GetTable(Of DeliveryOrderDetail)
		End Get
	End Property
	
	Public ReadOnly Property ShippingDetails() As Global.System.Data.Linq.Table(Of ShippingDetail)
		Get
			Return Me.GetTable(Of ShippingDetail)
		End Get
	End Property
	
	Public ReadOnly Property ShippingDetails2s() As Global.System.Data.Linq.Table(Of ShippingDetails2)
		Get
			Return Me.GetTable(Of ShippingDetails2)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseRequisitionDetails() As Global.System.Data.Linq.Table(Of PurchaseRequisitionDetail)
		Get
			Return Me.GetTable(Of PurchaseRequisitionDetail)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseOrderDetails() As Global.System.Data.Linq.Table(Of PurchaseOrderDetail)
		Get
			Return Me.GetTable(Of PurchaseOrderDetail)
		End Get
	End Property
	
	Public ReadOnly Property ReceivedItemDetails() As Global.System.Data.Linq.Table(Of ReceivedItemDetail)
		Get
			Return Me.GetTable(Of ReceivedItemDetail)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseDetails() As Global.System.Data.Linq.Table(Of PurchaseDetail)
		Get
			Return Me.GetTable(Of PurchaseDetail)
		End Get
	End Property
	
	Public ReadOnly Property ReceivingDetails() As Global.System.Data.Linq.Table(Of ReceivingDetail)
		Get
			Return Me.GetTable(Of ReceivingDetail)
		End Get
	End Property
	
	Public ReadOnly Property ReceivingDetails2s() As Global.System.Data.Linq.Table(Of ReceivingDetails2)
		Get
			Return Me.GetTable(Of ReceivingDetails2)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseReturnDetails() As Global.System.Data.Linq.Table(Of PurchaseReturnDetail)
		Get
			Return Me.GetTable(Of PurchaseReturnDetail)
		End Get
	End Property
	
	Public ReadOnly Property SupplierPaymentDiscounts() As Global.System.Data.Linq.Table(Of SupplierPaymentDiscount)
		Get
			Return Me.GetTable(Of SupplierPaymentDiscount)
		End Get
	End Property
	
	Public ReadOnly Property CustomerPaymentDiscounts() As Global.System.Data.Linq.Table(Of CustomerPaymentDiscount)
		Get
			Return Me.GetTable(Of CustomerPaymentDiscount)
		End Get
	End Property
	
	Public ReadOnly Property CustomerPaymentDetails() As Global.System.Data.Linq.Table(Of CustomerPaymentDetail)
		Get
			Return Me.GetTable(Of CustomerPaymentDetail)
		End Get
	End Property
	
	Public ReadOnly Property SupplierPaymentDetails() As Global.System.Data.Linq.Table(Of SupplierPaymentDetail)
		Get
			Return Me.GetTable(Of SupplierPaymentDetail)
		End Get
	End Property
	
	Public ReadOnly Property RoleAdvanceReports() As Global.System.Data.Linq.Table(Of RoleAdvanceReport)
		Get
			Return Me.GetTable(Of RoleAdvanceReport)
		End Get
	End Property
	
	Public ReadOnly Property AdvanceReports() As Global.System.Data.Linq.Table(Of AdvanceReport)
		Get
			Return Me.GetTable(Of AdvanceReport)
		End Get
	End Property
	
	Public ReadOnly Property RoleBranches() As Global.System.Data.Linq.Table(Of RoleBranch)
		Get
			Return Me.GetTable(Of RoleBranch)
		End Get
	End Property
	
	Public ReadOnly Property JournalVouchers() As Global.System.Data.Linq.Table(Of JournalVoucher)
		Get
			Return Me.GetTable(Of JournalVoucher)
		End Get
	End Property
	
	Public ReadOnly Property Budgets() As Global.System.Data.Linq.Table(Of Budget)
		Get
			Return Me.GetTable(Of Budget)
		End Get
	End Property
	
	Public ReadOnly Property OtherPayments() As Global.System.Data.Linq.Table(Of OtherPayment)
		Get
			Return Me.GetTable(Of OtherPayment)
		End Get
	End Property
	
	Public ReadOnly Property OtherDeposits() As Global.System.Data.Linq.Table(Of OtherDeposit)
		Get
			Return Me.GetTable(Of OtherDeposit)
		End Get
	End Property
	
	Public ReadOnly Property Adjustments() As Global.System.Data.Linq.Table(Of Adjustment)
		Get
			Return Me.GetTable(Of Adjustment)
		End Get
	End Property
	
	Public ReadOnly Property CustomerDownPayments() As Global.System.Data.Linq.Table(Of CustomerDownPayment)
		Get
			Return Me.GetTable(Of CustomerDownPayment)
		End Get
	End Property
	
	Public ReadOnly Property SalesQuotations() As Global.System.Data.Linq.Table(Of SalesQuotation)
		Get
			Return Me.GetTable(Of SalesQuotation)
		End Get
	End Property
	
	Public ReadOnly Property Shippings2s() As Global.System.Data.Linq.Table(Of Shippings2)
		Get
			Return Me.GetTable(Of Shippings2)
		End Get
	End Property
	
	Public ReadOnly Property SalesReturns() As Global.System.Data.Linq.Table(Of SalesReturn)
		Get
			Return Me.GetTable(Of SalesReturn)
		End Get
	End Property
	
	Public ReadOnly Property CustomerPayments() As Global.System.Data.Linq.Table(Of CustomerPayment)
		Get
			Return Me.GetTable(Of CustomerPayment)
		End Get
	End Property
	
	Public ReadOnly Property SupplierDownPayments() As Global.System.Data.Linq.Table(Of SupplierDownPayment)
		Get
			Return Me.GetTable(Of SupplierDownPayment)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseRequisitions() As Global.System.Data.Linq.Table(Of PurchaseRequisition)
		Get
			Return Me.GetTable(Of PurchaseRequisition)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseOrders() As Global.System.Data.Linq.Table(Of PurchaseOrder)
		Get
			Return Me.GetTable(Of PurchaseOrder)
		End Get
	End Property
	
	Public ReadOnly Property ReceivedItems() As Global.System.Data.Linq.Table(Of ReceivedItem)
		Get
			Return Me.GetTable(Of ReceivedItem)
		End Get
	End Property
	
	Public ReadOnly Property Receivings2s() As Global.System.Data.Linq.Table(Of Receivings2)
		Get
			Return Me.GetTable(Of Receivings2)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseReturns() As Global.System.Data.Linq.Table(Of PurchaseReturn)
		Get
			Return Me.GetTable(Of PurchaseReturn)
		End Get
	End Property
	
	Public ReadOnly Property SupplierPayments() As Global.System.Data.Linq.Table(Of SupplierPayment)
		Get
			Return Me.GetTable(Of SupplierPayment)
		End Get
	End Property
	
	Public ReadOnly Property Recurrings() As Global.System.Data.Linq.Table(Of Recurring)
		Get
			Return Me.GetTable(Of Recurring)
		End Get
	End Property
	
	Public ReadOnly Property Productions() As Global.System.Data.Linq.Table(Of Production)
		Get
			Return Me.GetTable(Of Production)
		End Get
	End Property
	
	Public ReadOnly Property ConvertionCosts() As Global.System.Data.Linq.Table(Of ConvertionCost)
		Get
			Return Me.GetTable(Of ConvertionCost)
		End Get
	End Property
	
	Public ReadOnly Property BillOfMaterials() As Global.System.Data.Linq.Table(Of BillOfMaterial)
		Get
			Return Me.GetTable(Of BillOfMaterial)
		End Get
	End Property
	
	Public ReadOnly Property WorkOrders() As Global.System.Data.Linq.Table(Of WorkOrder)
		Get
			Return Me.GetTable(Of WorkOrder)
		End Get
	End Property
	
	Public ReadOnly Property MaterialReleases() As Global.System.Data.Linq.Table(Of MaterialRelease)
		Get
			Return Me.GetTable(Of MaterialRelease)
		End Get
	End Property
	
	Public ReadOnly Property MaterialResults() As Global.System.Data.Linq.Table(Of MaterialResult)
		Get
			Return Me.GetTable(Of MaterialResult)
		End Get
	End Property
	
	Public ReadOnly Property InvoiceTemplates() As Global.System.Data.Linq.Table(Of InvoiceTemplate)
		Get
			Return Me.GetTable(Of InvoiceTemplate)
		End Get
	End Property
	
	Public ReadOnly Property PriceTypes() As Global.System.Data.Linq.Table(Of PriceType)
		Get
			Return Me.GetTable(Of PriceType)
		End Get
	End Property
	
	Public ReadOnly Property SalesPriceSchedules() As Global.System.Data.Linq.Table(Of SalesPriceSchedule)
		Get
			Return Me.GetTable(Of SalesPriceSchedule)
		End Get
	End Property
	
	Public ReadOnly Property PurchasePriceSchedules() As Global.System.Data.Linq.Table(Of PurchasePriceSchedule)
		Get
			Return Me.GetTable(Of PurchasePriceSchedule)
		End Get
	End Property
	
	Public ReadOnly Property ChangeSNs() As Global.System.Data.Linq.Table(Of ChangeSN)
		Get
			Return Me.GetTable(Of ChangeSN)
		End Get
	End Property
	
	Public ReadOnly Property ChangeSNDetails() As Global.System.Data.Linq.Table(Of ChangeSNDetail)
		Get
			Return Me.GetTable(Of ChangeSNDetail)
		End Get
	End Property
	
	Public ReadOnly Property UserLogs() As Global.System.Data.Linq.Table(Of UserLog)
		Get
			Return Me.GetTable(Of UserLog)
		End Get
	End Property
	
	Public ReadOnly Property JournalTemplateDetails() As Global.System.Data.Linq.Table(Of JournalTemplateDetail)
		Get
			Return Me.GetTable(Of JournalTemplateDetail)
		End Get
	End Property
	
	Public ReadOnly Property SalesReturnDetails() As Global.System.Data.Linq.Table(Of SalesReturnDetail)
		Get
			Return Me.GetTable(Of SalesReturnDetail)
		End Get
	End Property
	
	Public ReadOnly Property JournalTemplates() As Global.System.Data.Linq.Table(Of JournalTemplate)
		Get
			Return Me.GetTable(Of JournalTemplate)
		End Get
	End Property
	
	Public ReadOnly Property EFakturs() As Global.System.Data.Linq.Table(Of EFaktur)
		Get
			Return Me.GetTable(Of EFaktur)
		End Get
	End Property
	
	Public ReadOnly Property EFakturPajakMasukDocumentTypes() As Global.System.Data.Linq.Table(Of EFakturPajakMasukDocumentType)
		Get
			Return Me.GetTable(Of EFakturPajakMasukDocumentType)
		End Get
	End Property
	
	Public ReadOnly Property EFakturPajakKeluars() As Global.System.Data.Linq.Table(Of EFakturPajakKeluar)
		Get
			Return Me.GetTable(Of EFakturPajakKeluar)
		End Get
	End Property
	
	Public ReadOnly Property EFakturPajakMasuks() As Global.System.Data.Linq.Table(Of EFakturPajakMasuk)
		Get
			Return Me.GetTable(Of EFakturPajakMasuk)
		End Get
	End Property
	
	Public ReadOnly Property EFakturPajakKeluarDocumentTypes() As Global.System.Data.Linq.Table(Of EFakturPajakKeluarDocumentType)
		Get
			Return Me.GetTable(Of EFakturPajakKeluarDocumentType)
		End Get
	End Property
	
	Public ReadOnly Property Purchases() As Global.System.Data.Linq.Table(Of Purchase)
		Get
			Return Me.GetTable(Of Purchase)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771s() As Global.System.Data.Linq.Table(Of SPT1771)
		Get
			Return Me.GetTable(Of SPT1771)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771Is() As Global.System.Data.Linq.Table(Of SPT1771I)
		Get
			Return Me.GetTable(Of SPT1771I)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771IAccounts() As Global.System.Data.Linq.Table(Of SPT1771IAccount)
		Get
			Return Me.GetTable(Of SPT1771IAccount)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771IIs() As Global.System.Data.Linq.Table(Of SPT1771II)
		Get
			Return Me.GetTable(Of SPT1771II)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771IIAccounts() As Global.System.Data.Linq.Table(Of SPT1771IIAccount)
		Get
			Return Me.GetTable(Of SPT1771IIAccount)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771IIIs() As Global.System.Data.Linq.Table(Of SPT1771III)
		Get
			Return Me.GetTable(Of SPT1771III)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771IVBagianAs() As Global.System.Data.Linq.Table(Of SPT1771IVBagianA)
		Get
			Return Me.GetTable(Of SPT1771IVBagianA)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771IVBagianBs() As Global.System.Data.Linq.Table(Of SPT1771IVBagianB)
		Get
			Return Me.GetTable(Of SPT1771IVBagianB)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771VBagianAs() As Global.System.Data.Linq.Table(Of SPT1771VBagianA)
		Get
			Return Me.GetTable(Of SPT1771VBagianA)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771VBagianBs() As Global.System.Data.Linq.Table(Of SPT1771VBagianB)
		Get
			Return Me.GetTable(Of SPT1771VBagianB)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771VIBagianAs() As Global.System.Data.Linq.Table(Of SPT1771VIBagianA)
		Get
			Return Me.GetTable(Of SPT1771VIBagianA)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771VIBagianBs() As Global.System.Data.Linq.Table(Of SPT1771VIBagianB)
		Get
			Return Me.GetTable(Of SPT1771VIBagianB)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771VIBagianCs() As Global.System.Data.Linq.Table(Of SPT1771VIBagianC)
		Get
			Return Me.GetTable(Of SPT1771VIBagianC)
		End Get
	End Property
	
	Public ReadOnly Property SPTBatasanPenghasilanKenaPajaks() As Global.System.Data.Linq.Table(Of SPTBatasanPenghasilanKenaPajak)
		Get
			Return Me.GetTable(Of SPTBatasanPenghasilanKenaPajak)
		End Get
	End Property
	
	Public ReadOnly Property SPT1771IDetails() As Global.System.Data.Linq.Table(Of SPT1771IDetail)
		Get
			Return Me.GetTable(Of SPT1771IDetail)
		End Get
	End Property
	
	Public ReadOnly Property SPTP1771Details() As Global.System.Data.Linq.Table(Of SPTP1771Detail)
		Get
			Return Me.GetTable(Of SPTP1771Detail)
		End Get
	End Property
	
	Public ReadOnly Property SPTKoreksiFiskals() As Global.System.Data.Linq.Table(Of SPTKoreksiFiskal)
		Get
			Return Me.GetTable(Of SPTKoreksiFiskal)
		End Get
	End Property
	
	Public ReadOnly Property SPTAktivaTetaps() As Global.System.Data.Linq.Table(Of SPTAktivaTetap)
		Get
			Return Me.GetTable(Of SPTAktivaTetap)
		End Get
	End Property
	
	Public ReadOnly Property SPTs() As Global.System.Data.Linq.Table(Of SPT)
		Get
			Return Me.GetTable(Of SPT)
		End Get
	End Property
	
	Public ReadOnly Property COGSAverages() As Global.System.Data.Linq.Table(Of COGSAverage)
		Get
			Return Me.GetTable(Of COGSAverage)
		End Get
	End Property
	
	Public ReadOnly Property FilterJVMethods() As Global.System.Data.Linq.Table(Of FilterJVMethod)
		Get
			Return Me.GetTable(Of FilterJVMethod)
		End Get
	End Property
	
	Public ReadOnly Property FilterReportMethods() As Global.System.Data.Linq.Table(Of FilterReportMethod)
		Get
			Return Me.GetTable(Of FilterReportMethod)
		End Get
	End Property
	
	Public ReadOnly Property OtherDepositImages() As Global.System.Data.Linq.Table(Of OtherDepositImage)
		Get
			Return Me.GetTable(Of OtherDepositImage)
		End Get
	End Property
	
	Public ReadOnly Property OtherPaymentImages() As Global.System.Data.Linq.Table(Of OtherPaymentImage)
		Get
			Return Me.GetTable(Of OtherPaymentImage)
		End Get
	End Property
	
	Public ReadOnly Property JournalVoucherImages() As Global.System.Data.Linq.Table(Of JournalVoucherImage)
		Get
			Return Me.GetTable(Of JournalVoucherImage)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrderComments() As Global.System.Data.Linq.Table(Of ServiceWorkOrderComment)
		Get
			Return Me.GetTable(Of ServiceWorkOrderComment)
		End Get
	End Property
	
	Public ReadOnly Property ServiceWorkOrders() As Global.System.Data.Linq.Table(Of ServiceWorkOrder)
		Get
			Return Me.GetTable(Of ServiceWorkOrder)
		End Get
	End Property
	
	Public ReadOnly Property TicketFavourites() As Global.System.Data.Linq.Table(Of TicketFavourite)
		Get
			Return Me.GetTable(Of TicketFavourite)
		End Get
	End Property
	
	Public ReadOnly Property Categories() As Global.System.Data.Linq.Table(Of Category)
		Get
			Return Me.GetTable(Of Category)
		End Get
	End Property
	
	Public ReadOnly Property TicketReponses() As Global.System.Data.Linq.Table(Of TicketReponse)
		Get
			Return Me.GetTable(Of TicketReponse)
		End Get
	End Property
	
	Public ReadOnly Property NewsSourceTypes() As Global.System.Data.Linq.Table(Of NewsSourceType)
		Get
			Return Me.GetTable(Of NewsSourceType)
		End Get
	End Property
	
	Public ReadOnly Property Technicians() As Global.System.Data.Linq.Table(Of Technician)
		Get
			Return Me.GetTable(Of Technician)
		End Get
	End Property
	
	Public ReadOnly Property Collectors() As Global.System.Data.Linq.Table(Of Collector)
		Get
			Return Me.GetTable(Of Collector)
		End Get
	End Property
	
	Public ReadOnly Property Suppliers() As Global.System.Data.Linq.Table(Of Supplier)
		Get
			Return Me.GetTable(Of Supplier)
		End Get
	End Property
	
	Public ReadOnly Property Salesmans() As Global.System.Data.Linq.Table(Of Salesman)
		Get
			Return Me.GetTable(Of Salesman)
		End Get
	End Property
	
	Public ReadOnly Property NewsSourceDetails() As Global.System.Data.Linq.Table(Of NewsSourceDetail)
		Get
			Return Me.GetTable(Of NewsSourceDetail)
		End Get
	End Property
	
	Public ReadOnly Property AllowedRoles() As Global.System.Data.Linq.Table(Of AllowedRole)
		Get
			Return Me.GetTable(Of AllowedRole)
		End Get
	End Property
	
	Public ReadOnly Property Roles() As Global.System.Data.Linq.Table(Of Role)
		Get
			Return Me.GetTable(Of Role)
		End Get
	End Property
	
	Public ReadOnly Property News() As Global.System.Data.Linq.Table(Of News)
		Get
			Return Me.GetTable(Of News)
		End Get
	End Property
	
	Public ReadOnly Property Users() As Global.System.Data.Linq.Table(Of User)
		Get
			Return Me.GetTable(Of User)
		End Get
	End Property
	
	Public ReadOnly Property Tickets() As Global.System.Data.Linq.Table(Of Ticket)
		Get
			Return Me.GetTable(Of Ticket)
		End Get
	End Property
	
	Public ReadOnly Property DeliveryOrders() As Global.System.Data.Linq.Table(Of DeliveryOrder)
		Get
			Return Me.GetTable(Of DeliveryOrder)
		End Get
	End Property
	
	Public ReadOnly Property Sales() As Global.System.Data.Linq.Table(Of Sales)
		Get
			Return Me.GetTable(Of Sales)
		End Get
	End Property
	
	Public ReadOnly Property SalesOrders() As Global.System.Data.Linq.Table(Of SalesOrder)
		Get
			Return Me.GetTable(Of SalesOrder)
		End Get
	End Property
	
	Public ReadOnly Property Products() As Global.System.Data.Linq.Table(Of Product)
		Get
			Return Me.GetTable(Of Product)
		End Get
	End Property
	
	Public ReadOnly Property FixedAssets() As Global.System.Data.Linq.Table(Of FixedAsset)
		Get
			Return Me.GetTable(Of FixedAsset)
		End Get
	End Property
	
	Public ReadOnly Property AccountHistories() As Global.System.Data.Linq.Table(Of AccountHistory)
		Get
			Return Me.GetTable(Of AccountHistory)
		End Get
	End Property
	
	Public ReadOnly Property ItemTransferIns() As Global.System.Data.Linq.Table(Of ItemTransferIn)
		Get
			Return Me.GetTable(Of ItemTransferIn)
		End Get
	End Property
	
	Public ReadOnly Property ItemTransferOuts() As Global.System.Data.Linq.Table(Of ItemTransferOut)
		Get
			Return Me.GetTable(Of ItemTransferOut)
		End Get
	End Property
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadAdjustment")>  _
	Public Function SPLoadAdjustment(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="AdjustmentNo", DbType:="Char(10)")> ByVal adjustmentNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadAdjustmentResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), adjustmentNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadAdjustmentResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadSales")>  _
	Public Function SPLoadSales(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="SalesNo", DbType:="Char(10)")> ByVal salesNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadSalesResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), salesNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadSalesResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadServiceWorkOrder")>  _
	Public Function SPLoadServiceWorkOrder(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="ServiceWorkOrderNo", DbType:="Char(10)")> ByVal serviceWorkOrderNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadServiceWorkOrderResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), serviceWorkOrderNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadServiceWorkOrderResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadPurchase")>  _
	Public Function SPLoadPurchase(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="PurchaseNo", DbType:="Char(10)")> ByVal purchaseNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadPurchaseResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), purchaseNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadPurchaseResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadPurchaseOrder")>  _
	Public Function SPLoadPurchaseOrder(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="PurchaseOrderNo", DbType:="Char(10)")> ByVal purchaseOrderNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadPurchaseOrderResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), purchaseOrderNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadPurchaseOrderResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadReceivedItems")>  _
	Public Function SPLoadReceivedItems(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="ReceiptNo", DbType:="Char(10)")> ByVal receiptNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadReceivedItemsResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), receiptNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadReceivedItemsResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadSalesOrder")>  _
	Public Function SPLoadSalesOrder(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="SalesOrderNo", DbType:="Char(10)")> ByVal salesOrderNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadSalesOrderResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), salesOrderNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadSalesOrderResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadDeliveryOrder")>  _
	Public Function SPLoadDeliveryOrder(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="DeliveryOrderNo", DbType:="Char(10)")> ByVal deliveryOrderNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadDeliveryOrderResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), deliveryOrderNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadDeliveryOrderResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadSalesQuotation")>  _
	Public Function SPLoadSalesQuotation(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="SalesQuotationNo", DbType:="Char(10)")> ByVal salesQuotationNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadSalesQuotationResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), salesQuotationNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadSalesQuotationResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadPurchaseRequisition")>  _
	Public Function SPLoadPurchaseRequisition(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="PurchaseRequisitionNo", DbType:="Char(10)")> ByVal purchaseRequisitionNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadPurchaseRequisitionResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), purchaseRequisitionNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadPurchaseRequisitionResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadSalesReturn")>  _
	Public Function SPLoadSalesReturn(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="SalesReturnNo", DbType:="Char(10)")> ByVal salesReturnNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadSalesReturnResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), salesReturnNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadSalesReturnResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadPurchaseReturn")>  _
	Public Function SPLoadPurchaseReturn(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="PurchaseReturnNo", DbType:="Char(10)")> ByVal purchaseReturnNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadPurchaseReturnResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), purchaseReturnNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadPurchaseReturnResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadShipping2")>  _
	Public Function SPLoadShipping2(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="ShippingNo", DbType:="Char(10)")> ByVal shippingNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadShipping2Result)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), shippingNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadShipping2Result))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadReceiving2")>  _
	Public Function SPLoadReceiving2(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="ReceivingNo", DbType:="Char(10)")> ByVal receivingNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadReceiving2Result)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), receivingNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadReceiving2Result))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadSupplierPayment")>  _
	Public Function SPLoadSupplierPayment(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="SupplierPaymentNo", DbType:="Char(10)")> ByVal supplierPaymentNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadSupplierPaymentResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), supplierPaymentNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadSupplierPaymentResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadCutomerPayment")>  _
	Public Function SPLoadCutomerPayment(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="CustomerPaymentNo", DbType:="Char(10)")> ByVal customerPaymentNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadCutomerPaymentResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), customerPaymentNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadCutomerPaymentResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadProduction")>  _
	Public Function SPLoadProduction(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="ProductionNo", DbType:="Char(10)")> ByVal productionNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadProductionResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), productionNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadProductionResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadBOM")>  _
	Public Function SPLoadBOM(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="BOMNo", DbType:="Char(10)")> ByVal bOMNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadBOMResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), bOMNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadBOMResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadWorkOrder")>  _
	Public Function SPLoadWorkOrder(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="WorkOrderNo", DbType:="Char(10)")> ByVal workOrderNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadWorkOrderResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), workOrderNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadWorkOrderResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadMaterialRelease")>  _
	Public Function SPLoadMaterialRelease(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="MaterialReleaseNo", DbType:="Char(10)")> ByVal materialReleaseNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadMaterialReleaseResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), materialReleaseNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadMaterialReleaseResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadMaterialResult")>  _
	Public Function SPLoadMaterialResult(<Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="Char(10)")> ByVal materialResultNo As String) As Global.System.Data.Linq.ISingleResult(Of SPLoadMaterialResultResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), materialResultNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadMaterialResultResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadPOSSales")>  _
	Public Function SPLoadPOSSales(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="PossalesNo", DbType:="BigInt")> ByVal possalesNo As System.Nullable(Of Long)) As Global.System.Data.Linq.ISingleResult(Of SPLoadPOSSalesResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), possalesNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoadPOSSalesResult))
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLogin")>  _
	Public Function SPLogin(<Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="Username", DbType:="VarChar(100)")> ByVal username As String, <Global.System.Data.Linq.Mapping.ParameterAttribute(Name:="Password", DbType:="VarChar(200)")> ByVal password As String) As Global.System.Data.Linq.ISingleResult(Of SPLoginResult)
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), username, password)
		Return CType(result.ReturnValue,Global.System.Data.Linq.ISingleResult(Of SPLoginResult))
	End Function
End Class
