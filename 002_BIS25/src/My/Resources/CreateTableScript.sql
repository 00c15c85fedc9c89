-- Tables of the LINQ to SQL mappings of 001_ZENTAVIO: every TableAttribute with its ColumnAttribute columns
-- (DbType as the mapping gives it, primary keys from IsPrimaryKey, identity from IsDbGenerated).

CREATE TABLE [dbo].[AccountHistories] (
    [AccountHistoryNo] Char(18) NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [CostCenterNo] Int,
    [SourceNo] TinyInt NOT NULL,
    [OtherNo] Char(10),
    [RefNo] Char(10) NOT NULL,
    [RefID] VarChar(100) NOT NULL,
    [RefDate] Date NOT NULL,
    [ReconciledDate] Date,
    [ChequeNo] VarChar(50),
    [ChequeDate] Date,
    [JournalVoucherDetailNo] Char(15),
    [Description] Text,
    [Rate] Money NOT NULL,
    [Debit] Money NOT NULL,
    [Credit] Money NOT NULL,
    [RefDetailNo] Char(15),
    [BranchNo] Int,
    CONSTRAINT [PK_AccountHistories] PRIMARY KEY ([AccountHistoryNo])
)
GO

CREATE TABLE [dbo].[Accounts] (
    [AccountNo] Char(10) NOT NULL,
    [AccountID] VarChar(100) NOT NULL,
    [AccountTypeNo] TinyInt NOT NULL,
    [AccountName] VarChar(100) NOT NULL,
    [ParentAccountNo] Char(10),
    [IsSuspended] Bit NOT NULL,
    [IsFiscal] Bit NOT NULL,
    [Description] VarChar(MAX) NOT NULL,
    [OpeningBalance] Money NOT NULL,
    [OpeningDate] Date,
    [TotalChild] Int NOT NULL,
    [LevelNo] Int NOT NULL,
    [Balance] Money NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [IsProduction] Bit NOT NULL,
    [CashBank] TinyInt NOT NULL,
    CONSTRAINT [PK_Accounts] PRIMARY KEY ([AccountNo])
)
GO

CREATE TABLE [dbo].[AccountTypes] (
    [AccountTypeNo] TinyInt NOT NULL,
    [AccountTypeNameIDN] VarChar(100) NOT NULL,
    [AccountTypeNameEN] VarChar(100) NOT NULL,
    CONSTRAINT [PK_AccountTypes] PRIMARY KEY ([AccountTypeNo])
)
GO

CREATE TABLE [dbo].[Actions] (
    [ActionNo] Int NOT NULL,
    [ActionName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_Actions] PRIMARY KEY ([ActionNo])
)
GO

CREATE TABLE [dbo].[Adjustment] (
    [AdjustmentNo] Char(10) NOT NULL,
    [AdjustmentID] VarChar(100) NOT NULL,
    [AdjustmentDate] Date NOT NULL,
    [IsPositive] Bit NOT NULL,
    [AdjustmentAccountNo] Char(10),
    [Description] Text,
    [Total] Money NOT NULL,
    [IsClosed] Bit NOT NULL,
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HasValidate] Bit NOT NULL,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    [BranchNo] Int,
    CONSTRAINT [PK_Adjustment] PRIMARY KEY ([AdjustmentNo])
)
GO

CREATE TABLE [dbo].[AdjustmentDetailCombinations] (
    [AdjustmentDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [AdjustmentNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_AdjustmentDetailCombinations] PRIMARY KEY ([AdjustmentDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[AdjustmentDetails] (
    [AdjustmentDetailNo] Char(15) NOT NULL,
    [ParentAdjustmentDetailNo] Char(15),
    [AdjustmentNo] Char(10) NOT NULL,
    [ItemTransferOutDetaillNo] Char(15),
    [ItemTransferOutNo] Char(10),
    [InventoryAccountNo] Char(10),
    [GoodsInTransitAccountNo] Char(10),
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [Price] Money NOT NULL,
    [Total] Money NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [ProductSerialNumberNo] Char(10),
    CONSTRAINT [PK_AdjustmentDetails] PRIMARY KEY ([AdjustmentDetailNo])
)
GO

CREATE TABLE [dbo].[AdjustmentDetailVouchers] (
    [AdjustmentDetailNo] Char(15) NOT NULL,
    [VoucherNo] BigInt NOT NULL,
    [AdjustmentNo] Char(10) NOT NULL,
    CONSTRAINT [PK_AdjustmentDetailVouchers] PRIMARY KEY ([AdjustmentDetailNo], [VoucherNo])
)
GO

CREATE TABLE [dbo].[AdjustmentSN] (
    [AdjustmentDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [AdjustmentNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_AdjustmentSN] PRIMARY KEY ([AdjustmentDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[AdvanceReports] (
    [AdvanceReportNo] Int NOT NULL,
    [AdvanceReportName] VarChar(100) NOT NULL,
    [AdvanceReportXML] Xml NOT NULL,
    [QueryID] Int NOT NULL,
    [ReportFile] Xml,
    [IsPivot] Bit NOT NULL,
    [PivotFile] Xml,
    [ChartTypeNo] Int,
    [IsShowChartLabel] Bit NOT NULL,
    CONSTRAINT [PK_AdvanceReports] PRIMARY KEY ([AdvanceReportNo])
)
GO

CREATE TABLE [dbo].[AllowedRoles] (
    [RoleNo] Int NOT NULL,
    [AllowedRoleNo] Int NOT NULL,
    CONSTRAINT [PK_AllowedRoles] PRIMARY KEY ([RoleNo], [AllowedRoleNo])
)
GO

CREATE TABLE [dbo].[Area] (
    [AreaNo] TinyInt NOT NULL,
    [AreaName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_Area] PRIMARY KEY ([AreaNo])
)
GO

CREATE TABLE [dbo].[AttributeDetails] (
    [AttributeDetailNo] Int NOT NULL,
    [AttributeNo] Int NOT NULL,
    [AttributeValue] VarChar(50) NOT NULL,
    CONSTRAINT [PK_AttributeDetails] PRIMARY KEY ([AttributeDetailNo])
)
GO

CREATE TABLE [dbo].[Attributes] (
    [AttributeNo] Int NOT NULL,
    [AttributeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_Attributes] PRIMARY KEY ([AttributeNo])
)
GO

CREATE TABLE [dbo].[Banks] (
    [BankNo] TinyInt NOT NULL,
    [BankName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_Banks] PRIMARY KEY ([BankNo])
)
GO

CREATE TABLE [dbo].[BillOfMaterialCost] (
    [BillOfMaterialCostDetailNo] Char(15) NOT NULL,
    [BillOfMaterialNo] Char(10) NOT NULL,
    [ConvertionCostNo] Char(5) NOT NULL,
    [Hour] Decimal(18,5) NOT NULL,
    [Cost] Money NOT NULL,
    [TotalCost] Money NOT NULL,
    CONSTRAINT [PK_BillOfMaterialCost] PRIMARY KEY ([BillOfMaterialCostDetailNo])
)
GO

CREATE TABLE [dbo].[BillOfMaterialDetails] (
    [BillOfMaterialDetailNo] Char(15) NOT NULL,
    [BillOfMaterialNo] Char(10) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3),
    [WarehouseNo] Char(5) NOT NULL,
    CONSTRAINT [PK_BillOfMaterialDetails] PRIMARY KEY ([BillOfMaterialDetailNo])
)
GO

CREATE TABLE [dbo].[BillOfMaterials] (
    [BillOfMaterialNo] Char(10) NOT NULL,
    [BillOfMaterialID] VarChar(100) NOT NULL,
    [BillOfMaterialTitle] VarChar(100) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [IsSuspended] Bit NOT NULL,
    [TotalPrint] Int NOT NULL,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_BillOfMaterials] PRIMARY KEY ([BillOfMaterialNo])
)
GO

CREATE TABLE [dbo].[Branches] (
    [BranchNo] Int NOT NULL,
    [BranchName] VarChar(250) NOT NULL,
    [CityNo] Int NOT NULL,
    [ProvinceNo] Int NOT NULL,
    [CountryNo] Int NOT NULL,
    [Address] VarChar(200),
    [Phone] VarChar(100),
    [Telephone] VarChar(100),
    [DefaultSalesLevelPrice] Int,
    [RegionNo] Int,
    CONSTRAINT [PK_Branches] PRIMARY KEY ([BranchNo])
)
GO

CREATE TABLE [dbo].[Brands] (
    [BrandNo] Int NOT NULL,
    [BrandName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_Brands] PRIMARY KEY ([BrandNo])
)
GO

CREATE TABLE [dbo].[BudgetDetails] (
    [BudgetDetailNo] Char(15) NOT NULL,
    [BudgetNo] Char(10) NOT NULL,
    [Year] Int NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    CONSTRAINT [PK_BudgetDetails] PRIMARY KEY ([BudgetDetailNo])
)
GO

CREATE TABLE [dbo].[BudgetPeriods] (
    [BudgetPeriodeNo] Char(20) NOT NULL,
    [BudgetNo] Char(10) NOT NULL,
    [BudgetDetailNo] Char(15) NOT NULL,
    [PeriodeNo] SmallInt NOT NULL,
    [Amount] Money NOT NULL,
    CONSTRAINT [PK_BudgetPeriods] PRIMARY KEY ([BudgetPeriodeNo])
)
GO

CREATE TABLE [dbo].[Budgets] (
    [BudgetNo] Char(10) NOT NULL,
    [BudgetID] VarChar(100) NOT NULL,
    [IsConsolidation] Bit NOT NULL,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(50) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(50) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_Budgets] PRIMARY KEY ([BudgetNo])
)
GO

CREATE TABLE [dbo].[CallArrivedStatus] (
    [CallArrivedStatusNo] TinyInt NOT NULL,
    [CallArrivedStatusName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_CallArrivedStatus] PRIMARY KEY ([CallArrivedStatusNo])
)
GO

CREATE TABLE [dbo].[CashDrawerHistories] (
    [CashDrawerHistoryID] BigInt NOT NULL,
    [UserName] VarChar(50) NOT NULL,
    [POSNo] VarChar(50) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    CONSTRAINT [PK_CashDrawerHistories] PRIMARY KEY ([CashDrawerHistoryID])
)
GO

CREATE TABLE [dbo].[Categories] (
    [CategoryNo] Int NOT NULL,
    [CategoryName] VarChar(100) NOT NULL,
    [ShowOnPOSCafe] Bit NOT NULL,
    [ParentCategoryNo] Int,
    [TotalChild] Int NOT NULL,
    [LevelNo] Int NOT NULL,
    [FileName] VarChar(50),
    [ShowOnWeb] Bit NOT NULL,
    [UsePOSPrinter] Bit NOT NULL,
    [PrinterNo] Int,
    [PrintPosTypeNo] TinyInt,
    [ShowOnTicket] Bit NOT NULL,
    [CategoryType] TinyInt,
    CONSTRAINT [PK_Categories] PRIMARY KEY ([CategoryNo])
)
GO

CREATE TABLE [dbo].[CategoryLanguages] (
    [CategoryNo] Int NOT NULL,
    [LanguageNo] TinyInt NOT NULL,
    [CategoryName] NVarChar(250) NOT NULL,
    CONSTRAINT [PK_CategoryLanguages] PRIMARY KEY ([CategoryNo], [LanguageNo])
)
GO

CREATE TABLE [dbo].[ChangeSN] (
    [ChangeSNNo] Char(10) NOT NULL,
    [ChangeSNID] Char(100) NOT NULL,
    [ChangeSNDate] Date NOT NULL,
    [Remarks] Text NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_ChangeSN] PRIMARY KEY ([ChangeSNNo])
)
GO

CREATE TABLE [dbo].[ChangeSNDetail] (
    [ChangeSNDetailNo] Char(15) NOT NULL,
    [ChangeSNNo] Char(10) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [OldProductSerialNumberID] VarChar(200) NOT NULL,
    [NewProductSerialNumberID] VarChar(200) NOT NULL,
    [OrderNo] Int NOT NULL,
    [Remarks] Text NOT NULL,
    CONSTRAINT [PK_ChangeSNDetail] PRIMARY KEY ([ChangeSNDetailNo])
)
GO

CREATE TABLE [dbo].[ChatHistories] (
    [No] BigInt NOT NULL IDENTITY,
    [ChatDate] DateTime NOT NULL,
    [FromUserName] VarChar(100) NOT NULL,
    [ToUserName] VarChar(100) NOT NULL,
    [Message] Text NOT NULL,
    CONSTRAINT [PK_ChatHistories] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[CheckIn] (
    [No] BigInt NOT NULL,
    [CustomerNo] Char(10) NOT NULL,
    [CheckInTime] DateTime NOT NULL,
    [CheckOutTime] DateTime,
    CONSTRAINT [PK_CheckIn] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[Cities] (
    [CityNo] Int NOT NULL,
    [CityName] VarChar(250) NOT NULL,
    CONSTRAINT [PK_Cities] PRIMARY KEY ([CityNo])
)
GO

CREATE TABLE [dbo].[COGSAverage] (
    [No] BigInt NOT NULL IDENTITY,
    [SourceNo] TinyInt NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [OrderNo] Int NOT NULL,
    [RefNo] Char(10) NOT NULL,
    [RefID] VarChar(100) NOT NULL,
    [RefDetailNo] Char(15) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [RefDate] Date NOT NULL,
    [QtyIn] Decimal(18,5) NOT NULL,
    [QtyOut] Decimal(18,5) NOT NULL,
    [QtyLeft] Decimal(18,5) NOT NULL,
    [BasePrice] Money NOT NULL,
    [SellPrice] Money NOT NULL,
    [TotalIn] Money NOT NULL,
    [TotalOut] Money NOT NULL,
    [COGS] Money NOT NULL,
    [Remarks] VarChar(MAX),
    [RefName] VarChar(MAX),
    [TotalBalance] Money,
    CONSTRAINT [PK_COGSAverage] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[COGSFIFO] (
    [FIFONo] BigInt NOT NULL,
    [SourceNo] TinyInt NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [OrderNo] Int NOT NULL,
    [RefNo] Char(10) NOT NULL,
    [RefDetailNo] Char(15) NOT NULL,
    [RefID] VarChar(100) NOT NULL,
    [RefDate] Date NOT NULL,
    [QtyIn] Decimal(18,5) NOT NULL,
    [QtyLeft] Decimal(18,5) NOT NULL,
    [BasePrice] Money NOT NULL,
    [TotalIn] Money NOT NULL,
    [QtyOut] Decimal(18,5) NOT NULL,
    [SellPrice] Money NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [TotalOut] Money NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [TotalValue] Money NOT NULL,
    [DeliveryOrderNo] Char(10),
    [DeliveryOrderDetailNo] Char(15),
    [ReceiptDetailNo] Char(15),
    [IsError] Bit NOT NULL,
    [Remarks] VarChar(MAX),
    [RefName] VarChar(MAX),
    CONSTRAINT [PK_COGSFIFO] PRIMARY KEY ([FIFONo])
)
GO

CREATE TABLE [dbo].[COGSFIFOOutDetails] (
    [FIFOInNo] BigInt NOT NULL,
    [FIFOOutNo] BigInt NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [No] Int NOT NULL,
    [QtyAfter] Decimal(18,5) NOT NULL,
    [COGS] Money NOT NULL,
    [Balance] Money NOT NULL,
    [Description] VarChar(MAX),
    [RefDescription] VarChar(MAX),
    CONSTRAINT [PK_COGSFIFOOutDetails] PRIMARY KEY ([FIFOInNo], [FIFOOutNo])
)
GO

CREATE TABLE [dbo].[Collectors] (
    [CollectorNo] Char(10) NOT NULL,
    [CollectorID] VarChar(100) NOT NULL,
    [CollectorName] VarChar(100) NOT NULL,
    [Address] VarChar(200),
    [BirthDate] Date,
    [Phone] VarChar(15),
    [HP] VarChar(15),
    [Fax] VarChar(15),
    [Email] VarChar(100),
    [IsSuspended] Bit NOT NULL,
    [Commission] VarChar(50),
    [CommissionFormula] VarChar(MAX),
    [UseFormula] Bit NOT NULL,
    [UseDefaultFormula] Bit NOT NULL,
    [Description] Text,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_Collectors] PRIMARY KEY ([CollectorNo])
)
GO

CREATE TABLE [dbo].[ColumnDataType] (
    [ColumnDataTypeNo] TinyInt NOT NULL,
    [ColumnDataTypeName] VarChar(MAX) NOT NULL,
    CONSTRAINT [PK_ColumnDataType] PRIMARY KEY ([ColumnDataTypeNo])
)
GO

CREATE TABLE [dbo].[ColumnReferences] (
    [SourceNo] TinyInt NOT NULL,
    [OrderNo] Int NOT NULL,
    [ColumnName] VarChar(MAX) NOT NULL,
    [ColumnDataType] TinyInt NOT NULL,
    [InputTypeNo] TinyInt NOT NULL,
    [ComboValues] VarChar(MAX),
    CONSTRAINT [PK_ColumnReferences] PRIMARY KEY ([SourceNo], [OrderNo])
)
GO

CREATE TABLE [dbo].[ColumnReferencesValues] (
    [SourceNo] TinyInt NOT NULL,
    [OrderNo] Int NOT NULL,
    [RefNo] Char(10) NOT NULL,
    [Value] VarChar(MAX),
    CONSTRAINT [PK_ColumnReferencesValues] PRIMARY KEY ([SourceNo], [OrderNo], [RefNo])
)
GO

CREATE TABLE [dbo].[ColumnVisibility] (
    [TabSourceNo] Int NOT NULL,
    [ColumnName] VarChar(100) NOT NULL,
    [Caption] VarChar(100) NOT NULL,
    [DataType] VarChar(100) NOT NULL,
    [OrderNo] Int NOT NULL,
    [Width] Int NOT NULL,
    CONSTRAINT [PK_ColumnVisibility] PRIMARY KEY ([TabSourceNo], [ColumnName])
)
GO

CREATE TABLE [dbo].[CompanyProfile] (
    [ID] Int NOT NULL,
    [HeaderInformation] VarChar(100),
    [CompanyName] VarChar(100) NOT NULL,
    [FooterInformation] VarChar(100),
    [Address] VarChar(100),
    [FirstPhoneNumber] VarChar(100),
    [SecondPhoneNumber] VarChar(100),
    [ThirdPhoneNumber] VarChar(100),
    [FirstFaxNumber] VarChar(100),
    [SecondFaxNumber] VarChar(100),
    [ThirdFaxNumber] VarChar(100),
    [POBox] VarChar(50),
    [Email] VarChar(50),
    [WebAddress] VarChar(50),
    [Description] VarChar(200),
    [Logo] VarChar(250),
    [City] VarChar(100),
    [Country] VarChar(100),
    [NPWP] VarChar(100),
    [MerchantID] VarChar(100),
    CONSTRAINT [PK_CompanyProfile] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[ContactGroups] (
    [ContactNo] BigInt NOT NULL,
    [GroupNo] Int NOT NULL,
    CONSTRAINT [PK_ContactGroups] PRIMARY KEY ([ContactNo], [GroupNo])
)
GO

CREATE TABLE [dbo].[Contacts] (
    [ContactNo] BigInt NOT NULL,
    [ContactName] VarChar(100) NOT NULL,
    [PhoneNumber] VarChar(15) NOT NULL,
    [FileName] VarChar(250),
    [ContactSourceNo] TinyInt NOT NULL,
    [RefNo] VarChar(100),
    [IsDefault] Bit NOT NULL,
    CONSTRAINT [PK_Contacts] PRIMARY KEY ([ContactNo])
)
GO

CREATE TABLE [dbo].[ContactSources] (
    [ContactSourceNo] TinyInt NOT NULL,
    [ContactSourceName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_ContactSources] PRIMARY KEY ([ContactSourceNo])
)
GO

CREATE TABLE [dbo].[ConvertionCost] (
    [ConvertionCostNo] Char(5) NOT NULL,
    [ConvertionCostID] VarChar(100) NOT NULL,
    [ConvertionCostName] VarChar(100) NOT NULL,
    [IsSuspended] Bit NOT NULL,
    [CostValue] Money NOT NULL,
    [ExpenseAccountNo] Char(10) NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_ConvertionCost] PRIMARY KEY ([ConvertionCostNo])
)
GO

CREATE TABLE [dbo].[CostCenters] (
    [CostCenterNo] Int NOT NULL,
    [CostCenterName] VarChar(250) NOT NULL,
    CONSTRAINT [PK_CostCenters] PRIMARY KEY ([CostCenterNo])
)
GO

CREATE TABLE [dbo].[Countries] (
    [CountryNo] Int NOT NULL,
    [CountryName] VarChar(250) NOT NULL,
    CONSTRAINT [PK_Countries] PRIMARY KEY ([CountryNo])
)
GO

CREATE TABLE [dbo].[Currency] (
    [CurrencyNo] Int NOT NULL,
    [CurrencyName] VarChar(5) NOT NULL,
    [CurrencySymbol] VarChar(5) NOT NULL,
    [IsDefault] Bit NOT NULL,
    [SalesDPAccountNo] Char(10),
    [SalesReturnAccountNo] Char(10),
    [ForeignExchangeAccountNo] Char(10),
    [SalesDiscountAccountNo] Char(10),
    [ARAccountNo] Char(10),
    [FineAccountNo] Char(10),
    [FineDiscountAccountNo] Char(10),
    [PaymentDiscountAccountNo] Char(10),
    [PurchaseAccountNo] Char(10),
    [PurchaseReturnAccountNo] Char(10),
    [PurchaseDPAccountNo] Char(10),
    [PurchaseDiscountAccountNo] Char(10),
    CONSTRAINT [PK_Currency] PRIMARY KEY ([CurrencyNo])
)
GO

CREATE TABLE [dbo].[CustomerDetails] (
    [CustomerDetailNo] Char(15) NOT NULL,
    [CustomerNo] Char(10) NOT NULL,
    [FirstName] VarChar(100) NOT NULL,
    [LastName] VarChar(100) NOT NULL,
    [PostitionName] VarChar(100),
    [ContactBisnis1] VarChar(100),
    [ContactBisnis2] VarChar(100),
    [ContactExt1] VarChar(100),
    [ContactExt2] VarChar(100),
    [HP] VarChar(15),
    [Fax] VarChar(100),
    [Pager] VarChar(100),
    [PhoneHome] VarChar(100),
    [Email] VarChar(100),
    CONSTRAINT [PK_CustomerDetails] PRIMARY KEY ([CustomerDetailNo])
)
GO

CREATE TABLE [dbo].[CustomerDownPayments] (
    [CustomerDownPaymentNo] Char(10) NOT NULL,
    [CustomerDownPaymentID] VarChar(100) NOT NULL,
    [DownPaymentDate] Date NOT NULL,
    [CustomerNo] Char(10) NOT NULL,
    [TotalDP] Money NOT NULL,
    [BankAccountNo] Char(10) NOT NULL,
    [DPAccountNo] Char(10) NOT NULL,
    [CurrencyConvertion] Money NOT NULL,
    [ChequeNo] VarChar(50),
    [ChequeDate] Date,
    [IsChequeVoid] Bit NOT NULL,
    [ReconciledDate] Date,
    [DPLeft] Money NOT NULL,
    [ChequeAmount] Money,
    [TotalPrint] Int NOT NULL,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_CustomerDownPayments] PRIMARY KEY ([CustomerDownPaymentNo])
)
GO

CREATE TABLE [dbo].[CustomerFingers] (
    [CustomerNo] Char(10) NOT NULL,
    [DeviceNo] TinyInt NOT NULL,
    [FingerTypeNo] Int NOT NULL,
    [FingerTemplate] Image NOT NULL,
    CONSTRAINT [PK_CustomerFingers] PRIMARY KEY ([CustomerNo], [DeviceNo], [FingerTypeNo])
)
GO

CREATE TABLE [dbo].[CustomerLogs] (
    [CustomerLogNo] BigInt NOT NULL IDENTITY,
    [CustomerNo] Char(10) NOT NULL,
    [RefDate] DateTime NOT NULL,
    [RefNo] Char(10) NOT NULL,
    [RefID] VarChar(100) NOT NULL,
    [SourceNo] TinyInt NOT NULL,
    [Remarks] VarChar(MAX),
    CONSTRAINT [PK_CustomerLogs] PRIMARY KEY ([CustomerLogNo])
)
GO

CREATE TABLE [dbo].[CustomerPaymentDetails] (
    [CustomerPaymentDetailNo] Char(15) NOT NULL,
    [CustomerPaymentNo] Char(10) NOT NULL,
    [SalesNo] Char(10),
    [SalesReturnNo] Char(10),
    [SalesInstallmentNo] Char(15),
    [TermDiscountValue] Money NOT NULL,
    [TotalDP] Money NOT NULL,
    [Amount] Money NOT NULL,
    [TermDiscountPercentage] Decimal(18,5) NOT NULL,
    [FinePercentage] Decimal(18,5) NOT NULL,
    [Fine] Money NOT NULL,
    [FineDiscountPercentage] Decimal(18,5) NOT NULL,
    [FineDiscount] Money NOT NULL,
    [FinePaid] Money NOT NULL,
    [AmountPaid] Money NOT NULL,
    [TotalOtherDiscount] Money NOT NULL,
    CONSTRAINT [PK_CustomerPaymentDetails] PRIMARY KEY ([CustomerPaymentDetailNo])
)
GO

CREATE TABLE [dbo].[CustomerPaymentDiscounts] (
    [CustomerPaymentDiscountDetailNo] Char(15) NOT NULL,
    [CustomerPaymentNo] Char(10) NOT NULL,
    [SalesNo] Char(10) NOT NULL,
    [Amount] Money NOT NULL,
    [DiscountAccountNo] Char(10) NOT NULL,
    CONSTRAINT [PK_CustomerPaymentDiscounts] PRIMARY KEY ([CustomerPaymentDiscountDetailNo])
)
GO

CREATE TABLE [dbo].[CustomerPaymentDP] (
    [CustomerPaymentDPNo] Char(15) NOT NULL,
    [CustomerPaymentNo] Char(10) NOT NULL,
    [CustomerDownPaymentNo] Char(10) NOT NULL,
    [SalesNo] Char(10),
    [DPUsed] Money NOT NULL,
    [DPInput] Money NOT NULL,
    CONSTRAINT [PK_CustomerPaymentDP] PRIMARY KEY ([CustomerPaymentDPNo])
)
GO

CREATE TABLE [dbo].[CustomerPayments] (
    [CustomerPaymentNo] Char(10) NOT NULL,
    [CustomerPaymentID] VarChar(100) NOT NULL,
    [CollectorNo] Char(10),
    [CustomerPaymentDate] Date NOT NULL,
    [AccountNo] Char(10),
    [FineAccountNo] Char(10),
    [FineDiscountAccountNo] Char(10),
    [SalesTermDiscountNo] Char(10),
    [RealizeAccountNo] Char(10),
    [CustomerNo] Char(10) NOT NULL,
    [CurrencyConvertion] Money NOT NULL,
    [TotalTermDiscountValue] Money NOT NULL,
    [TotalDP] Money NOT NULL,
    [TotalPaid] Money NOT NULL,
    [TotalReturn] Money NOT NULL,
    [ChequeNo] VarChar(50),
    [ReconciledDate] Date,
    [ChequeDate] Date,
    [IsChequeVoid] Bit NOT NULL,
    [ChequeAmount] Money,
    [Description] VarChar(MAX),
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [AuthorizationBy] VarChar(100),
    [AuthorizationOn] DateTime,
    [TotalOtherDiscountValue] Money NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_CustomerPayments] PRIMARY KEY ([CustomerPaymentNo])
)
GO

CREATE TABLE [dbo].[Customers] (
    [CustomerNo] Char(10) NOT NULL,
    [CustomerID] VarChar(100) NOT NULL,
    [CustomerName] VarChar(100) NOT NULL,
    [ParentCustomerNo] Char(10),
    [MemberNo] VarChar(50),
    [CustomerTypeNo] Int NOT NULL,
    [CompanyName] VarChar(100),
    [Address] VarChar(200),
    [BirthDate] Date,
    [Phone] VarChar(100),
    [HP] VarChar(15),
    [Fax] VarChar(100),
    [Email] VarChar(100),
    [CurrencyNo] Int NOT NULL,
    [OpeningBalance] Money NOT NULL,
    [OpeningDate] Date,
    [DP] Money NOT NULL,
    [Balance] Money NOT NULL,
    [TotalPoint] Int NOT NULL,
    [IsSuspended] Bit NOT NULL,
    [TermNo] TinyInt NOT NULL,
    [DefaultDiscount] VarChar(50) NOT NULL,
    [DiscountFormula] VarChar(MAX),
    [UseFormula] Bit NOT NULL,
    [SalesPriceLevel] TinyInt NOT NULL,
    [TaxNo] Int,
    [SalesmanNo] Char(10),
    [RegionNo] Int,
    [LimitBalance] Money NOT NULL,
    [OverdueDays] Int NOT NULL,
    [NPWP] VarChar(100),
    [NPPKP] VarChar(100),
    [DPAccountNo] Char(10),
    [SalesReturnAccountNo] Char(10),
    [ForeignExchangeAccountNo] Char(10),
    [SalesDiscountAccountNo] Char(10),
    [ARAccountNo] Char(10),
    [FineAccountNo] Char(10),
    [FineDiscountAccountNo] Char(10),
    [PaymentDiscountAccountNo] Char(10),
    [Description] Text,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [FileName] VarChar(250),
    [PlacementCustomerNo] Char(10),
    [LevelNo] Int,
    [PlacementNo] Int,
    [TaxCalcTypeNo] TinyInt NOT NULL,
    [HP2] VarChar(15),
    [HP3] VarChar(15),
    [ProspectiveCustomerNo] Int,
    [State] TinyInt,
    [CustomerType] VarChar(100),
    [CurrencySymbol] VarChar(5),
    CONSTRAINT [PK_Customers] PRIMARY KEY ([CustomerNo])
)
GO

CREATE TABLE [dbo].[CustomerTypes] (
    [CustomerTypeNo] Int NOT NULL,
    [CustomerTypeName] VarChar(100) NOT NULL,
    [PriceLevelNo] TinyInt,
    [DefaultSalesDiscount] VarChar(50),
    [DiscountFormula] VarChar(MAX),
    [UseFormula] Bit NOT NULL,
    [TaxNo] Int,
    [TaxCalcTypeNo] TinyInt NOT NULL,
    [ServiceTaxNo] Int,
    CONSTRAINT [PK_CustomerTypes] PRIMARY KEY ([CustomerTypeNo])
)
GO

CREATE TABLE [dbo].[CustomerWallets] (
    [CustomerNo] Char(10) NOT NULL,
    [WalletTypeNo] Int NOT NULL,
    [Balance] Money NOT NULL,
    CONSTRAINT [PK_CustomerWallets] PRIMARY KEY ([CustomerNo], [WalletTypeNo])
)
GO

CREATE TABLE [dbo].[CustomModules] (
    [ModuleNo] Int NOT NULL,
    [ModuleName] VarChar(200) NOT NULL,
    CONSTRAINT [PK_CustomModules] PRIMARY KEY ([ModuleNo])
)
GO

CREATE TABLE [dbo].[CustomOtherModules] (
    [OtherModuleNo] Int NOT NULL,
    [OtherModuleName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_CustomOtherModules] PRIMARY KEY ([OtherModuleNo])
)
GO

CREATE TABLE [dbo].[CustomReports] (
    [ReportNo] Int NOT NULL,
    [ReportName] VarChar(200) NOT NULL,
    [ReportCategoryNo] Int NOT NULL,
    [FileName] VarChar(200) NOT NULL,
    CONSTRAINT [PK_CustomReports] PRIMARY KEY ([ReportNo])
)
GO

CREATE TABLE [dbo].[CustomSettings] (
    [SettingNo] Int NOT NULL,
    [SettingName] VarChar(200) NOT NULL,
    [SettingValue] VarChar(200) NOT NULL,
    CONSTRAINT [PK_CustomSettings] PRIMARY KEY ([SettingNo])
)
GO

CREATE TABLE [dbo].[DeliveryOrderDetailCombinations] (
    [DeliveryOrderDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [DeliveryOrderNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyInvoice] Decimal(18,5) NOT NULL,
    [QtyReturn] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_DeliveryOrderDetailCombinations] PRIMARY KEY ([DeliveryOrderDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[DeliveryOrderDetails] (
    [DeliveryOrderDetailNo] Char(15) NOT NULL,
    [ParentDeliveryOrderDetailNo] Char(15),
    [DeliveryOrderNo] VarChar(100) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [InventoryAccountNo] Char(10),
    [GoodsInTransitAccountNo] Char(10),
    [ProductNo] Char(10) NOT NULL,
    [OrderNo] Int NOT NULL,
    [COGSPrice] Money NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [AccountAmount] Decimal(18,0) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [QtyInvoice] Decimal(18,5) NOT NULL,
    [QtyReturn] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [SalesOrderNo] Char(10),
    [SalesOrderDetailNo] Char(15),
    [Description] Text,
    [Weight] Decimal(18,5),
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    [PropertyType] TinyInt NOT NULL,
    CONSTRAINT [PK_DeliveryOrderDetails] PRIMARY KEY ([DeliveryOrderDetailNo])
)
GO

CREATE TABLE [dbo].[DeliveryOrders] (
    [DeliveryOrderNo] Char(10) NOT NULL,
    [DeliveryOrderID] VarChar(200) NOT NULL,
    [CustomerNo] Char(10) NOT NULL,
    [DeliveryDate] Date NOT NULL,
    [ShippingTypeNo] TinyInt,
    [ShipmentNo] Int,
    [ShipDate] Date NOT NULL,
    [IsClosed] Bit NOT NULL,
    [Description] VarChar(MAX),
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HasValidate] Bit NOT NULL,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    [BranchNo] Int,
    [Ref] VarChar(MAX),
    [Ref1] VarChar(MAX),
    [Ref2] VarChar(MAX),
    CONSTRAINT [PK_DeliveryOrders] PRIMARY KEY ([DeliveryOrderNo])
)
GO

CREATE TABLE [dbo].[DeliveryOrderSN] (
    [DeliveryOrderDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [DeliveryOrderNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyInvoice] Decimal(18,5) NOT NULL,
    [QtyReturn] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_DeliveryOrderSN] PRIMARY KEY ([DeliveryOrderDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[DepreciationMethods] (
    [DepreciationMethodNo] TinyInt NOT NULL,
    [DepreciationMethodName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_DepreciationMethods] PRIMARY KEY ([DepreciationMethodNo])
)
GO

CREATE TABLE [dbo].[EFaktur] (
    [SPTNo] Char(10) NOT NULL,
    [SPTID] VarChar(100) NOT NULL,
    [SPTDate] Date NOT NULL,
    [FromPeriode] Date NOT NULL,
    [ToPeriode] Date NOT NULL,
    [RevisionNo] Int NOT NULL,
    [PKPName] VarChar(100),
    [NPWP] VarChar(100),
    [Address] VarChar(200),
    [BranchCode] VarChar(100),
    [City] VarChar(100),
    [Phone] VarChar(100),
    [HP] VarChar(15),
    [Business] VarChar(100),
    [KLU] VarChar(100),
    [SeparatorTax1AndTax2] Char(10),
    [DPPPajakKeluaranDigunggung] Money,
    [PPNPajakKeluaranDigunggung] Money,
    [PPNBMPajakKeluaranDigunggung] Money,
    [UsePedomanPajakMasukkan] Bit NOT NULL,
    [PenyerahanBarangKenaPajakPercent] Decimal(18,5),
    [PenyerahanBarangKenaPajakAmount] Money,
    [PenyerahanBarangKenaPajakTotal] Money,
    [PenyerahanJasaKenaPajakPercent] Decimal(18,5),
    [PenyerahanJasaKenaPajakAmount] Money,
    [PenyerahanJasaKenaPajakTotal] Money,
    [KompensasiKelebihanPPNMasaPajakSebelumnya] Money,
    [KompensasiKelebihanPPNPembetulanSPTPPNMasaPajak] VarChar(100),
    [KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue] Money,
    [HasilPerhitunganKembaliPajakMasukkanTelahDiKreditkan] Money,
    [TotalDPP] Money NOT NULL,
    [TotalPPN] Money NOT NULL,
    [TidakTerhutangPPN] Money,
    [TotalPaid] Money NOT NULL,
    [PPNSetorDiMuka] Money,
    [PPNBayarValue] Money NOT NULL,
    [PPNLebihBayar] Bit NOT NULL,
    [PPNBayarSPTDibetulkan] Money NOT NULL,
    [PPNBayarKarenaPembetulanValue] Money NOT NULL,
    [PPNLebihBayarKarenaPembetulan] Bit NOT NULL,
    [PPNKurangBayarLunasiTanggal] Date,
    [PPNKurangBayarLunasiTanggalNPTN] VarChar(100),
    [UsePKPPasal9Ayat4bPPN] Bit NOT NULL,
    [KompensasiTypeNo] TinyInt NOT NULL,
    [KompensasiKeMasa] Date,
    [PasalKompensasi] TinyInt,
    [JumlahDasarPenganaanPajak] Money,
    [JumlahDasarPenganaanPajakPPNTerhutang] Money,
    [JumlahDasarPenganaanPajakLunasDate] Date NOT NULL,
    [JumlahDasarPenganaanPajakNTPN] VarChar(100),
    [PembayaranKembaliPPNTerhutang] Money,
    [PembayaranKembaliLunasDate] Date NOT NULL,
    [PembayaranKembaliPPNTerhutangNTPN] VarChar(100),
    [PajakJualBarangMewahPPNBmPungutSendiri] Money NOT NULL,
    [PajakJualBarangMewahPPNBmSetorMuka] Money,
    [PajakJualBarangMewahPPNBmBayar] Money NOT NULL,
    [PajakJualBarangMewahPPNBmBayarSPTDibetulkan] Money NOT NULL,
    [PajakJualBarangMewahPPNBmBayarKarenaPembetulan] Money NOT NULL,
    [PajakJualBarangMewahPPNBmLunasDate] Date NOT NULL,
    [PajakJualBarangMewahPPNBmNTPN] VarChar(100),
    [Lampiran1111AB] Bit NOT NULL,
    [Lampiran1111A1] Bit NOT NULL,
    [Lampiran1111A2] Bit NOT NULL,
    [Lampiran1111B1] Bit NOT NULL,
    [Lampiran1111B2] Bit NOT NULL,
    [Lampiran1111B3] Bit NOT NULL,
    [LampiranSSPPPN] Bit NOT NULL,
    [LampiranSSPPPNLembar] Int,
    [LampiranSSPPPNBm] Bit NOT NULL,
    [LampiranSSPPPNBmLembar] Int,
    [LampiranSuratKuasaKhusus] Bit NOT NULL,
    [LampiranType] TinyInt,
    [LampiranNama] VarChar(200),
    [LampiranJabatan] VarChar(200),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_EFaktur] PRIMARY KEY ([SPTNo])
)
GO

CREATE TABLE [dbo].[EFakturPajakKeluar] (
    [EFakturPajakKeluarNo] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [SalesNo] Char(10) NOT NULL,
    [FakturPajakDate] Date NOT NULL,
    [DocumentType] TinyInt NOT NULL,
    [Pajak1] Bit NOT NULL,
    [Abaikan] Bit NOT NULL,
    [I1] Bit NOT NULL,
    [I2] Bit NOT NULL,
    [I3] Bit NOT NULL,
    [II1] Bit NOT NULL,
    [II2] Bit NOT NULL,
    [II3] Bit NOT NULL,
    [II4] Bit NOT NULL,
    [II5] Bit NOT NULL,
    [II6] Bit NOT NULL,
    [II7] Bit NOT NULL,
    [II8] Bit NOT NULL,
    [II9] Bit NOT NULL,
    CONSTRAINT [PK_EFakturPajakKeluar] PRIMARY KEY ([EFakturPajakKeluarNo])
)
GO

CREATE TABLE [dbo].[EFakturPajakKeluarDocumentTypes] (
    [EFakturPajakKeluarDocumentTypeNo] TinyInt NOT NULL,
    [EFakturPajakKeluarDocumentTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_EFakturPajakKeluarDocumentTypes] PRIMARY KEY ([EFakturPajakKeluarDocumentTypeNo])
)
GO

CREATE TABLE [dbo].[EFakturPajakMasuk] (
    [EFakturPajakMasukNo] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [PurchaseNo] Char(10) NOT NULL,
    [FakturPajakDate] Date NOT NULL,
    [SPPDate] Date NOT NULL,
    [DocumentType] TinyInt NOT NULL,
    [Pajak1] Bit NOT NULL,
    [Abaikan] Bit NOT NULL,
    [I1] Bit NOT NULL,
    [I2] Bit NOT NULL,
    [I3] Bit NOT NULL,
    [II1] Bit NOT NULL,
    [II3] Bit NOT NULL,
    [II4] Bit NOT NULL,
    [II6] Bit NOT NULL,
    [II9] Bit NOT NULL,
    [III1] Bit NOT NULL,
    [III2] Bit NOT NULL,
    [III3] Bit NOT NULL,
    [III4] Bit NOT NULL,
    [III6] Bit NOT NULL,
    [III7] Bit NOT NULL,
    [III8] Bit NOT NULL,
    [III9] Bit NOT NULL,
    CONSTRAINT [PK_EFakturPajakMasuk] PRIMARY KEY ([EFakturPajakMasukNo])
)
GO

CREATE TABLE [dbo].[EFakturPajakMasukDocumentTypes] (
    [EFakturPajakMasukDocumentTypeNo] TinyInt NOT NULL,
    [EFakturPajakMasukDocumentTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_EFakturPajakMasukDocumentTypes] PRIMARY KEY ([EFakturPajakMasukDocumentTypeNo])
)
GO

CREATE TABLE [dbo].[FailedMessages] (
    [No] BigInt NOT NULL,
    [PhoneNumber] VarChar(15) NOT NULL,
    [Message] Text NOT NULL,
    [ErrorMessage] Text NOT NULL,
    [UserName] VarChar(100),
    CONSTRAINT [PK_FailedMessages] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[Feedbacks] (
    [FeedbackNo] Int NOT NULL,
    [FeedbackName] VarChar(100) NOT NULL,
    [FeedbackTypeNo] TinyInt NOT NULL,
    CONSTRAINT [PK_Feedbacks] PRIMARY KEY ([FeedbackNo])
)
GO

CREATE TABLE [dbo].[FeedbackTypes] (
    [FeedbackTypeNo] TinyInt NOT NULL,
    [FeedbackTypeName] VarChar(100) NOT NULL,
    [FeedbackTypeImage] VarChar(50),
    CONSTRAINT [PK_FeedbackTypes] PRIMARY KEY ([FeedbackTypeNo])
)
GO

CREATE TABLE [dbo].[FilterAccountMethod] (
    [FilterMethodNo] TinyInt NOT NULL,
    [FilterMethodName] VarChar(100) NOT NULL
)
GO

CREATE TABLE [dbo].[FilterJVMethods] (
    [FilterJVMethodNo] TinyInt NOT NULL,
    [FilterJVMethodName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_FilterJVMethods] PRIMARY KEY ([FilterJVMethodNo])
)
GO

CREATE TABLE [dbo].[FilterMethods] (
    [FilterMethodNo] TinyInt NOT NULL,
    [FilterMethodName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_FilterMethods] PRIMARY KEY ([FilterMethodNo])
)
GO

CREATE TABLE [dbo].[FilterProductMethods] (
    [FilterProductMethodNo] TinyInt NOT NULL,
    [FilterProductMethodName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_FilterProductMethods] PRIMARY KEY ([FilterProductMethodNo])
)
GO

CREATE TABLE [dbo].[FilterReportMethods] (
    [FilterReportMethodNo] TinyInt NOT NULL,
    [FilterReportMethodName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_FilterReportMethods] PRIMARY KEY ([FilterReportMethodNo])
)
GO

CREATE TABLE [dbo].[FilterSalesMethods] (
    [FilterSalesMethodNo] TinyInt NOT NULL,
    [FilterSalesMethodName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_FilterSalesMethods] PRIMARY KEY ([FilterSalesMethodNo])
)
GO

CREATE TABLE [dbo].[FingerTypes] (
    [FingerTypeNo] Int NOT NULL,
    [FingerTypeName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_FingerTypes] PRIMARY KEY ([FingerTypeNo])
)
GO

CREATE TABLE [dbo].[FixedAssetDetails] (
    [FixedAssetDetailNo] Char(15) NOT NULL,
    [FixedAssetNo] Char(10) NOT NULL,
    [No] Int NOT NULL,
    [DueDate] Date NOT NULL,
    [Amount] Money NOT NULL,
    [IsProceed] Bit NOT NULL,
    [IsStop] Bit NOT NULL,
    CONSTRAINT [PK_FixedAssetDetails] PRIMARY KEY ([FixedAssetDetailNo])
)
GO

CREATE TABLE [dbo].[FixedAssets] (
    [FixedAssetNo] Char(10) NOT NULL,
    [FixedAssetID] VarChar(100) NOT NULL,
    [FixedAssetName] VarChar(200),
    [RefNo] VarChar(100),
    [FixedAssetTypeNo] Int NOT NULL,
    [AcquisitionDate] Date NOT NULL,
    [UsageDate] Date NOT NULL,
    [Description] VarChar(MAX) NOT NULL,
    [Total] Money NOT NULL,
    [Residualvalue] Money NOT NULL,
    [GrandTotal] Money NOT NULL,
    [DepreciationMethodNo] TinyInt NOT NULL,
    [EstimatedLife] Int NOT NULL,
    [DepreciationAccountNo] Char(10),
    [AccumulateDepreciationAccountNo] Char(10),
    [IsMonthCalculate] Bit NOT NULL,
    [DisposeDate] Date,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [AssetAccountNo] Char(10),
    [CashBankAccountNo] Char(10),
    [BranchNo] Int,
    CONSTRAINT [PK_FixedAssets] PRIMARY KEY ([FixedAssetNo])
)
GO

CREATE TABLE [dbo].[FixedAssetTypes] (
    [FixedAssetTypeNo] Int NOT NULL,
    [FixedAssetTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_FixedAssetTypes] PRIMARY KEY ([FixedAssetTypeNo])
)
GO

CREATE TABLE [dbo].[Folders] (
    [FolderNo] Int NOT NULL,
    [FolderName] VarChar(MAX) NOT NULL,
    [ParentNo] Int,
    [IsSystemFolder] Bit NOT NULL,
    CONSTRAINT [PK_Folders] PRIMARY KEY ([FolderNo])
)
GO

CREATE TABLE [dbo].[FollowUpBy] (
    [FollowUpByNo] Int NOT NULL,
    [FollowUpByName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_FollowUpBy] PRIMARY KEY ([FollowUpByNo])
)
GO

CREATE TABLE [dbo].[FormulaTypes] (
    [FormulaTypeNo] Int NOT NULL,
    [FormulaTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_FormulaTypes] PRIMARY KEY ([FormulaTypeNo])
)
GO

CREATE TABLE [dbo].[FreeVouchers] (
    [FreeVoucherNo] BigInt NOT NULL,
    [POSSalesNo] BigInt,
    [SalesNo] Char(10),
    [VoucherNo] BigInt NOT NULL,
    [TakenOn] DateTime NOT NULL,
    CONSTRAINT [PK_FreeVouchers] PRIMARY KEY ([FreeVoucherNo])
)
GO

CREATE TABLE [dbo].[Groups] (
    [GroupNo] Int NOT NULL,
    [GroupName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_Groups] PRIMARY KEY ([GroupNo])
)
GO

CREATE TABLE [dbo].[HistoryPoint] (
    [HistoryPointNo] BigInt NOT NULL,
    [HistoryPointDate] Date NOT NULL,
    [TransactionPointTypeNo] Int NOT NULL,
    [CustomerNo] Char(10) NOT NULL,
    [SalesNo] Char(10),
    [POSSalesNo] BigInt,
    [Point] Int NOT NULL,
    [Remarks] Text,
    [IsSystem] Bit NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [State] TinyInt,
    CONSTRAINT [PK_HistoryPoint] PRIMARY KEY ([HistoryPointNo])
)
GO

CREATE TABLE [dbo].[HistoryWallets] (
    [HistoryWalletNo] BigInt NOT NULL,
    [TransactionTypeNo] Int NOT NULL,
    [WalletTypeNo] Int NOT NULL,
    [BalanceBefore] Money NOT NULL,
    [Amount] Money NOT NULL,
    [BalanceAfter] Money NOT NULL,
    [Remarks] Text,
    [Description] Text NOT NULL,
    [RefNo] VarChar(50) NOT NULL,
    [CustomerNo] Char(10) NOT NULL,
    CONSTRAINT [PK_HistoryWallets] PRIMARY KEY ([HistoryWalletNo])
)
GO

CREATE TABLE [dbo].[ImportAccountHistories] (
    [ImportAccountHistoryNo] BigInt NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [AccountID] VarChar(100) NOT NULL,
    [BranchNo] Int NOT NULL,
    [CostCenterNo] Int,
    [SourceNo] TinyInt NOT NULL,
    [OtherNo] Char(10),
    [RefNo] Char(10),
    [RefID] VarChar(100) NOT NULL,
    [RefDate] Date NOT NULL,
    [ReconciledDate] Date,
    [ChequeNo] VarChar(50),
    [ChequeDate] Date,
    [JournalVoucherDetailNo] Char(15),
    [Description] Text,
    [Rate] Money NOT NULL,
    [Debit] Money NOT NULL,
    [Credit] Money NOT NULL,
    CONSTRAINT [PK_ImportAccountHistories] PRIMARY KEY ([ImportAccountHistoryNo])
)
GO

CREATE TABLE [dbo].[ImportProducts] (
    [ImportProductNo] BigInt NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [ProductID] VarChar(100) NOT NULL,
    [BranchNo] Int NOT NULL,
    [ProductName] VarChar(100) NOT NULL,
    [ProductTypeNo] TinyInt NOT NULL,
    [CategoryNo] Int,
    [WarehouseNo] Char(5),
    [OpeningQty] Decimal(18,5) NOT NULL,
    [OpeningPrice] Money NOT NULL,
    [OpeningDate] Date,
    [OpeningBalance] Money NOT NULL,
    [QtyRI] Decimal(18,5) NOT NULL,
    [QtyDO] Decimal(18,5) NOT NULL,
    [QtyTransfer] Decimal(18,5) NOT NULL,
    [QtyShipped] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    [QtyPO] Decimal(18,5) NOT NULL,
    [QtySO] Decimal(18,5) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [Unit] Char(3),
    [DefaultUnit] Char(3),
    [MinimumQty] Decimal(18,5) NOT NULL,
    [TotalValue] Money NOT NULL,
    [DefaultSalesDiscount] VarChar(50) NOT NULL,
    [SalesPrice] Money NOT NULL,
    [LastSalesPrice] Money NOT NULL,
    [LastPurchasePrice] Money NOT NULL,
    [BarcodeNo] VarChar(50),
    [SMSID] VarChar(20),
    [PercentageCommission] Decimal(18,5) NOT NULL,
    [CommissionValue] Money NOT NULL,
    [DiscountFormula] VarChar(MAX),
    [BrandNo] Int,
    [UseFormula] Bit NOT NULL,
    [UseDiscountFormula] Bit NOT NULL,
    [UseDefaultDiscountFormula] Bit NOT NULL,
    [PriceFormula] VarChar(MAX),
    [IsSuspended] Bit NOT NULL,
    [ProductControlTypeNo] TinyInt NOT NULL,
    [FIFOPrice] Money NOT NULL,
    [LastFIFOPrice] Money NOT NULL,
    [AVGPrice] Money NOT NULL,
    [Weight] Decimal(18,5),
    [InventoryAccountNo] Char(10),
    [ProductionAccountNo] Char(10),
    [SalesAccountNo] Char(10),
    [SalesReturnAccountNo] Char(10),
    [SalesItemDiscountAccountNo] Char(10),
    [GoodsInTransitAccountNo] Char(10),
    [COGSAccountNo] Char(10),
    [PurchaseReturnAccountNo] Char(10),
    [UnBilledGoodsAccountNo] Char(10),
    [Duration] Int,
    [Description] Text,
    [ActiveDays] Int,
    [IsRecurring] Bit NOT NULL,
    [SalesCalculationMethodNo] TinyInt NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [InventoryPartTypeNo] TinyInt,
    [OpeningWarehouseNo] Char(5),
    [OpeningBalanceAccountNo] Char(10),
    [FileName] VarChar(250),
    [DiscountTypeNo] TinyInt NOT NULL,
    CONSTRAINT [PK_ImportProducts] PRIMARY KEY ([ImportProductNo])
)
GO

CREATE TABLE [dbo].[InputType] (
    [InputTypeNo] TinyInt NOT NULL,
    [InputTypeName] VarChar(MAX) NOT NULL,
    CONSTRAINT [PK_InputType] PRIMARY KEY ([InputTypeNo])
)
GO

CREATE TABLE [dbo].[InventoryPartTypes] (
    [InventoryPartTypeNo] TinyInt NOT NULL,
    [InventoryPartTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_InventoryPartTypes] PRIMARY KEY ([InventoryPartTypeNo])
)
GO

CREATE TABLE [dbo].[InvoiceStatus] (
    [InvoiceStatusNo] TinyInt NOT NULL,
    [InvoiceStatusName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_InvoiceStatus] PRIMARY KEY ([InvoiceStatusNo])
)
GO

CREATE TABLE [dbo].[InvoiceTemplates] (
    [No] Int NOT NULL,
    [InvoiceTemplateTypeNo] TinyInt NOT NULL,
    [FileName] VarChar(MAX) NOT NULL,
    [IsDefault] Bit NOT NULL,
    [ReportName] VarChar(MAX),
    [FormType] VarChar(50),
    CONSTRAINT [PK_InvoiceTemplates] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[ItemTransferIn] (
    [ItemTransferInNo] Char(10) NOT NULL,
    [ItemTransferInID] VarChar(50) NOT NULL,
    [ItemTransferDate] Date NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [TotalPrint] Int NOT NULL,
    [Description] Text,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_ItemTransferIn] PRIMARY KEY ([ItemTransferInNo])
)
GO

CREATE TABLE [dbo].[ItemTransferInDetailCombinations] (
    [ItemTransferInDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [ItemTransferInNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ItemTransferInDetailCombinations] PRIMARY KEY ([ItemTransferInDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[ItemTransferInDetails] (
    [ItemTransferInDetailNo] Char(15) NOT NULL,
    [ParentItemTransferInDetailNo] Char(15),
    [ItemTransferInNo] Char(10) NOT NULL,
    [ItemTransferOutDetailNo] Char(15) NOT NULL,
    [ItemTransferOutNo] Char(10) NOT NULL,
    [InventoryAccountNo] Char(10),
    [GoodsInTransitAccountNo] Char(10),
    [ProductNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3),
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ItemTransferInDetails] PRIMARY KEY ([ItemTransferInDetailNo])
)
GO

CREATE TABLE [dbo].[ItemTransferInSN] (
    [ItemTransferInDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [ItemTransferInNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ItemTransferInSN] PRIMARY KEY ([ItemTransferInDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[ItemTransferOut] (
    [ItemTransferOutNo] Char(10) NOT NULL,
    [ItemTransferOutID] VarChar(50) NOT NULL,
    [ItemTransferDate] Date NOT NULL,
    [FromWarehouseNo] Char(5) NOT NULL,
    [ToWarehouseNo] Char(5),
    [IsClosed] Bit NOT NULL,
    [TotalPrint] Int NOT NULL,
    [Description] Text,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_ItemTransferOut] PRIMARY KEY ([ItemTransferOutNo])
)
GO

CREATE TABLE [dbo].[ItemTransferOutDetailCombinations] (
    [ItemTransferOutDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [ItemTransferOutNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ItemTransferOutDetailCombinations] PRIMARY KEY ([ItemTransferOutDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[ItemTransferOutDetails] (
    [ItemTransferOutDetailNo] Char(15) NOT NULL,
    [ParentItemTransferOutDetailNo] Char(15),
    [ItemTransferOutNo] Char(10) NOT NULL,
    [InventoryAccountNo] Char(10),
    [GoodsInTransitAccountNo] Char(10),
    [ProductNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    [COGSPrice] Money NOT NULL,
    [UnitName] Char(3),
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ItemTransferOutDetails] PRIMARY KEY ([ItemTransferOutDetailNo])
)
GO

CREATE TABLE [dbo].[ItemTransferOutSN] (
    [ItemTransferOutDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [ItemTransferOutNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ItemTransferOutSN] PRIMARY KEY ([ItemTransferOutDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[JobTypes] (
    [JobTypeNo] Int NOT NULL,
    [JobTypeName] VarChar(100),
    CONSTRAINT [PK_JobTypes] PRIMARY KEY ([JobTypeNo])
)
GO

CREATE TABLE [dbo].[JournalTemplate] (
    [JournalTemplateNo] Int NOT NULL,
    [JournalTemplateName] VarChar(200) NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_JournalTemplate] PRIMARY KEY ([JournalTemplateNo])
)
GO

CREATE TABLE [dbo].[JournalTemplateDetails] (
    [JournalTemplateDetailNo] Char(15) NOT NULL,
    [JournalTemplateNo] Int NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    CONSTRAINT [PK_JournalTemplateDetails] PRIMARY KEY ([JournalTemplateDetailNo])
)
GO

CREATE TABLE [dbo].[JournalVoucherDetails] (
    [JournalVoucherDetailNo] Char(15) NOT NULL,
    [JournalVoucherNo] Char(10) NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [ReconciledDate] Date,
    [Debit] Money NOT NULL,
    [Credit] Money NOT NULL,
    [Description] VarChar(MAX),
    [Rate] Money NOT NULL,
    [AuthorizationBy] VarChar(100),
    [AuthorizationOn] DateTime,
    CONSTRAINT [PK_JournalVoucherDetails] PRIMARY KEY ([JournalVoucherDetailNo])
)
GO

CREATE TABLE [dbo].[JournalVoucherImages] (
    [JournalVoucherImageNo] Char(15) NOT NULL,
    [JournalVoucherNo] Char(10) NOT NULL,
    [FileName] VarChar(MAX) NOT NULL,
    CONSTRAINT [PK_JournalVoucherImages] PRIMARY KEY ([JournalVoucherImageNo])
)
GO

CREATE TABLE [dbo].[JournalVouchers] (
    [JournalVoucherNo] Char(10) NOT NULL,
    [JournalVoucherID] VarChar(100) NOT NULL,
    [JournalDate] Date NOT NULL,
    [CostCenterNo] Int,
    [TotalDebit] Money NOT NULL,
    [TotalCredit] Money NOT NULL,
    [IsClosed] Bit NOT NULL,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_JournalVouchers] PRIMARY KEY ([JournalVoucherNo])
)
GO

CREATE TABLE [dbo].[Languages] (
    [LanguageNo] TinyInt NOT NULL,
    [LanguageName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_Languages] PRIMARY KEY ([LanguageNo])
)
GO

CREATE TABLE [dbo].[Licenses] (
    [CustomerID] VarChar(50) NOT NULL,
    [LicenseNo] VarChar(50) NOT NULL,
    CONSTRAINT [PK_Licenses] PRIMARY KEY ([CustomerID], [LicenseNo])
)
GO

CREATE TABLE [dbo].[LoginTypes] (
    [LoginTypeNo] TinyInt NOT NULL,
    [LoginTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_LoginTypes] PRIMARY KEY ([LoginTypeNo])
)
GO

CREATE TABLE [dbo].[LogTypes] (
    [LogTypeNo] TinyInt NOT NULL,
    [LogTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_LogTypes] PRIMARY KEY ([LogTypeNo])
)
GO

CREATE TABLE [dbo].[Loker] (
    [LokerNo] Int NOT NULL,
    [LokerName] VarChar(100) NOT NULL,
    [LokerStatusNo] TinyInt NOT NULL,
    CONSTRAINT [PK_Loker] PRIMARY KEY ([LokerNo])
)
GO

CREATE TABLE [dbo].[LokerStatus] (
    [LokerStatusNo] TinyInt NOT NULL,
    [LokerStatusName] VarChar(100) NOT NULL,
    [Red] Int NOT NULL,
    [Green] Int NOT NULL,
    [Blue] Int NOT NULL,
    CONSTRAINT [PK_LokerStatus] PRIMARY KEY ([LokerStatusNo])
)
GO

CREATE TABLE [dbo].[Lottery] (
    [LotteryNo] BigInt NOT NULL,
    [SalesNo] Char(10),
    [POSSalesNo] BigInt,
    [LotteryID] VarChar(50) NOT NULL,
    [CustomerNo] Char(10) NOT NULL,
    [ExpiredDate] Date,
    [IsUsed] Bit NOT NULL,
    [UsedDate] Date,
    [LotteryScheduleNo] BigInt,
    CONSTRAINT [PK_Lottery] PRIMARY KEY ([LotteryNo])
)
GO

CREATE TABLE [dbo].[LotterySchedules] (
    [No] BigInt NOT NULL,
    [FromDate] Date NOT NULL,
    [ToDate] Date NOT NULL,
    [EndOfLottery] Date,
    CONSTRAINT [PK_LotterySchedules] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[LotteryWinners] (
    [LotteryWinnerNo] BigInt NOT NULL,
    [LotteryNo] BigInt NOT NULL,
    [PrizeNo] Int NOT NULL,
    [LotteryScheduleNo] BigInt NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    CONSTRAINT [PK_LotteryWinners] PRIMARY KEY ([LotteryWinnerNo])
)
GO

CREATE TABLE [dbo].[MaterialReleaseDetailCombinations] (
    [MaterialReleaseDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [MaterialReleaseNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_MaterialReleaseDetailCombinations] PRIMARY KEY ([MaterialReleaseDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[MaterialReleaseDetails] (
    [MaterialReleaseDetailNo] Char(15) NOT NULL,
    [MaterialReleaseNo] Char(10) NOT NULL,
    [WorkOrderDetailNo] Char(15) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [COGSPrice] Decimal(18,5) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [Weight] Decimal(18,5),
    [Description] VarChar(MAX),
    [Total] Money NOT NULL,
    [InventoryAccountNo] Char(10),
    [ProductionAccountNo] Char(10),
    CONSTRAINT [PK_MaterialReleaseDetails] PRIMARY KEY ([MaterialReleaseDetailNo])
)
GO

CREATE TABLE [dbo].[MaterialReleases] (
    [MaterialReleaseNo] Char(10) NOT NULL,
    [MaterialReleaseID] VarChar(100) NOT NULL,
    [MaterialReleaseTitle] VarChar(100) NOT NULL,
    [ReleaseDate] Date NOT NULL,
    [WorkOrderNo] Char(10) NOT NULL,
    [TotalPrint] Int NOT NULL,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [GrandTotal] Money NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_MaterialReleases] PRIMARY KEY ([MaterialReleaseNo])
)
GO

CREATE TABLE [dbo].[MaterialReleaseSN] (
    [MaterialReleaseDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [MaterialReleaseNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_MaterialReleaseSN] PRIMARY KEY ([MaterialReleaseDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[MaterialResultDetailCombinations] (
    [MaterialResultDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [MaterialResultNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_MaterialResultDetailCombinations] PRIMARY KEY ([MaterialResultDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[MaterialResultDetails] (
    [MaterialResultDetailNo] Char(15) NOT NULL,
    [MaterialResultNo] Char(10) NOT NULL,
    [WorkOrderDetailNo] Char(15) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [Weight] Decimal(18,5),
    [Description] VarChar(MAX),
    [Total] Money NOT NULL,
    [InventoryAccountNo] Char(10),
    [ProductionAccountNo] Char(10),
    [COGSPrice] Decimal(18,5) NOT NULL,
    [Portion] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_MaterialResultDetails] PRIMARY KEY ([MaterialResultDetailNo])
)
GO

CREATE TABLE [dbo].[MaterialResults] (
    [MaterialResultNo] Char(10) NOT NULL,
    [MaterialResultID] VarChar(100) NOT NULL,
    [MaterialResultTitle] VarChar(100) NOT NULL,
    [ResultDate] Date NOT NULL,
    [WorkOrderNo] Char(10) NOT NULL,
    [TotalPrint] Int NOT NULL,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [GrandTotal] Money NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_MaterialResults] PRIMARY KEY ([MaterialResultNo])
)
GO

CREATE TABLE [dbo].[MaterialResultSN] (
    [MaterialResultDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [MaterialResultNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_MaterialResultSN] PRIMARY KEY ([MaterialResultDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[Messages] (
    [MessageNo] BigInt NOT NULL,
    [MessageTypeNo] TinyInt NOT NULL,
    [FolderNo] Int NOT NULL,
    [MessageTime] DateTime,
    [Messages] VarChar(MAX) NOT NULL,
    [PhoneNumber] VarChar(15),
    [Password] VarChar(MAX),
    [HasRead] Bit NOT NULL,
    [UserName] VarChar(100) NOT NULL,
    [OwnNumber] VarChar(15),
    [IsQueue] Bit NOT NULL,
    CONSTRAINT [PK_Messages] PRIMARY KEY ([MessageNo])
)
GO

CREATE TABLE [dbo].[MessageTypes] (
    [MessageTypeNo] TinyInt NOT NULL,
    [MessageTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_MessageTypes] PRIMARY KEY ([MessageTypeNo])
)
GO

CREATE TABLE [dbo].[Modules] (
    [ModuleNo] Int NOT NULL,
    [ModuleName] VarChar(200) NOT NULL,
    CONSTRAINT [PK_Modules] PRIMARY KEY ([ModuleNo])
)
GO

CREATE TABLE [dbo].[News] (
    [NewsNo] Int NOT NULL,
    [NewsTitle] VarChar(100),
    [NewsInfo] Text NOT NULL,
    [FromDate] Date NOT NULL,
    [ToDate] Date NOT NULL,
    [IsShown] Bit NOT NULL,
    [IsAllUser] Bit NOT NULL,
    [NewsSourceTypeNo] TinyInt,
    [UserSourceNo] TinyInt,
    [CreatedBy] VarChar(100),
    [CreatedOn] DateTime,
    [UpdateBy] VarChar(100),
    [UpdateOn] DateTime,
    CONSTRAINT [PK_News] PRIMARY KEY ([NewsNo])
)
GO

CREATE TABLE [dbo].[NewsDetails] (
    [NewsDetailNo] VarChar(50) NOT NULL,
    [NewsNo] Int NOT NULL,
    [UserName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_NewsDetails] PRIMARY KEY ([NewsDetailNo])
)
GO

CREATE TABLE [dbo].[NewsSourceDetail] (
    [NewsNo] Int NOT NULL,
    [UserSourceNo] TinyInt NOT NULL,
    CONSTRAINT [PK_NewsSourceDetail] PRIMARY KEY ([NewsNo], [UserSourceNo])
)
GO

CREATE TABLE [dbo].[NewsSourceTypes] (
    [NewsSourceTypeNo] TinyInt NOT NULL,
    [NewsSourceTypeName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_NewsSourceTypes] PRIMARY KEY ([NewsSourceTypeNo])
)
GO

CREATE TABLE [dbo].[OrderStatus] (
    [OrderStatusNo] TinyInt NOT NULL,
    [OrderStatusName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_OrderStatus] PRIMARY KEY ([OrderStatusNo])
)
GO

CREATE TABLE [dbo].[OrderTypes] (
    [OrderTypeNo] TinyInt NOT NULL,
    [OrderTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_OrderTypes] PRIMARY KEY ([OrderTypeNo])
)
GO

CREATE TABLE [dbo].[OtherDeposit] (
    [OtherDepositNo] Char(10) NOT NULL,
    [OtherDepositID] VarChar(100),
    [DepositDate] Date NOT NULL,
    [ReceivedFrom] VarChar(200) NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [CurrencyConvertion] Money NOT NULL,
    [ChequeNo] VarChar(50),
    [ChequeDate] Date,
    [IsChequeVoid] Bit,
    [ReconciledDate] Date,
    [ChequeAmount] Money,
    [TotalPaid] Money NOT NULL,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [AuthorizationBy] VarChar(100),
    [AuthorizationOn] DateTime,
    [BranchNo] Int,
    CONSTRAINT [PK_OtherDeposit] PRIMARY KEY ([OtherDepositNo])
)
GO

CREATE TABLE [dbo].[OtherDepositDetails] (
    [OtherDepositDetailNo] Char(15) NOT NULL,
    [OtherDepositNo] Char(10) NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [Amount] Money NOT NULL,
    [Description] VarChar(MAX),
    CONSTRAINT [PK_OtherDepositDetails] PRIMARY KEY ([OtherDepositDetailNo])
)
GO

CREATE TABLE [dbo].[OtherDepositImages] (
    [OtherDepositImageNo] Char(15) NOT NULL,
    [OtherDepositNo] Char(10) NOT NULL,
    [FileName] VarChar(MAX) NOT NULL,
    CONSTRAINT [PK_OtherDepositImages] PRIMARY KEY ([OtherDepositImageNo])
)
GO

CREATE TABLE [dbo].[OtherModules] (
    [OtherModuleNo] Int NOT NULL,
    [OtherModuleName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_OtherModules] PRIMARY KEY ([OtherModuleNo])
)
GO

CREATE TABLE [dbo].[OtherPaymentDetails] (
    [OtherPaymentDetailNo] Char(15) NOT NULL,
    [OtherPaymentNo] Char(10) NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [Amount] Money NOT NULL,
    [Description] VarChar(MAX),
    CONSTRAINT [PK_OtherPaymentDetails] PRIMARY KEY ([OtherPaymentDetailNo])
)
GO

CREATE TABLE [dbo].[OtherPaymentImages] (
    [OtherPaymentImageNo] Char(15) NOT NULL,
    [OtherPaymentNo] Char(10) NOT NULL,
    [FileName] VarChar(MAX) NOT NULL,
    CONSTRAINT [PK_OtherPaymentImages] PRIMARY KEY ([OtherPaymentImageNo])
)
GO

CREATE TABLE [dbo].[OtherPayments] (
    [OtherPaymentNo] Char(10) NOT NULL,
    [OtherPaymentID] VarChar(100),
    [PaymentDate] Date NOT NULL,
    [Payee] VarChar(200) NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [CurrencyConvertion] Money NOT NULL,
    [ChequeNo] VarChar(50),
    [ChequeDate] Date,
    [IsChequeVoid] Bit,
    [ReconciledDate] Date,
    [ChequeAmount] Money,
    [TotalPaid] Money NOT NULL,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [AuthorizationBy] VarChar(100),
    [AuthorizationOn] DateTime,
    [BranchNo] Int,
    CONSTRAINT [PK_OtherPayments] PRIMARY KEY ([OtherPaymentNo])
)
GO

CREATE TABLE [dbo].[OtherSettings] (
    [OtherSettingNo] Int NOT NULL,
    [OtherSettingName] VarChar(200) NOT NULL,
    CONSTRAINT [PK_OtherSettings] PRIMARY KEY ([OtherSettingNo])
)
GO

CREATE TABLE [dbo].[OverPlafonTypes] (
    [OverPlafonTypeNo] TinyInt NOT NULL,
    [OverPlafonTypeName] VarChar(50) NOT NULL
)
GO

CREATE TABLE [dbo].[PaymentMethodDiscountCategories] (
    [PaymentMethodNo] Int NOT NULL,
    [CategoryNo] Int NOT NULL,
    CONSTRAINT [PK_PaymentMethodDiscountCategories] PRIMARY KEY ([PaymentMethodNo], [CategoryNo])
)
GO

CREATE TABLE [dbo].[PaymentMethods] (
    [PaymentMethodNo] Int NOT NULL,
    [PaymentMethodName] VarChar(100) NOT NULL,
    [BankAccountNo] Char(10),
    [FeeAccountNo] Char(10),
    [IncomeAccountNo] Char(10),
    [Fee] Decimal(18,5) NOT NULL,
    [DiscountPercentage] VarChar(50) NOT NULL,
    [DiscountValue] Money NOT NULL,
    [IsSystem] Bit NOT NULL,
    [IsSuspend] Bit NOT NULL,
    [DiscountAccountNo] Char(10),
    [HasDiscount] Bit NOT NULL,
    [MinimumPurchase] Money NOT NULL,
    [MaximumPurchase] Money NOT NULL,
    [IsDiscount] Bit NOT NULL,
    [ActualFee] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_PaymentMethods] PRIMARY KEY ([PaymentMethodNo])
)
GO

CREATE TABLE [dbo].[POI] (
    [No] BigInt NOT NULL,
    [UserSourceNo] TinyInt NOT NULL,
    [RefNo] Char(10) NOT NULL,
    [PlaceName] VarChar(50) NOT NULL,
    [IconFileName] VarChar(MAX),
    [Description] VarChar(MAX),
    CONSTRAINT [PK_POI] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[POIDetails] (
    [POIDetailNo] VarChar(50) NOT NULL,
    [POINo] BigInt NOT NULL,
    [Latitude] Decimal(18,8),
    [Longitude] Decimal(18,8),
    CONSTRAINT [PK_POIDetails] PRIMARY KEY ([POIDetailNo])
)
GO

CREATE TABLE [dbo].[POSCombinations] (
    [SalesDetailNo] VarChar(50) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [SalesNo] BigInt NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_POSCombinations] PRIMARY KEY ([SalesDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[POSFeedbackGuests] (
    [POSFeedbackGuestNo] BigInt NOT NULL,
    [CustomerNo] Char(10) NOT NULL,
    [GuestName] VarChar(50) NOT NULL,
    [GuestAddress] VarChar(200) NOT NULL,
    [GuestContact] VarChar(50) NOT NULL,
    [IsMale] Bit NOT NULL,
    [Description] VarChar(MAX),
    CONSTRAINT [PK_POSFeedbackGuests] PRIMARY KEY ([POSFeedbackGuestNo])
)
GO

CREATE TABLE [dbo].[POSFeedbacks] (
    [POSFeedbackNo] BigInt NOT NULL,
    [FeedbackNo] Int NOT NULL,
    [FeedbackDate] DateTime NOT NULL,
    [SalesNo] BigInt,
    [SalesDetailNo] VarChar(50),
    [POSFeedbackGuestNo] BigInt,
    [Description] VarChar(MAX),
    CONSTRAINT [PK_POSFeedbacks] PRIMARY KEY ([POSFeedbackNo])
)
GO

CREATE TABLE [dbo].[POSLayout] (
    [POSNo] VarChar(50) NOT NULL,
    [TableNo] Int NOT NULL,
    [X] Int,
    [Y] Int,
    [Width] Int,
    [Height] Int,
    [CW] Int NOT NULL
)
GO

CREATE TABLE [dbo].[POSMultiPayments] (
    [POSPaymentNo] VarChar(50) NOT NULL,
    [SalesNo] BigInt NOT NULL,
    [PaymentMethodNo] Int NOT NULL,
    [Fee] Decimal(18,5) NOT NULL,
    [BankAccountNo] Char(10),
    [FeeAccountNo] Char(10),
    [IncomeAccountNo] Char(10),
    [VoucherNo] BigInt,
    [CardNo] VarChar(200),
    [Amount] Money NOT NULL,
    [FeeValue] Money NOT NULL,
    [IsDiscount] Bit NOT NULL,
    [ActualFee] Decimal(18,5) NOT NULL,
    [SalesDiscountAccountNo] Char(10),
    [ActualFeeValue] Money NOT NULL,
    [DiscountPercentage] VarChar(50) NOT NULL,
    [DiscountValue] Money NOT NULL,
    CONSTRAINT [PK_POSMultiPayments] PRIMARY KEY ([POSPaymentNo])
)
GO

CREATE TABLE [dbo].[POSOrderStatus] (
    [POSOrderStatusNo] TinyInt NOT NULL,
    [POSOrderStatusName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_POSOrderStatus] PRIMARY KEY ([POSOrderStatusNo])
)
GO

CREATE TABLE [dbo].[POSRequestInfo] (
    [POSRequestInfoNo] Int NOT NULL,
    [POSRequestName] VarChar(200) NOT NULL,
    CONSTRAINT [PK_POSRequestInfo] PRIMARY KEY ([POSRequestInfoNo])
)
GO

CREATE TABLE [dbo].[POSSales] (
    [SalesNo] BigInt NOT NULL IDENTITY,
    [SalesDate] Date NOT NULL,
    [TableNo] Int,
    [BillNo] Int,
    [OrderTypeNo] TinyInt,
    [PaymentMethodNo] Int,
    [Fee] Decimal(18,5) NOT NULL,
    [BankAccountNo] Char(10),
    [IncomeAccountNo] Char(10),
    [FeeAccountNo] Char(10),
    [VoucherNo] BigInt,
    [CardNo] VarChar(200),
    [CustomerNo] Char(10) NOT NULL,
    [CustomerName] VarChar(100) NOT NULL,
    [CurrencyConvertion] Money NOT NULL,
    [SplitNo] VarChar(100),
    [SubTotal] Money NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money,
    [IsTaxable] Bit NOT NULL,
    [TaxNo] Int,
    [PercentageTax] Decimal(18,5),
    [TaxValue] Money,
    [ServiceTaxNo] Int,
    [PercentageServiceTax] Decimal(18,5),
    [ServiceTaxValue] Money,
    [DeliveryCost] Money,
    [DeliveryAccountNo] Char(10),
    [GrandTotal] Money NOT NULL,
    [TotalPaid] Money NOT NULL,
    [MustPay] Money NOT NULL,
    [PaidAmount] Money NOT NULL,
    [TotalOtherPaid] Money NOT NULL,
    [POSOrderStatusNo] TinyInt NOT NULL,
    [UpdatePOSTypeNo] Int NOT NULL,
    [Description] VarChar(MAX),
    [IsClosed] Bit NOT NULL,
    [POSSalesStatusNo] TinyInt NOT NULL,
    [VoidRemarks] VarChar(MAX),
    [TotalPrint] Int NOT NULL,
    [RoomNo] Int,
    [DateIn] DateTime,
    [DateOut] DateTime,
    [EstimatedDateOut] DateTime,
    [TotalDuration] Int NOT NULL,
    [Comments] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [POSNo] VarChar(50),
    [ChangeAmount] Money NOT NULL,
    [LokerNo] Int,
    [IsCalcPoint] Bit NOT NULL,
    [IsCalcVoucher] Bit NOT NULL,
    [IsCalcLottery] Bit NOT NULL,
    [BranchNo] Int,
    [PaymentPoinHistoryNo] BigInt,
    [CashierBy] VarChar(100),
    [CashierOn] DateTime,
    [FeeValue] Money NOT NULL,
    [Discount2] Money NOT NULL,
    [Discount2Percent] VarChar(50),
    [TotalOtherFeeValue] Money NOT NULL,
    [ShipmentOn] DateTime,
    [ShipmentNo] Int,
    [ActualFee] Decimal(18,5) NOT NULL,
    [SalesDiscountAccountNo] Char(10),
    [ActualFeeValue] Money NOT NULL,
    [VoidBy] VarChar(100),
    [VoidOn] DateTime,
    [RefNo] VarChar(50),
    [PaymentDiscountPercentage] VarChar(50),
    [PaymentDiscountValue] Money NOT NULL,
    [Latitude] Decimal(18,8),
    [Longitude] Decimal(18,8),
    [Distance] Decimal(18,5),
    [AdditionalDeliveryFee] Money,
    [DeliveryCostTaxNo] Char(10),
    [DeliveryCostTaxValue] Money,
    [FeePerKM] Money,
    [State] TinyInt,
    [SalesmanNo] Char(10),
    [MultiPaymentTotalDiscount] Money NOT NULL,
    [MultiPaymentIsDiscountTotal] Money NOT NULL,
    [MultiPaymentPaymentDiscount] Money NOT NULL,
    [QueueNo] BigInt,
    CONSTRAINT [PK_POSSales] PRIMARY KEY ([SalesNo])
)
GO

CREATE TABLE [dbo].[POSSalesDetails] (
    [SalesDetailNo] VarChar(50) NOT NULL,
    [ParentSalesDetailNo] VarChar(50),
    [SalesNo] BigInt NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyReturn] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [Price] Money NOT NULL,
    [IsTaxable] Bit NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money NOT NULL,
    [Total] Money NOT NULL,
    [WarehouseNo] Char(5),
    [TotalPrint] Int NOT NULL,
    [ProductStatusNo] TinyInt NOT NULL,
    [Description] VarChar(MAX),
    [CancelRemarks] VarChar(MAX),
    [TherapystNo] BigInt,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [RoomNo] Int,
    [DateIn] DateTime,
    [DateOut] DateTime,
    [EstimatedDateOut] DateTime,
    [TotalDuration] Int NOT NULL,
    [POSNo] VarChar(50),
    [RefSalesDetailNo] VarChar(50),
    [CancelBy] VarChar(100),
    [CancelOn] DateTime,
    [SalesItemDiscountAccountNo] Char(10),
    [TaxNo] Int,
    [PercentageTax] Decimal(18,5),
    [TaxValue] Money,
    [SalesTaxAccountNo] Char(10),
    [VoucherNo] BigInt,
    [HargaBeli] Money,
    CONSTRAINT [PK_POSSalesDetails] PRIMARY KEY ([SalesDetailNo])
)
GO

CREATE TABLE [dbo].[POSSalesGuest] (
    [POSSalesNo] BigInt NOT NULL,
    [ReferralNo] Char(10),
    [GuestName] VarChar(50),
    [GuestAddress] VarChar(200),
    [GuestContact] VarChar(50),
    [IsMale] Bit,
    [Description] VarChar(MAX)
)
GO

CREATE TABLE [dbo].[POSSalesStatus] (
    [POSSalesStatusNo] TinyInt NOT NULL,
    [POSSalesStatusName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_POSSalesStatus] PRIMARY KEY ([POSSalesStatusNo])
)
GO

CREATE TABLE [dbo].[POSSN] (
    [SalesDetailNo] VarChar(50) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [SalesNo] BigInt NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_POSSN] PRIMARY KEY ([SalesDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[POSTables] (
    [SalesNo] BigInt NOT NULL,
    [TableNo] Int NOT NULL,
    [Price] Money NOT NULL,
    [SalesAccountNo] Char(10),
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money NOT NULL,
    [Total] Money NOT NULL,
    CONSTRAINT [PK_POSTables] PRIMARY KEY ([SalesNo], [TableNo])
)
GO

CREATE TABLE [dbo].[POSTransactions] (
    [POSTransactionNo] Int NOT NULL,
    [TransactionDate] Date NOT NULL,
    [UserName] VarChar(50) NOT NULL,
    [Amount] Money NOT NULL,
    [Description] Text,
    [POSNo] VarChar(50) NOT NULL,
    CONSTRAINT [PK_POSTransactions] PRIMARY KEY ([POSTransactionNo])
)
GO

CREATE TABLE [dbo].[PriceTypes] (
    [PriceTypeNo] TinyInt NOT NULL,
    [PriceTypeName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_PriceTypes] PRIMARY KEY ([PriceTypeNo])
)
GO

CREATE TABLE [dbo].[Printers] (
    [PrinterNo] Int NOT NULL,
    [PrinterName] VarChar(100) NOT NULL,
    [Title] VarChar(200) NOT NULL,
    [Remarks] VarChar(MAX),
    CONSTRAINT [PK_Printers] PRIMARY KEY ([PrinterNo])
)
GO

CREATE TABLE [dbo].[PrintPosTypes] (
    [PrintPosTypeNo] TinyInt NOT NULL,
    [PrintPosTypeName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_PrintPosTypes] PRIMARY KEY ([PrintPosTypeNo])
)
GO

CREATE TABLE [dbo].[Priority] (
    [PriorityNo] Int NOT NULL,
    [PriorityName] VarChar(50) NOT NULL
)
GO

CREATE TABLE [dbo].[Prizes] (
    [PrizeNo] Int NOT NULL,
    [PrizeName] VarChar(200) NOT NULL,
    [ProductNo] Char(10),
    [Percentage] Decimal(18,5) NOT NULL,
    [Qty] Int NOT NULL,
    [Image] VarChar(250),
    [IsSuspend] Bit NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_Prizes] PRIMARY KEY ([PrizeNo])
)
GO

CREATE TABLE [dbo].[ProductCombinationDetails] (
    [CombinationNo] BigInt NOT NULL,
    [AttributeDetailNo] Int NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [AttributeNo] Int NOT NULL,
    CONSTRAINT [PK_ProductCombinationDetails] PRIMARY KEY ([CombinationNo], [AttributeDetailNo])
)
GO

CREATE TABLE [dbo].[ProductCombinationHistories] (
    [No] BigInt NOT NULL IDENTITY,
    [RefDate] Date NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [SourceNo] TinyInt NOT NULL,
    [RefNo] Char(10) NOT NULL,
    [RefDetailNo] Char(15) NOT NULL,
    [QtyIn] Decimal(18,5) NOT NULL,
    [QtyOut] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ProductCombinationHistories] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[ProductCombinations] (
    [CombinationNo] BigInt NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [BarcodeNo] VarChar(50),
    [SMSID] VarChar(20),
    [Qty] Decimal(18,5) NOT NULL,
    [QtyPO] Decimal(18,5) NOT NULL,
    [QtySO] Decimal(18,5) NOT NULL,
    [QtyRI] Decimal(18,5) NOT NULL,
    [QtyDO] Decimal(18,5) NOT NULL,
    [QtyTransfer] Decimal(18,5) NOT NULL,
    [QtyShipped] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    [LastSalesPrice] Money NOT NULL,
    [LastPurchasePrice] Money NOT NULL,
    CONSTRAINT [PK_ProductCombinations] PRIMARY KEY ([CombinationNo])
)
GO

CREATE TABLE [dbo].[ProductControlTypes] (
    [ProductControlTypeNo] TinyInt NOT NULL,
    [ProductControlTypeName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_ProductControlTypes] PRIMARY KEY ([ProductControlTypeNo])
)
GO

CREATE TABLE [dbo].[ProductCustomerTypes] (
    [ProductNo] Char(10) NOT NULL,
    [CustomerTypeNo] Int NOT NULL,
    CONSTRAINT [PK_ProductCustomerTypes] PRIMARY KEY ([ProductNo], [CustomerTypeNo])
)
GO

CREATE TABLE [dbo].[ProductDetails] (
    [ProductNo] Char(10) NOT NULL,
    [ItemNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [SalesOrderNo] Char(10),
    [SalesOrderRowNo] Int,
    CONSTRAINT [PK_ProductDetails] PRIMARY KEY ([ProductNo], [ItemNo])
)
GO

CREATE TABLE [dbo].[Production] (
    [ProductionNo] Char(10) NOT NULL,
    [ProductionID] VarChar(100),
    [ProductionDate] Date NOT NULL,
    [Description] Text,
    [TotalOtherAccount] Money NOT NULL,
    [TotalExpense] Money NOT NULL,
    [TotalProduction] Money NOT NULL,
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [ProductionTypeNo] TinyInt,
    [FinishDate] Date,
    [BranchNo] Int,
    [POID] VarChar(100),
    CONSTRAINT [PK_Production] PRIMARY KEY ([ProductionNo])
)
GO

CREATE TABLE [dbo].[ProductionDepartments] (
    [ProductionDepartmentNo] Int NOT NULL,
    [ProductionDepartmentName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_ProductionDepartments] PRIMARY KEY ([ProductionDepartmentNo])
)
GO

CREATE TABLE [dbo].[ProductionDetailCombinations] (
    [ProductionDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [ProductionNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ProductionDetailCombinations] PRIMARY KEY ([ProductionDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[ProductionDetails] (
    [ProductionDetailNo] Char(15) NOT NULL,
    [ProductionNo] Char(10) NOT NULL,
    [InventoryAccountNo] Char(10),
    [ProductionAccountNo] Char(10),
    [ProductName] VarChar(200) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [Weight] Decimal(18,5),
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [COGSPrice] Money NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [Description] VarChar(MAX),
    [BillOfMaterialNo] Char(10),
    [WorkOrderDetailNo] Char(15),
    [Total] Money NOT NULL,
    [IsApplyToItem] Bit NOT NULL,
    CONSTRAINT [PK_ProductionDetails] PRIMARY KEY ([ProductionDetailNo])
)
GO

CREATE TABLE [dbo].[ProductionExpenses] (
    [ProductionExpenseNo] Char(15) NOT NULL,
    [ProductionNo] Char(10) NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [Amount] Money NOT NULL,
    [IsApplyToItem] Bit NOT NULL,
    CONSTRAINT [PK_ProductionExpenses] PRIMARY KEY ([ProductionExpenseNo])
)
GO

CREATE TABLE [dbo].[ProductionResultAccounts] (
    [ProductionResultAccountNo] Char(15) NOT NULL,
    [ProductionNo] Char(10) NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [Amount] Money NOT NULL,
    CONSTRAINT [PK_ProductionResultAccounts] PRIMARY KEY ([ProductionResultAccountNo])
)
GO

CREATE TABLE [dbo].[ProductionResultCombinations] (
    [ProductionResultNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [ProductionNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ProductionResultCombinations] PRIMARY KEY ([ProductionResultNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[ProductionResults] (
    [ProductionResultNo] Char(15) NOT NULL,
    [ProductionNo] Char(10) NOT NULL,
    [InventoryAccountNo] Char(10),
    [ProductNo] Char(10),
    [ProductName] VarChar(200),
    [Qty] Decimal(18,5) NOT NULL,
    [Weight] Decimal(18,5),
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [COGSPrice] Money NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [Description] Text,
    [BillOfMaterialNo] Char(10),
    [WorkOrderDetailNo] Char(15),
    [IsApplyToItem] Bit NOT NULL,
    CONSTRAINT [PK_ProductionResults] PRIMARY KEY ([ProductionResultNo])
)
GO

CREATE TABLE [dbo].[ProductionResultSN] (
    [ProductionResultNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [ProductionNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ProductionResultSN] PRIMARY KEY ([ProductionResultNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[ProductionSN] (
    [ProductionDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [ProductionNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ProductionSN] PRIMARY KEY ([ProductionDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[ProductionTypes] (
    [ProductionTypeNo] TinyInt NOT NULL,
    [ProductionTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_ProductionTypes] PRIMARY KEY ([ProductionTypeNo])
)
GO

CREATE TABLE [dbo].[ProductLanguages] (
    [ProductNo] Char(10) NOT NULL,
    [LanguageNo] TinyInt NOT NULL,
    [ProductName] NVarChar(250) NOT NULL,
    CONSTRAINT [PK_ProductLanguages] PRIMARY KEY ([ProductNo], [LanguageNo])
)
GO

CREATE TABLE [dbo].[ProductPhotos] (
    [ProductNo] Char(10) NOT NULL,
    [FileName] VarChar(250) NOT NULL,
    CONSTRAINT [PK_ProductPhotos] PRIMARY KEY ([ProductNo], [FileName])
)
GO

CREATE TABLE [dbo].[Products] (
    [ProductNo] Char(10) NOT NULL,
    [ProductID] VarChar(100) NOT NULL,
    [ProductName] VarChar(100) NOT NULL,
    [ProductTypeNo] TinyInt NOT NULL,
    [CategoryNo] Int,
    [WarehouseNo] Char(5),
    [OpeningQty] Decimal(18,5) NOT NULL,
    [OpeningPrice] Money NOT NULL,
    [OpeningDate] Date,
    [OpeningBalance] Money NOT NULL,
    [QtyRI] Decimal(18,5) NOT NULL,
    [QtyDO] Decimal(18,5) NOT NULL,
    [QtyTransfer] Decimal(18,5) NOT NULL,
    [QtyShipped] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    [QtyPO] Decimal(18,5) NOT NULL,
    [QtySO] Decimal(18,5) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [Unit] Char(3),
    [DefaultUnit] Char(3),
    [MinimumQty] Decimal(18,5) NOT NULL,
    [TotalValue] Money NOT NULL,
    [DefaultSalesDiscount] VarChar(50) NOT NULL,
    [SalesPrice] Money NOT NULL,
    [LastSalesPrice] Money NOT NULL,
    [LastPurchasePrice] Money NOT NULL,
    [BarcodeNo] VarChar(50),
    [SMSID] VarChar(20),
    [PercentageCommission] Decimal(18,5) NOT NULL,
    [CommissionValue] Money NOT NULL,
    [DiscountFormula] VarChar(MAX),
    [BrandNo] Int,
    [UseFormula] Bit NOT NULL,
    [UseDiscountFormula] Bit NOT NULL,
    [UseDefaultDiscountFormula] Bit NOT NULL,
    [PriceFormula] VarChar(MAX),
    [IsSuspended] Bit NOT NULL,
    [ProductControlTypeNo] TinyInt NOT NULL,
    [FIFOPrice] Money NOT NULL,
    [LastFIFOPrice] Money NOT NULL,
    [AVGPrice] Money NOT NULL,
    [Weight] Decimal(18,5),
    [InventoryAccountNo] Char(10),
    [ProductionAccountNo] Char(10),
    [SalesAccountNo] Char(10),
    [SalesReturnAccountNo] Char(10),
    [SalesItemDiscountAccountNo] Char(10),
    [GoodsInTransitAccountNo] Char(10),
    [COGSAccountNo] Char(10),
    [PurchaseReturnAccountNo] Char(10),
    [UnBilledGoodsAccountNo] Char(10),
    [Duration] Int,
    [Description] VarChar(MAX),
    [ActiveDays] Int,
    [IsRecurring] Bit NOT NULL,
    [SalesCalculationMethodNo] TinyInt NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [InventoryPartTypeNo] TinyInt,
    [OpeningWarehouseNo] Char(5),
    [OpeningBalanceAccountNo] Char(10),
    [FileName] VarChar(250),
    [DiscountTypeNo] TinyInt NOT NULL,
    [POSOrderStatusNo] TinyInt NOT NULL,
    [TaxNo] Int,
    [ParentProductNo] Char(10),
    [TotalChild] Int NOT NULL,
    [LevelNo] Int NOT NULL,
    [EstimatedDay] Int,
    [MaxTicket] Int,
    [BufferQty] Decimal(18,5) NOT NULL,
    [OutOfOrder] Bit NOT NULL,
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    [SalesPriceTypeNo] TinyInt NOT NULL,
    [ProfitMargin] Decimal(18,5),
    [PurchasePriceTypeNo] TinyInt NOT NULL,
    [LossMargin] Decimal(18,5),
    [QtyMinusAccountNo] Char(10),
    [SalesOrderPrice] Money NOT NULL,
    [SupplierNo] Char(10),
    [Serial] VarChar(100),
    [BranchNo] Int,
    CONSTRAINT [PK_Products] PRIMARY KEY ([ProductNo])
)
GO

CREATE TABLE [dbo].[ProductSerialNumber] (
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [ProductSerialNumberID] VarChar(200) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyPO] Decimal(18,5) NOT NULL,
    [QtySO] Decimal(18,5) NOT NULL,
    [QtyRI] Decimal(18,5) NOT NULL,
    [QtyDO] Decimal(18,5) NOT NULL,
    [QtyTransfer] Decimal(18,5) NOT NULL,
    [QtyShipped] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    [ExpiredDate] Date,
    [RefNo] Char(10) NOT NULL,
    [LastSalesPrice] Money NOT NULL,
    [LastPurchasePrice] Money NOT NULL,
    CONSTRAINT [PK_ProductSerialNumber] PRIMARY KEY ([ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[ProductSerialNumberDetails] (
    [RefDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [SourceNo] TinyInt NOT NULL,
    [RefNo] Char(10) NOT NULL,
    [RefID] VarChar(100) NOT NULL,
    [RefDate] Date NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [IsIn] Bit NOT NULL,
    CONSTRAINT [PK_ProductSerialNumberDetails] PRIMARY KEY ([RefDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[ProductSerialNumberWarehouse] (
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [QtyPO] Decimal(18,5) NOT NULL,
    [QtySO] Decimal(18,5) NOT NULL,
    [QtyRI] Decimal(18,5) NOT NULL,
    [QtyDO] Decimal(18,5) NOT NULL,
    [QtyTransfer] Decimal(18,5) NOT NULL,
    [QtyShipped] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ProductSerialNumberWarehouse] PRIMARY KEY ([ProductSerialNumberNo], [WarehouseNo])
)
GO

CREATE TABLE [dbo].[ProductStatus] (
    [ProductStatusNo] TinyInt NOT NULL,
    [ProductStatusName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_ProductStatus] PRIMARY KEY ([ProductStatusNo])
)
GO

CREATE TABLE [dbo].[ProductTypes] (
    [ProductTypeNo] TinyInt NOT NULL,
    [ProductTypeName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_ProductTypes] PRIMARY KEY ([ProductTypeNo])
)
GO

CREATE TABLE [dbo].[ProductUnits] (
    [ProductNo] Char(10) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ProductUnits] PRIMARY KEY ([ProductNo], [UnitName])
)
GO

CREATE TABLE [dbo].[Promo] (
    [PromoNo] Int NOT NULL,
    [PromoName] VarChar(100) NOT NULL,
    [StartDate] Date NOT NULL,
    [ToDate] Date NOT NULL,
    [IsSuspended] Bit NOT NULL,
    [Description] Text,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_Promo] PRIMARY KEY ([PromoNo])
)
GO

CREATE TABLE [dbo].[PromoDetails] (
    [PromoDetailNo] VarChar(50) NOT NULL,
    [PromoNo] Int NOT NULL,
    [FormulaTypeNo] Int NOT NULL,
    [Formula] Text NOT NULL,
    [Description] Text,
    CONSTRAINT [PK_PromoDetails] PRIMARY KEY ([PromoDetailNo])
)
GO

CREATE TABLE [dbo].[ProspectiveCustomers] (
    [ProspectiveCustomerNo] Int NOT NULL,
    [ProspectiveCustomerName] NVarChar(100) NOT NULL,
    [CompanyName] NVarChar(100),
    [Address] NVarChar(200),
    [BirthDate] Date,
    [Phone] NVarChar(100),
    [HP] NVarChar(50),
    [Fax] NVarChar(100),
    [Email] NVarChar(100),
    [IsSuspended] Bit NOT NULL,
    [SalesmanNo] Char(10),
    [RegionNo] Int,
    [Description] Text,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HP2] VarChar(15),
    [HP3] VarChar(15),
    CONSTRAINT [PK_ProspectiveCustomers] PRIMARY KEY ([ProspectiveCustomerNo])
)
GO

CREATE TABLE [dbo].[Provinces] (
    [ProvinceNo] Int NOT NULL,
    [ProvinceName] VarChar(250) NOT NULL,
    CONSTRAINT [PK_Provinces] PRIMARY KEY ([ProvinceNo])
)
GO

CREATE TABLE [dbo].[PurchaseDetailCombinations] (
    [PurchaseDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [PurchaseNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyReturn] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_PurchaseDetailCombinations] PRIMARY KEY ([PurchaseDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[PurchaseDetails] (
    [PurchaseDetailNo] Char(15) NOT NULL,
    [PurchaseNo] Char(10) NOT NULL,
    [PurchaseOrderNo] Char(10),
    [PurchaseOrderDetailNo] Char(15),
    [ReceiptDetailNo] Char(15),
    [ReceiptNo] Char(10),
    [InventoryAccountNo] Char(10),
    [ProductName] VarChar(200) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyReturn] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [Price] Money NOT NULL,
    [IsTaxable] Bit NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money NOT NULL,
    [Total] Money NOT NULL,
    [NettTotal] Money NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [Description] Text,
    [Weight] Decimal(18,5) NOT NULL,
    [ShippingCost] Money NOT NULL,
    [TotalShippingCost] Money NOT NULL,
    [IsApplyToItem] Bit NOT NULL,
    [IsApplyToSupplier] Bit NOT NULL,
    [TotalLandedCostApplyToSupplier] Money NOT NULL,
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    CONSTRAINT [PK_PurchaseDetails] PRIMARY KEY ([PurchaseDetailNo])
)
GO

CREATE TABLE [dbo].[PurchaseDownPayments] (
    [PurchaseNo] Char(10) NOT NULL,
    [SupplierDownPaymentNo] Char(10) NOT NULL,
    [DPUsed] Money NOT NULL,
    [DPInput] Money NOT NULL,
    CONSTRAINT [PK_PurchaseDownPayments] PRIMARY KEY ([PurchaseNo], [SupplierDownPaymentNo])
)
GO

CREATE TABLE [dbo].[PurchaseExpenses] (
    [PurchaseExpenseNo] Char(15) NOT NULL,
    [PurchaseNo] Char(10) NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [Amount] Money NOT NULL,
    [IsApplyToItem] Bit NOT NULL,
    [IsApplyToSupplier] Bit NOT NULL,
    [TypeExpense] TinyInt NOT NULL,
    [DiskonExpense] Bit NOT NULL,
    [IsMiscExpense] Bit NOT NULL,
    [IsCosting] Bit NOT NULL,
    [TotalPrice] Money NOT NULL,
    [PPNBarang] Money NOT NULL,
    CONSTRAINT [PK_PurchaseExpenses] PRIMARY KEY ([PurchaseExpenseNo])
)
GO

CREATE TABLE [dbo].[PurchaseInstallments] (
    [PurchaseInstallmentNo] Char(15) NOT NULL,
    [PurchaseNo] Char(10) NOT NULL,
    [No] Int NOT NULL,
    [DueDate] Date NOT NULL,
    [Amount] Money NOT NULL,
    [MustPay] Money NOT NULL,
    [Fine] Money NOT NULL,
    [FineLeft] Money NOT NULL,
    [LastPaymentDate] Date,
    CONSTRAINT [PK_PurchaseInstallments] PRIMARY KEY ([PurchaseInstallmentNo])
)
GO

CREATE TABLE [dbo].[PurchaseOrder] (
    [PurchaseOrderNo] Char(10) NOT NULL,
    [PurchaseOrderID] VarChar(100) NOT NULL,
    [OrderDate] Date NOT NULL,
    [ExpectedDate] Date NOT NULL,
    [TermNo] TinyInt NOT NULL,
    [ShipmentNo] Int,
    [ShippingTypeNo] TinyInt,
    [ShipTo] VarChar(200),
    [SupplierNo] Char(10) NOT NULL,
    [CurrencyConvertion] Money NOT NULL,
    [SubTotal] Money NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money,
    [IsTaxable] Bit NOT NULL,
    [TaxNo] Int,
    [PercentageTax] Decimal(18,5),
    [TaxValue] Money,
    [Freight] Money NOT NULL,
    [GrandTotal] Money NOT NULL,
    [Description] Text,
    [POStatusNo] TinyInt NOT NULL,
    [IsClosed] Bit NOT NULL,
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HasValidate] Bit NOT NULL,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    [ProgressPercentage] Decimal(18,5) NOT NULL,
    [AuthorizationBy] VarChar(100),
    [AuthorizationOn] DateTime,
    [BranchNo] Int,
    CONSTRAINT [PK_PurchaseOrder] PRIMARY KEY ([PurchaseOrderNo])
)
GO

CREATE TABLE [dbo].[PurchaseOrderDetailCombinations] (
    [PurchaseOrderDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [PurchaseOrderNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_PurchaseOrderDetailCombinations] PRIMARY KEY ([PurchaseOrderDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[PurchaseOrderDetails] (
    [PurchaseOrderDetailNo] Char(15) NOT NULL,
    [PurchaseOrderNo] Char(10) NOT NULL,
    [PurchaseRequisitionNo] Char(10),
    [PurchaseRequisitionDetailNo] Char(15),
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [Price] Money NOT NULL,
    [IsTaxable] Bit NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [Total] Money NOT NULL,
    [Description] Text,
    [IsClosed] Bit NOT NULL,
    [ProgressPercentage] Decimal(18,5) NOT NULL,
    [SalesOrderNo] Char(10),
    [SalesOrderDetailNo] Char(15),
    [Weight] Decimal(18,5),
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    CONSTRAINT [PK_PurchaseOrderDetails] PRIMARY KEY ([PurchaseOrderDetailNo])
)
GO

CREATE TABLE [dbo].[PurchaseOrderSN] (
    [PurchaseOrderDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [PurchaseOrderNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_PurchaseOrderSN] PRIMARY KEY ([PurchaseOrderDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[PurchasePriceSchedules] (
    [No] BigInt NOT NULL,
    [FromDate] Date NOT NULL,
    [ToDate] Date NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [SalesPrice] Money NOT NULL,
    CONSTRAINT [PK_PurchasePriceSchedules] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[PurchaseRequisitionDetails] (
    [PurchaseRequisitionDetailNo] Char(15) NOT NULL,
    [PurchaseRequisitionNo] Char(10) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [UnitName] VarChar(3) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [RequiredDate] Date NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [QtyOrder] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    [Description] Text NOT NULL,
    [IsClosed] Bit NOT NULL,
    [Weight] Decimal(18,5),
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    CONSTRAINT [PK_PurchaseRequisitionDetails] PRIMARY KEY ([PurchaseRequisitionDetailNo])
)
GO

CREATE TABLE [dbo].[PurchaseRequisitions] (
    [PurchaseRequisitionNo] Char(10) NOT NULL,
    [PurchaseRequisitionID] VarChar(100) NOT NULL,
    [RequisitionDate] Date NOT NULL,
    [IsClosed] Bit NOT NULL,
    [TotalPrint] Int NOT NULL,
    [Description] Text NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HasValidate] Bit NOT NULL,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    [RequisitionStatusNo] TinyInt NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_PurchaseRequisitions] PRIMARY KEY ([PurchaseRequisitionNo])
)
GO

CREATE TABLE [dbo].[PurchaseReturnDetailCombinations] (
    [PurchaseReturnDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [PurchaseReturnNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_PurchaseReturnDetailCombinations] PRIMARY KEY ([PurchaseReturnDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[PurchaseReturnDetails] (
    [PurchaseReturnDetailNo] Char(15) NOT NULL,
    [PurchaseReturnNo] Char(10) NOT NULL,
    [PurchaseNo] Char(10),
    [PurchaseDetailNo] Char(15),
    [ReceiptDetailNo] Char(15),
    [ReceiptNo] Char(10),
    [InventoryAccountNo] Char(10),
    [COGSAccountNo] Char(10),
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [IsTaxable] Bit NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [Price] Money NOT NULL,
    [COGSPrice] Decimal(18,5) NOT NULL,
    [Total] Money NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [IsClosed] Bit NOT NULL,
    [Description] Text,
    [Weight] Decimal(18,5),
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    [RowStatus] Int NOT NULL,
    CONSTRAINT [PK_PurchaseReturnDetails] PRIMARY KEY ([PurchaseReturnDetailNo])
)
GO

CREATE TABLE [dbo].[PurchaseReturns] (
    [PurchaseReturnNo] Char(10) NOT NULL,
    [PurchaseReturnID] VarChar(100) NOT NULL,
    [PurchaseReturnDate] Date NOT NULL,
    [APAccountNo] Char(10),
    [PurchaseTaxAccountNo] Char(10),
    [RealizeAccountNo] Char(10),
    [SupplierNo] Char(10) NOT NULL,
    [SubTotal] Money NOT NULL,
    [IsTaxable] Bit NOT NULL,
    [TaxNo] Int,
    [CurrencyConvertion] Money NOT NULL,
    [PercentageTax] Decimal(18,5),
    [TaxValue] Money,
    [TotalReturn] Money NOT NULL,
    [IsClosed] Bit NOT NULL,
    [IsPending] Bit NOT NULL,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HasValidate] Bit NOT NULL,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    [IsProcess] Bit NOT NULL,
    [TotalPrint] Int NOT NULL,
    [AuthorizationBy] VarChar(100),
    [AuthorizationOn] DateTime,
    [BranchNo] Int,
    CONSTRAINT [PK_PurchaseReturns] PRIMARY KEY ([PurchaseReturnNo])
)
GO

CREATE TABLE [dbo].[PurchaseReturnSN] (
    [PurchaseReturnDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [PurchaseReturnNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_PurchaseReturnSN] PRIMARY KEY ([PurchaseReturnDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[Purchases] (
    [PurchaseNo] Char(10) NOT NULL,
    [PurchaseID] VarChar(100) NOT NULL,
    [PurchaseDate] Date NOT NULL,
    [APAccountNo] Char(10),
    [PurchaseTaxAccountNo] Char(10),
    [PurchaseDiscountAccountNo] Char(10),
    [OtherAccountNo] Char(10),
    [RealizeAccountNo] Char(10),
    [BankAccountNo] Char(10),
    [CardNo] VarChar(200),
    [TermNo] TinyInt NOT NULL,
    [ShipmentNo] Int,
    [ShipDate] Date NOT NULL,
    [ShippingTypeNo] TinyInt,
    [SupplierNo] Char(10) NOT NULL,
    [OtherSupplierNo] Char(10),
    [CurrencyConvertion] Money NOT NULL,
    [InvoiceNo] VarChar(100),
    [SubTotal] Money NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money,
    [IsTaxable] Bit NOT NULL,
    [TaxNo] Int,
    [PercentageTax] Decimal(18,5),
    [TaxValue] Money,
    [TotalNonExpense] Money NOT NULL,
    [TotalExpense] Money NOT NULL,
    [GrandTotal] Money NOT NULL,
    [DP] Money NOT NULL,
    [TotalPaid] Money NOT NULL,
    [TotalReturn] Money NOT NULL,
    [PaidAmount] Money NOT NULL,
    [MustPay] Money NOT NULL,
    [InvoiceStatusNo] TinyInt NOT NULL,
    [DueDate] Date NOT NULL,
    [TotalInstallment] Int NOT NULL,
    [IsUpdateQtyReceived] Bit NOT NULL,
    [IsFullReceived] Bit NOT NULL,
    [Description] Text,
    [ReconciledDate] Date,
    [RecurringValue] Int,
    [RecurringDate] Date,
    [IsClosed] Bit NOT NULL,
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [FreightAccountNo] Char(10),
    [TotalShippingCost] Money NOT NULL,
    [HasValidate] Bit NOT NULL,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    [AuthorizationBy] VarChar(100),
    [AuthorizationOn] DateTime,
    [BranchNo] Int,
    [KodeFakturPajak] VarChar(50),
    [FakturPajakNo] VarChar(100),
    [FakturPajakDate] Date,
    CONSTRAINT [PK_Purchases] PRIMARY KEY ([PurchaseNo])
)
GO

CREATE TABLE [dbo].[PurchaseSN] (
    [PurchaseDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [PurchaseNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_PurchaseSN] PRIMARY KEY ([PurchaseDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[PurchaseVouchers] (
    [PurchaseDetailNo] Char(15) NOT NULL,
    [VoucherNo] BigInt NOT NULL,
    [PurchaseNo] Char(10) NOT NULL,
    CONSTRAINT [PK_PurchaseVouchers] PRIMARY KEY ([PurchaseDetailNo], [VoucherNo])
)
GO

CREATE TABLE [dbo].[Queue] (
    [QueueNo] BigInt NOT NULL,
    [QueueID] Int NOT NULL,
    [QueueDate] Date NOT NULL,
    [QueueDepartmentNo] Int NOT NULL,
    [CustomerNo] Char(10),
    [RefNo] VarChar(100),
    [POSNo] VarChar(50),
    CONSTRAINT [PK_Queue] PRIMARY KEY ([QueueNo])
)
GO

CREATE TABLE [dbo].[QueueCurrent] (
    [CurrentQueueNo] BigInt NOT NULL,
    [QueueID] Int NOT NULL,
    [QueueDate] DateTime NOT NULL,
    [POSNo] VarChar(50) NOT NULL,
    [Username] VarChar(50) NOT NULL,
    [IsSkip] Bit NOT NULL,
    [FinishDate] DateTime,
    [Remarks] Text,
    [QueueDepartmentNo] Int,
    CONSTRAINT [PK_QueueCurrent] PRIMARY KEY ([CurrentQueueNo])
)
GO

CREATE TABLE [dbo].[QueueDepartments] (
    [QueueDepartmentNo] Int NOT NULL,
    [QueueDepartmentName] VarChar(100) NOT NULL,
    [StartingNumber] Int NOT NULL,
    [CurrentNo] Int NOT NULL,
    [InitialCode] VarChar(50),
    CONSTRAINT [PK_QueueDepartments] PRIMARY KEY ([QueueDepartmentNo])
)
GO

CREATE TABLE [dbo].[ReceivedItemDetailCombinations] (
    [ReceiptDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [ReceiptNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyInvoice] Decimal(18,5) NOT NULL,
    [QtyReturn] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ReceivedItemDetailCombinations] PRIMARY KEY ([ReceiptDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[ReceivedItemDetails] (
    [ReceiptDetailNo] Char(15) NOT NULL,
    [ReceiptNo] VarChar(100) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [InventoryAccountNo] Char(10),
    [UnbilledGoodsAccountNo] Char(10),
    [ProductNo] Char(10) NOT NULL,
    [OrderNo] Int NOT NULL,
    [Price] Money NOT NULL,
    [CurrencyConvertion] Money NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [QtyInvoice] Decimal(18,5) NOT NULL,
    [QtyReturn] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [PurchaseOrderNo] Char(10),
    [PurchaseOrderDetailNo] Char(15),
    [Description] Text,
    [Weight] Decimal(18,5),
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    CONSTRAINT [PK_ReceivedItemDetails] PRIMARY KEY ([ReceiptDetailNo])
)
GO

CREATE TABLE [dbo].[ReceivedItems] (
    [ReceiptNo] Char(10) NOT NULL,
    [ReceiptID] VarChar(200) NOT NULL,
    [DoNo] VarChar(50),
    [SupplierNo] Char(10) NOT NULL,
    [ReceivedDate] Date NOT NULL,
    [ShippingTypeNo] TinyInt,
    [ShipmentNo] Int,
    [ShipDate] Date NOT NULL,
    [IsClosed] Bit NOT NULL,
    [Description] VarChar(MAX),
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HasValidate] Bit NOT NULL,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    [BranchNo] Int,
    CONSTRAINT [PK_ReceivedItems] PRIMARY KEY ([ReceiptNo])
)
GO

CREATE TABLE [dbo].[ReceivedItemSN] (
    [ReceiptDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [ReceiptNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyInvoice] Decimal(18,5) NOT NULL,
    [QtyReturn] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ReceivedItemSN] PRIMARY KEY ([ReceiptDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[ReceivingDetailCombinations] (
    [ReceivingDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [ReceivingNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ReceivingDetailCombinations] PRIMARY KEY ([ReceivingDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[ReceivingDetails] (
    [ReceivingDetailNo] Char(15) NOT NULL,
    [ReceivingNo] Char(10) NOT NULL,
    [PurchaseNo] Char(10) NOT NULL,
    [PurchaseDetailNo] Char(15) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [Weight] Decimal(18,5),
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    CONSTRAINT [PK_ReceivingDetails] PRIMARY KEY ([ReceivingDetailNo])
)
GO

CREATE TABLE [dbo].[ReceivingDetails2] (
    [ReceivingDetailNo] Char(15) NOT NULL,
    [ReceivingNo] Char(10) NOT NULL,
    [PurchaseNo] Char(10) NOT NULL,
    [PurchaseDetailNo] Char(15) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [Weight] Decimal(18,5),
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    CONSTRAINT [PK_ReceivingDetails2] PRIMARY KEY ([ReceivingDetailNo])
)
GO

CREATE TABLE [dbo].[Receivings] (
    [ReceivingNo] Char(10) NOT NULL,
    [ReceivingID] VarChar(100),
    [SupplierNo] Char(10) NOT NULL,
    [ShippingDate] Date NOT NULL,
    [ShippingTypeNo] TinyInt,
    [ShipmentNo] Int,
    [ShipDate] Date NOT NULL,
    [IsClosed] Bit NOT NULL,
    [Description] VarChar(MAX),
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_Receivings] PRIMARY KEY ([ReceivingNo])
)
GO

CREATE TABLE [dbo].[Receivings2] (
    [ReceivingNo] Char(10) NOT NULL,
    [ReceivingID] VarChar(100),
    [ShippingDate] Date NOT NULL,
    [ShippingTypeNo] TinyInt,
    [ShipmentNo] Int,
    [ShipDate] Date NOT NULL,
    [IsClosed] Bit NOT NULL,
    [Description] VarChar(MAX),
    [TotalPrint] Int NOT NULL,
    [ReceivedBy] VarChar(50),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HasValidate] Bit NOT NULL,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    [BranchNo] Int,
    CONSTRAINT [PK_Receivings2] PRIMARY KEY ([ReceivingNo])
)
GO

CREATE TABLE [dbo].[ReceivingSN] (
    [ReceivingDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [ReceivingNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ReceivingSN] PRIMARY KEY ([ReceivingDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[RecurringDetails] (
    [RecurringDetailNo] Char(15) NOT NULL,
    [RecurringNo] Char(10) NOT NULL,
    [DueDate] Date NOT NULL,
    [Amount] Money NOT NULL,
    [IsProceed] Bit NOT NULL,
    [IsStop] Bit NOT NULL,
    CONSTRAINT [PK_RecurringDetails] PRIMARY KEY ([RecurringDetailNo])
)
GO

CREATE TABLE [dbo].[Recurrings] (
    [RecurringNo] Char(10) NOT NULL,
    [RecurringID] VarChar(100) NOT NULL,
    [RecurringName] VarChar(100) NOT NULL,
    [DebitAccountNo] Char(10),
    [CreditAccountNo] Char(10),
    [IsStop] Bit NOT NULL,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_Recurrings] PRIMARY KEY ([RecurringNo])
)
GO

CREATE TABLE [dbo].[Regions] (
    [RegionNo] Int NOT NULL,
    [RegionID] VarChar(100) NOT NULL,
    [RegionName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_Regions] PRIMARY KEY ([RegionNo])
)
GO

CREATE TABLE [dbo].[RejectReasons] (
    [RejectReasonNo] Int NOT NULL,
    [RejectReasonName] NVarChar(100) NOT NULL,
    CONSTRAINT [PK_RejectReasons] PRIMARY KEY ([RejectReasonNo])
)
GO

CREATE TABLE [dbo].[ReminderTypes] (
    [ReminderTypeNo] Int NOT NULL,
    [ReminderName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_ReminderTypes] PRIMARY KEY ([ReminderTypeNo])
)
GO

CREATE TABLE [dbo].[ReportCategories] (
    [ReportCategoryNo] Int NOT NULL,
    [ReportCategoryName] VarChar(200) NOT NULL,
    CONSTRAINT [PK_ReportCategories] PRIMARY KEY ([ReportCategoryNo])
)
GO

CREATE TABLE [dbo].[Reports] (
    [ReportNo] Int NOT NULL,
    [ReportName] VarChar(200) NOT NULL,
    [ReportCategoryNo] Int NOT NULL,
    [FileName] VarChar(200) NOT NULL,
    CONSTRAINT [PK_Reports] PRIMARY KEY ([ReportNo])
)
GO

CREATE TABLE [dbo].[ResponseStates] (
    [ResponseStateNo] TinyInt NOT NULL,
    [ReasonStateName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_ResponseStates] PRIMARY KEY ([ResponseStateNo])
)
GO

CREATE TABLE [dbo].[RoleAccountAuthorizations] (
    [RoleNo] Int NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [MinAmount] Money NOT NULL,
    [MaxAmount] Money NOT NULL,
    CONSTRAINT [PK_RoleAccountAuthorizations] PRIMARY KEY ([RoleNo], [AccountNo])
)
GO

CREATE TABLE [dbo].[RoleAccounts] (
    [RoleNo] Int NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    CONSTRAINT [PK_RoleAccounts] PRIMARY KEY ([RoleNo], [AccountNo])
)
GO

CREATE TABLE [dbo].[RoleAccountType] (
    [RoleNo] Int NOT NULL,
    [AccountTypeNo] Int NOT NULL,
    CONSTRAINT [PK_RoleAccountType] PRIMARY KEY ([RoleNo], [AccountTypeNo])
)
GO

CREATE TABLE [dbo].[RoleAccountVerifications] (
    [RoleNo] Int NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [Amount] Money NOT NULL,
    CONSTRAINT [PK_RoleAccountVerifications] PRIMARY KEY ([RoleNo], [AccountNo])
)
GO

CREATE TABLE [dbo].[RoleAdvanceReports] (
    [RoleNo] Int NOT NULL,
    [AdvanceReportNo] Int NOT NULL,
    CONSTRAINT [PK_RoleAdvanceReports] PRIMARY KEY ([RoleNo], [AdvanceReportNo])
)
GO

CREATE TABLE [dbo].[RoleBranches] (
    [RoleNo] Int NOT NULL,
    [BranchNo] Int NOT NULL,
    CONSTRAINT [PK_RoleBranches] PRIMARY KEY ([RoleNo], [BranchNo])
)
GO

CREATE TABLE [dbo].[RoleCategory] (
    [RoleNo] Int NOT NULL,
    [CategoryNo] Int NOT NULL,
    CONSTRAINT [PK_RoleCategory] PRIMARY KEY ([RoleNo], [CategoryNo])
)
GO

CREATE TABLE [dbo].[RoleChat] (
    [RoleNo] Int NOT NULL,
    [UserName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_RoleChat] PRIMARY KEY ([RoleNo], [UserName])
)
GO

CREATE TABLE [dbo].[RoleCustomers] (
    [RoleNo] Int NOT NULL,
    [CustomerNo] Char(10) NOT NULL,
    CONSTRAINT [PK_RoleCustomers] PRIMARY KEY ([RoleNo], [CustomerNo])
)
GO

CREATE TABLE [dbo].[RoleCustomerTypes] (
    [RoleNo] Int NOT NULL,
    [CustomerTypeNo] Int NOT NULL,
    CONSTRAINT [PK_RoleCustomerTypes] PRIMARY KEY ([RoleNo], [CustomerTypeNo])
)
GO

CREATE TABLE [dbo].[RoleCustomModules] (
    [RoleNo] Int NOT NULL,
    [ModuleNo] Int NOT NULL,
    [IsInsertAllowed] Bit NOT NULL,
    [IsUpdatedAllowed] Bit NOT NULL,
    [IsDeleteAllowed] TinyInt NOT NULL,
    [IsViewAllowed] Bit NOT NULL,
    CONSTRAINT [PK_RoleCustomModules] PRIMARY KEY ([RoleNo], [ModuleNo])
)
GO

CREATE TABLE [dbo].[RoleCustomOtherModules] (
    [RoleNo] Int NOT NULL,
    [OtherModuleNo] Int NOT NULL,
    [IsAllowed] Bit NOT NULL,
    CONSTRAINT [PK_RoleCustomOtherModules] PRIMARY KEY ([RoleNo], [OtherModuleNo])
)
GO

CREATE TABLE [dbo].[RoleCustomReports] (
    [RoleNo] Int NOT NULL,
    [ReportNo] Int NOT NULL,
    CONSTRAINT [PK_RoleCustomReports] PRIMARY KEY ([RoleNo], [ReportNo])
)
GO

CREATE TABLE [dbo].[RoleKitchenCategories] (
    [RoleNo] Int NOT NULL,
    [CategoryNo] Int NOT NULL,
    CONSTRAINT [PK_RoleKitchenCategories] PRIMARY KEY ([RoleNo], [CategoryNo])
)
GO

CREATE TABLE [dbo].[RoleModules] (
    [RoleNo] Int NOT NULL,
    [ModuleNo] Int NOT NULL,
    [IsInsertAllowed] Bit NOT NULL,
    [IsUpdatedAllowed] Bit NOT NULL,
    [IsDeleteAllowed] TinyInt NOT NULL,
    [IsViewAllowed] Bit NOT NULL,
    CONSTRAINT [PK_RoleModules] PRIMARY KEY ([RoleNo], [ModuleNo])
)
GO

CREATE TABLE [dbo].[RoleOtherModules] (
    [RoleNo] Int NOT NULL,
    [OtherModuleNo] Int NOT NULL,
    [IsAllowed] Bit NOT NULL,
    CONSTRAINT [PK_RoleOtherModules] PRIMARY KEY ([RoleNo], [OtherModuleNo])
)
GO

CREATE TABLE [dbo].[RoleOtherSettings] (
    [OtherSettingNo] Int NOT NULL,
    [RoleNo] Int NOT NULL,
    [SettingValue] VarChar(200) NOT NULL,
    [SettingValue2] VarChar(200),
    CONSTRAINT [PK_RoleOtherSettings] PRIMARY KEY ([OtherSettingNo], [RoleNo])
)
GO

CREATE TABLE [dbo].[RoleProducts] (
    [RoleNo] Int NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    CONSTRAINT [PK_RoleProducts] PRIMARY KEY ([RoleNo], [ProductNo])
)
GO

CREATE TABLE [dbo].[RoleReminders] (
    [RoleNo] Int NOT NULL,
    [ReminderTypeNo] Int NOT NULL,
    CONSTRAINT [PK_RoleReminders] PRIMARY KEY ([RoleNo], [ReminderTypeNo])
)
GO

CREATE TABLE [dbo].[RoleReportCategories] (
    [RoleNo] Int NOT NULL,
    [ReportCategoryNo] Int NOT NULL,
    CONSTRAINT [PK_RoleReportCategories] PRIMARY KEY ([RoleNo], [ReportCategoryNo])
)
GO

CREATE TABLE [dbo].[RoleReports] (
    [RoleNo] Int NOT NULL,
    [ReportNo] Int NOT NULL,
    CONSTRAINT [PK_RoleReports] PRIMARY KEY ([RoleNo], [ReportNo])
)
GO

CREATE TABLE [dbo].[Roles] (
    [RoleNo] Int NOT NULL,
    [RoleName] VarChar(50) NOT NULL,
    [IsAllSMSReport] Bit NOT NULL,
    [IsChatAllUser] Bit NOT NULL,
    [FilterProductMethodNo] TinyInt NOT NULL,
    [FilterCustomerMethodNo] TinyInt NOT NULL,
    [FilterSupplierMethodNo] TinyInt NOT NULL,
    [FilterReportMethodNo] TinyInt NOT NULL,
    [FilterAccountMethodNo] TinyInt NOT NULL,
    [DefaultWarehouseNo] Char(5),
    [DefaultAreaNo] TinyInt,
    [FilterSalesMethodNo] TinyInt NOT NULL,
    [ShowAllAdvanceReport] Bit NOT NULL,
    [FilterJVMethodNo] TinyInt NOT NULL,
    [IsAllRole] Bit NOT NULL,
    CONSTRAINT [PK_Roles] PRIMARY KEY ([RoleNo])
)
GO

CREATE TABLE [dbo].[RoleSMS] (
    [RoleNo] Int NOT NULL,
    [SMSReport] Int NOT NULL,
    [IsUpdatedAllowed] Bit NOT NULL,
    CONSTRAINT [PK_RoleSMS] PRIMARY KEY ([RoleNo], [SMSReport])
)
GO

CREATE TABLE [dbo].[RoleSuppliers] (
    [RoleNo] Int NOT NULL,
    [SupplierNo] Char(10) NOT NULL,
    CONSTRAINT [PK_RoleSuppliers] PRIMARY KEY ([RoleNo], [SupplierNo])
)
GO

CREATE TABLE [dbo].[RoleSupplierTypes] (
    [RoleNo] Int NOT NULL,
    [SupplierTypeNo] Int NOT NULL,
    CONSTRAINT [PK_RoleSupplierTypes] PRIMARY KEY ([RoleNo], [SupplierTypeNo])
)
GO

CREATE TABLE [dbo].[RoomAdditionalPriceLevels] (
    [RoomNo] Int NOT NULL,
    [AdditionalPriceLevelNo] TinyInt NOT NULL,
    [AdditionalPrice] Money NOT NULL,
    CONSTRAINT [PK_RoomAdditionalPriceLevels] PRIMARY KEY ([RoomNo], [AdditionalPriceLevelNo])
)
GO

CREATE TABLE [dbo].[RoomCleaningHistories] (
    [RoomCleaningHistoryID] BigInt NOT NULL,
    [RoomNo] Int NOT NULL,
    [StartTime] DateTime NOT NULL,
    [EndTime] DateTime,
    [Description] VarChar(MAX),
    CONSTRAINT [PK_RoomCleaningHistories] PRIMARY KEY ([RoomCleaningHistoryID])
)
GO

CREATE TABLE [dbo].[RoomReservations] (
    [RoomReservationNo] BigInt NOT NULL,
    [CustomerNo] Char(10),
    [CustomerName] VarChar(100) NOT NULL,
    [CustomerContact] VarChar(100) NOT NULL,
    [RoomNo] Int NOT NULL,
    [StartedOn] DateTime NOT NULL,
    [FinishedOn] DateTime,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100),
    [UpdateOn] DateTime NOT NULL,
    [CancelReservation] Bit NOT NULL,
    [CancelBy] VarChar(100),
    [CancelOn] DateTime,
    CONSTRAINT [PK_RoomReservations] PRIMARY KEY ([RoomReservationNo])
)
GO

CREATE TABLE [dbo].[Rooms] (
    [RoomNo] Int NOT NULL,
    [RoomName] VarChar(50) NOT NULL,
    [RoomStatusNo] TinyInt NOT NULL,
    [ProductNo] Char(10),
    [AdditionalPrice] Money NOT NULL,
    [MinimumCharge] Money,
    CONSTRAINT [PK_Rooms] PRIMARY KEY ([RoomNo])
)
GO

CREATE TABLE [dbo].[RoomStatus] (
    [RoomStatusNo] TinyInt NOT NULL,
    [RoomStatusName] VarChar(100) NOT NULL,
    [Red] Int NOT NULL,
    [Green] Int NOT NULL,
    [Blue] Int NOT NULL,
    CONSTRAINT [PK_RoomStatus] PRIMARY KEY ([RoomStatusNo])
)
GO

CREATE TABLE [dbo].[Sales] (
    [SalesNo] Char(10) NOT NULL,
    [SalesID] VarChar(100) NOT NULL,
    [SalesDate] Date NOT NULL,
    [ARAccountNo] Char(10),
    [FreightAccountNo] Char(10),
    [SalesTaxAccountNo] Char(10),
    [SalesDiscountAccountNo] Char(10),
    [RealizeAccountNo] Char(10),
    [BankAccountNo] Char(10),
    [FeeAccountNo] Char(10),
    [Fee] Money NOT NULL,
    [CardNo] VarChar(200),
    [TermNo] TinyInt NOT NULL,
    [ShipmentNo] Int,
    [ShipDate] Date NOT NULL,
    [ShippingTypeNo] TinyInt,
    [CustomerNo] Char(10) NOT NULL,
    [CustomerName] VarChar(100),
    [CurrencyConvertion] Money NOT NULL,
    [SalesmanNo] Char(10),
    [SubTotal] Money NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money,
    [IsTaxable] Bit NOT NULL,
    [TaxNo] Int,
    [PercentageTax] Decimal(18,5),
    [TaxValue] Money,
    [ServiceTaxNo] Int,
    [PercentageServiceTax] Decimal(18,5),
    [ServiceTax] Money,
    [Freight] Money NOT NULL,
    [GrandTotal] Money NOT NULL,
    [DP] Money NOT NULL,
    [Interest] Decimal(18,5) NOT NULL,
    [TotalPaid] Money NOT NULL,
    [TotalReturn] Money NOT NULL,
    [MustPay] Money NOT NULL,
    [PaidAmount] Money NOT NULL,
    [InvoiceStatusNo] TinyInt NOT NULL,
    [DueDate] Date NOT NULL,
    [TotalInstallment] Int NOT NULL,
    [IsUpdateQtyShipped] Bit NOT NULL,
    [IsFullShipped] Bit NOT NULL,
    [Ref] VarChar(MAX),
    [Description] Text,
    [ReconciledDate] Date,
    [StartRecurringDate] Date,
    [RecurringValue] Int,
    [RecurringDate] Date,
    [IsClosed] Bit NOT NULL,
    [POSSalesNo] BigInt,
    [NoResi] VarChar(100),
    [RecurringSalesNo] Char(10),
    [IsCancelRecurring] Bit NOT NULL,
    [TotalPrint] Int NOT NULL,
    [RoomNo] Int,
    [DateIn] DateTime,
    [DateOut] DateTime,
    [EstimatedDateOut] DateTime,
    [TotalDuration] Int NOT NULL,
    [Comments] Text,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HasValidate] Bit NOT NULL,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    [AuthorizationBy] VarChar(100),
    [AuthorizationOn] DateTime,
    [PlafonApprovedBy] VarChar(100),
    [PlafonApprovedOn] DateTime,
    [IncomeAccountNo] Char(10),
    [ActualFee] Decimal(18,5) NOT NULL,
    [ActualFeeValue] Money NOT NULL,
    [State] TinyInt,
    [BranchNo] Int,
    [KodeFakturPajak] VarChar(50),
    [FakturPajakNo] VarChar(100),
    [FakturPajakDate] Date,
    [Ref1] VarChar(MAX),
    [Ref2] VarChar(MAX),
    CONSTRAINT [PK_Sales] PRIMARY KEY ([SalesNo])
)
GO

CREATE TABLE [dbo].[SalesCalculationMethods] (
    [SalesCalculationMethodNo] TinyInt NOT NULL,
    [SalesCalculationMethodName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_SalesCalculationMethods] PRIMARY KEY ([SalesCalculationMethodNo])
)
GO

CREATE TABLE [dbo].[SalesDetailCombinations] (
    [SalesDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [SalesNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyReturn] Decimal(18,5) NOT NULL,
    [QtyShipped] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_SalesDetailCombinations] PRIMARY KEY ([SalesDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[SalesDetails] (
    [SalesDetailNo] Char(15) NOT NULL,
    [ParentSalesDetailNo] Char(15),
    [SalesNo] Char(10) NOT NULL,
    [SalesOrderNo] Char(10),
    [SalesOrderDetailNo] Char(15),
    [DeliveryOrderDetailNo] Char(15),
    [DeliveryOrderNo] Char(10),
    [ProductName] VarChar(200) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyReturn] Decimal(18,5) NOT NULL,
    [QtyShipped] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [COGSPrice] Decimal(18,5) NOT NULL,
    [Price] Money NOT NULL,
    [IsTaxable] Bit NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money NOT NULL,
    [Total] Money NOT NULL,
    [WarehouseNo] Char(5),
    [Description] Text,
    [TherapystNo] BigInt,
    [SalesAccountNo] Char(10),
    [COGSAccountNo] Char(10),
    [InventoryAccountNo] Char(10),
    [SalesItemDiscountAccountNo] Char(10),
    [TaxNo] Int,
    [PercentageTax] Decimal(18,5),
    [TaxValue] Money,
    [SalesTaxAccountNo] Char(10),
    [MaxTicket] Int,
    [RecurringValue] Int,
    [RecurringDate] Date,
    [Weight] Decimal(18,5),
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    [ReferenceDetailNo] Char(15),
    [ReferenceNoType] TinyInt,
    CONSTRAINT [PK_SalesDetails] PRIMARY KEY ([SalesDetailNo])
)
GO

CREATE TABLE [dbo].[SalesDetailVouchers] (
    [SalesDetailNo] Char(15) NOT NULL,
    [VoucherNo] BigInt NOT NULL,
    [SalesNo] Char(10) NOT NULL,
    CONSTRAINT [PK_SalesDetailVouchers] PRIMARY KEY ([SalesDetailNo], [VoucherNo])
)
GO

CREATE TABLE [dbo].[SalesDownPayments] (
    [SalesNo] Char(10) NOT NULL,
    [CustomerDownPaymentNo] Char(10) NOT NULL,
    [DPUsed] Money NOT NULL,
    [DPInput] Money NOT NULL,
    CONSTRAINT [PK_SalesDownPayments] PRIMARY KEY ([SalesNo], [CustomerDownPaymentNo])
)
GO

CREATE TABLE [dbo].[SalesGuest] (
    [SalesNo] Char(10) NOT NULL,
    [ReferralNo] Char(10) NOT NULL,
    [GuestName] VarChar(50) NOT NULL,
    [GuestAddress] VarChar(200) NOT NULL,
    [GuestContact] VarChar(50) NOT NULL,
    [IsMale] Bit NOT NULL,
    [Description] VarChar(MAX),
    CONSTRAINT [PK_SalesGuest] PRIMARY KEY ([SalesNo])
)
GO

CREATE TABLE [dbo].[SalesInformation] (
    [SalesNo] Char(10) NOT NULL,
    CONSTRAINT [PK_SalesInformation] PRIMARY KEY ([SalesNo])
)
GO

CREATE TABLE [dbo].[SalesInstallments] (
    [SalesInstallmentNo] Char(15) NOT NULL,
    [SalesNo] Char(10) NOT NULL,
    [No] Int NOT NULL,
    [DueDate] Date NOT NULL,
    [Amount] Money NOT NULL,
    [MustPay] Money NOT NULL,
    [Fine] Money NOT NULL,
    [FineLeft] Money NOT NULL,
    [LastPaymentDate] Date,
    CONSTRAINT [PK_SalesInstallments] PRIMARY KEY ([SalesInstallmentNo])
)
GO

CREATE TABLE [dbo].[Salesman] (
    [SalesmanNo] Char(10) NOT NULL,
    [SalesmanID] VarChar(100) NOT NULL,
    [SalesmanName] VarChar(100) NOT NULL,
    [Address] VarChar(200),
    [SalesTeamNo] Int,
    [BirthDate] Date,
    [Phone] VarChar(15),
    [HP] VarChar(15),
    [Fax] VarChar(15),
    [Email] VarChar(100),
    [IsSuspended] Bit NOT NULL,
    [Commission] VarChar(50) NOT NULL,
    [CommissionFormula] VarChar(MAX),
    [UseFormula] Bit NOT NULL,
    [UseDefaultFormula] Bit NOT NULL,
    [SalesmanParentNo] NChar(10),
    [ORFormula] VarChar(MAX),
    [UseORFormula] Bit NOT NULL,
    [TotalChild] Int NOT NULL,
    [LevelNo] Int NOT NULL,
    [Description] Text,
    [CreatedBy] VarChar(100),
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_Salesman] PRIMARY KEY ([SalesmanNo])
)
GO

CREATE TABLE [dbo].[SalesmanAttendenceProducts] (
    [SalesmanAttendanceNo] BigInt NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [Remarks] NVarChar(MAX) NOT NULL,
    CONSTRAINT [PK_SalesmanAttendenceProducts] PRIMARY KEY ([SalesmanAttendanceNo], [ProductNo])
)
GO

CREATE TABLE [dbo].[SalesmanAttendences] (
    [No] BigInt NOT NULL,
    [StartVisitDate] DateTime NOT NULL,
    [EndVisitDate] DateTime NOT NULL,
    [SalesmanNo] Char(10),
    [ProspectiveCustomerNo] Int NOT NULL,
    [Title] NVarChar(MAX) NOT NULL,
    [Offering] NVarChar(MAX) NOT NULL,
    [Responses] NVarChar(MAX) NOT NULL,
    [ResponseStateNo] TinyInt NOT NULL,
    [RejectReasonNo] Int,
    [RejectReasonRemarks] NVarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [FollowUpByNo] TinyInt NOT NULL,
    [AccompanyBy] NVarChar(MAX),
    [ExpectedNextVisitDate] Date,
    CONSTRAINT [PK_SalesmanAttendences] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[SalesOrder] (
    [SalesOrderNo] Char(10) NOT NULL,
    [SalesOrderID] VarChar(100) NOT NULL,
    [OrderDate] Date NOT NULL,
    [ExpectedDate] Date NOT NULL,
    [TermNo] TinyInt NOT NULL,
    [ShipmentNo] Int,
    [ShippingTypeNo] TinyInt,
    [ShipTo] VarChar(200),
    [CustomerNo] Char(10) NOT NULL,
    [CurrencyConvertion] Money NOT NULL,
    [SalesmanNo] Char(10),
    [SubTotal] Money NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money,
    [IsTaxable] Bit NOT NULL,
    [TaxNo] Int,
    [PercentageTax] Decimal(18,5),
    [TaxValue] Money,
    [Freight] Money NOT NULL,
    [GrandTotal] Money NOT NULL,
    [Description] Text,
    [SOStatusNo] TinyInt NOT NULL,
    [IsClosed] Bit NOT NULL,
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HasValidate] Bit NOT NULL,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    [ProgressPercentage] Decimal(18,5) NOT NULL,
    [AuthorizationBy] VarChar(100),
    [AuthorizationOn] DateTime,
    [IndentStatusNo] TinyInt NOT NULL,
    [BranchNo] Int,
    [PONo] VarChar(100),
    CONSTRAINT [PK_SalesOrder] PRIMARY KEY ([SalesOrderNo])
)
GO

CREATE TABLE [dbo].[SalesOrderDetailCombinations] (
    [SalesOrderDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [SalesOrderNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_SalesOrderDetailCombinations] PRIMARY KEY ([SalesOrderDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[SalesOrderDetails] (
    [SalesOrderDetailNo] Char(15) NOT NULL,
    [ParentSalesOrderDetailNo] Char(15),
    [SalesOrderNo] Char(10) NOT NULL,
    [SalesQuotationNo] Char(10),
    [SalesQuotationDetailNo] Char(15),
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [QtyShipped] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [Price] Money NOT NULL,
    [IsTaxable] Bit NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [Total] Money NOT NULL,
    [Description] Text,
    [IsClosed] Bit NOT NULL,
    [ProgressPercentage] Decimal(18,5) NOT NULL,
    [CancelIndentDate] Date,
    [POQty] Decimal(18,5),
    [Weight] Decimal(18,5),
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    [ReplaceFromNo] Char(10),
    [ReplaceFromRowNo] Int,
    [RowNo] Int,
    CONSTRAINT [PK_SalesOrderDetails] PRIMARY KEY ([SalesOrderDetailNo])
)
GO

CREATE TABLE [dbo].[SalesOrderSN] (
    [SalesOrderDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [SalesOrderNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_SalesOrderSN] PRIMARY KEY ([SalesOrderDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[SalesPayments] (
    [SalesPaymentNo] VarChar(50) NOT NULL,
    [SalesNo] Char(10) NOT NULL,
    [PaymentMethodNo] Int NOT NULL,
    [Fee] Decimal(18,5) NOT NULL,
    [FeeAccountNo] Char(10),
    [BankAccountNo] Char(10),
    [IncomeAccountNo] Char(10),
    [VoucherNo] BigInt,
    [CardNo] VarChar(200),
    [Amount] Money NOT NULL,
    [FeeValue] Money NOT NULL,
    [IsDiscount] Bit NOT NULL,
    [ActualFee] Decimal(18,5) NOT NULL,
    [SalesDiscountAccountNo] Char(10),
    [ActualFeeValue] Money NOT NULL,
    CONSTRAINT [PK_SalesPayments] PRIMARY KEY ([SalesPaymentNo])
)
GO

CREATE TABLE [dbo].[SalesPriceLevels] (
    [ProductNo] Char(10) NOT NULL,
    [SalesPriceLevelNo] TinyInt NOT NULL,
    [SalesPrice] Money NOT NULL,
    CONSTRAINT [PK_SalesPriceLevels] PRIMARY KEY ([ProductNo], [SalesPriceLevelNo])
)
GO

CREATE TABLE [dbo].[SalesPriceSchedules] (
    [No] BigInt NOT NULL,
    [FromDate] Date NOT NULL,
    [ToDate] Date NOT NULL,
    [SalesPriceLevelNo] TinyInt NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [SalesPrice] Money NOT NULL,
    CONSTRAINT [PK_SalesPriceSchedules] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[SalesQuotationDetails] (
    [SalesQuotationDetailNo] Char(15) NOT NULL,
    [SalesQuotationNo] Char(10) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [QtyProceeded] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [Price] Money NOT NULL,
    [IsTaxable] Bit NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money NOT NULL,
    [Total] Money NOT NULL,
    [Description] Text,
    [IsClosed] Bit NOT NULL,
    [Weight] Decimal(18,5),
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    CONSTRAINT [PK_SalesQuotationDetails] PRIMARY KEY ([SalesQuotationDetailNo])
)
GO

CREATE TABLE [dbo].[SalesQuotations] (
    [SalesQuotationNo] Char(10) NOT NULL,
    [SalesQuotationID] VarChar(100) NOT NULL,
    [QuoteDate] Date NOT NULL,
    [QuoteTo] VarChar(200),
    [CustomerNo] Char(10) NOT NULL,
    [CurrencyConvertion] Money NOT NULL,
    [SubTotal] Money NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money,
    [IsTaxable] Bit NOT NULL,
    [TaxNo] Int,
    [PercentageTax] Decimal(18,5),
    [TaxValue] Money,
    [Freight] Money NOT NULL,
    [GrandTotal] Money NOT NULL,
    [Description] Text,
    [QuoteStatusNo] TinyInt NOT NULL,
    [IsClosed] Bit NOT NULL,
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HasValidate] Bit NOT NULL,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    [AuthorizationBy] VarChar(100),
    [AuthorizationOn] DateTime,
    [BranchNo] Int,
    CONSTRAINT [PK_SalesQuotations] PRIMARY KEY ([SalesQuotationNo])
)
GO

CREATE TABLE [dbo].[SalesReturnDetailCombinations] (
    [SalesReturnDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [SalesReturnNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_SalesReturnDetailCombinations] PRIMARY KEY ([SalesReturnDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[SalesReturnDetails] (
    [SalesReturnDetailNo] Char(15) NOT NULL,
    [ParentSalesReturnDetailNo] Char(15),
    [SalesReturnNo] Char(10) NOT NULL,
    [SalesNo] Char(10),
    [SalesDetailNo] Char(15),
    [DeliveryOrderDetailNo] Char(15),
    [DeliveryOrderNo] Char(10),
    [SalesAccountNo] Char(10),
    [ARAccountNo] Char(10),
    [SalesReturnAccountNo] Char(10),
    [SalesItemDiscountAccountNo] Char(10),
    [InventoryAccountNo] Char(10),
    [COGSAccountNo] Char(10),
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [IsTaxable] Bit NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [COGSPrice] Decimal(18,5) NOT NULL,
    [Price] Money NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money NOT NULL,
    [Total] Money NOT NULL,
    [WarehouseNo] Char(5),
    [IsClosed] Bit NOT NULL,
    [Description] Text,
    [Weight] Decimal(18,5),
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    CONSTRAINT [PK_SalesReturnDetails] PRIMARY KEY ([SalesReturnDetailNo])
)
GO

CREATE TABLE [dbo].[SalesReturns] (
    [SalesReturnNo] Char(10) NOT NULL,
    [SalesReturnID] VarChar(100) NOT NULL,
    [SalesReturnDate] Date NOT NULL,
    [ARAccountNo] Char(10),
    [SalesTaxAccountNo] Char(10),
    [RealizeAccountNo] Char(10),
    [SalesTermDiscountNo] Char(10),
    [CustomerNo] Char(10) NOT NULL,
    [CurrencyConvertion] Decimal(18,5) NOT NULL,
    [IsTaxable] Bit NOT NULL,
    [TaxNo] Int,
    [PercentageTax] Decimal(18,5),
    [TaxValue] Money,
    [SubTotal] Money NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money,
    [TotalReturn] Money NOT NULL,
    [IsClosed] Bit NOT NULL,
    [IsPending] Bit NOT NULL,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HasValidate] Bit NOT NULL,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    [IsProcess] Bit NOT NULL,
    [TotalPrint] Int NOT NULL,
    [AuthorizationBy] VarChar(100),
    [AuthorizationOn] DateTime,
    [BranchNo] Int,
    CONSTRAINT [PK_SalesReturns] PRIMARY KEY ([SalesReturnNo])
)
GO

CREATE TABLE [dbo].[SalesReturnSN] (
    [SalesReturnDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [SalesReturnNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_SalesReturnSN] PRIMARY KEY ([SalesReturnDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[SalesSN] (
    [SalesDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [SalesNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [QtyReturn] Decimal(18,5) NOT NULL,
    [QtyShipped] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_SalesSN] PRIMARY KEY ([SalesDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[SalesTeams] (
    [SalesTeamNo] Int NOT NULL,
    [SalesTeamName] VarChar(100) NOT NULL,
    [Commission] VarChar(50) NOT NULL,
    [CommissionFormula] VarChar(MAX),
    [UseFormula] Bit NOT NULL,
    CONSTRAINT [PK_SalesTeams] PRIMARY KEY ([SalesTeamNo])
)
GO

CREATE TABLE [dbo].[SalesVoucherDetails] (
    [SalesDetailVoucherNo] Char(15) NOT NULL,
    [SalesVoucherNo] Char(10) NOT NULL,
    [VoucherNo] BigInt NOT NULL,
    [Price] Money NOT NULL,
    CONSTRAINT [PK_SalesVoucherDetails] PRIMARY KEY ([SalesDetailVoucherNo])
)
GO

CREATE TABLE [dbo].[SalesVouchers] (
    [SalesVoucherNo] Char(10) NOT NULL,
    [SalesVoucherID] VarChar(50) NOT NULL,
    [CustomerNo] Char(10) NOT NULL,
    [SalesDate] Date NOT NULL,
    [GrandTotal] Money NOT NULL,
    [BankAccountNo] Char(10) NOT NULL,
    [SalesAccountNo] Char(10),
    [Remarks] Text,
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_SalesVouchers] PRIMARY KEY ([SalesVoucherNo])
)
GO

CREATE TABLE [dbo].[SerialPorts] (
    [No] Int NOT NULL,
    [COMID] VarChar(10) NOT NULL,
    [ProfileName] VarChar(100) NOT NULL,
    [MaximumSendSMS] Int NOT NULL,
    [PhoneNumber] VarChar(15) NOT NULL,
    [OperatorNo] TinyInt NOT NULL,
    [Balance] Money NOT NULL,
    [ValidPeriod] Date,
    [GracePeriod] Date,
    [Description] VarChar(MAX),
    [IsGSM] Bit NOT NULL,
    [IsSender] Bit NOT NULL,
    [IsReceiver] Bit NOT NULL,
    [IsConnected] Bit NOT NULL,
    [CallArrivedStatusNo] TinyInt NOT NULL,
    [IsDefault] Bit NOT NULL,
    CONSTRAINT [PK_SerialPorts] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[ServiceHistory] (
    [ServiceHistoryNo] Char(10) NOT NULL,
    [ServiceNo] Char(10) NOT NULL,
    [ServiceHistoryID] VarChar(100) NOT NULL,
    [ServiceHistoryDate] Date NOT NULL,
    [Technician] VarChar(100) NOT NULL,
    [ExchangeProductNo] Char(10),
    [StockWarehouseNo] Char(5),
    [ScrapWarehouseNo] Char(5),
    [SerialNumber] VarChar(100),
    [ServiceStatusNo] TinyInt NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_ServiceHistory] PRIMARY KEY ([ServiceHistoryNo])
)
GO

CREATE TABLE [dbo].[ServiceHistoryDetails] (
    [ServiceHistoryDetailNo] Char(15) NOT NULL,
    [ServiceHistoryNo] Char(10) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(100) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    CONSTRAINT [PK_ServiceHistoryDetails] PRIMARY KEY ([ServiceHistoryDetailNo])
)
GO

CREATE TABLE [dbo].[Services] (
    [ServiceNo] Char(10) NOT NULL,
    [ServiceID] VarChar(100) NOT NULL,
    [ServiceDate] Date NOT NULL,
    [EstimatedFixed] Date NOT NULL,
    [SalesNo] Char(10),
    [ShipTo] VarChar(100),
    [Phone] VarChar(100),
    [HP] VarChar(100),
    [CustomerNo] Char(10) NOT NULL,
    [Problem] VarChar(100) NOT NULL,
    [Description] VarChar(100) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [SerialNumber] VarChar(100),
    [ServiceStatusNo] TinyInt NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_Services] PRIMARY KEY ([ServiceNo])
)
GO

CREATE TABLE [dbo].[ServiceStatus] (
    [ServiceStatusNo] TinyInt NOT NULL,
    [ServiceStatusName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_ServiceStatus] PRIMARY KEY ([ServiceStatusNo])
)
GO

CREATE TABLE [dbo].[ServiceWorkOrderCalling] (
    [ServiceWorkOrderCallingNo] Char(15) NOT NULL,
    [ServiceWorkOrderNo] Char(10) NOT NULL,
    [CreatedBy] VarChar(50) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [Title] VarChar(50) NOT NULL,
    [CallingBy] VarChar(100) NOT NULL,
    [Responses] VarChar(MAX) NOT NULL,
    CONSTRAINT [PK_ServiceWorkOrderCalling] PRIMARY KEY ([ServiceWorkOrderCallingNo])
)
GO

CREATE TABLE [dbo].[ServiceWorkOrderComments] (
    [No] BigInt NOT NULL,
    [ServiceWorkOrderNo] Char(10) NOT NULL,
    [ServiceWorkOrderStatusNo] TinyInt NOT NULL,
    [Remarks] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    CONSTRAINT [PK_ServiceWorkOrderComments] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[ServiceWorkOrderConfirmations] (
    [ServiceWorkOrderStatusConfirmationNo] Char(15) NOT NULL,
    [ServiceWorkOrderNo] Char(10) NOT NULL,
    [FromServiceWorkOrderStatusNo] TinyInt NOT NULL,
    [ToServiceWorkOrderStatusNo] TinyInt NOT NULL,
    [Remarks] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    CONSTRAINT [PK_ServiceWorkOrderConfirmations] PRIMARY KEY ([ServiceWorkOrderStatusConfirmationNo])
)
GO

CREATE TABLE [dbo].[ServiceWorkOrderDetails] (
    [ServiceWorkOrderDetailNo] Char(15) NOT NULL,
    [ServiceWorkOrderNo] Char(10) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Remarks] VarChar(MAX),
    [Price] Money NOT NULL,
    [EstimatedDay] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money NOT NULL,
    [Total] Money NOT NULL,
    [WarehouseNo] Char(5),
    [WarehouseTransferDetailNo] Char(15),
    [TotalPrint] Int NOT NULL,
    CONSTRAINT [PK_ServiceWorkOrderDetails] PRIMARY KEY ([ServiceWorkOrderDetailNo])
)
GO

CREATE TABLE [dbo].[ServiceWorkOrderFiles] (
    [ServiceWorkOrderFilesNo] VarChar(50) NOT NULL,
    [ServiceWorkOrderNo] Char(10) NOT NULL,
    [Filename] VarChar(200) NOT NULL,
    CONSTRAINT [PK_ServiceWorkOrderFiles] PRIMARY KEY ([ServiceWorkOrderFilesNo])
)
GO

CREATE TABLE [dbo].[ServiceWorkOrderItemCombinations] (
    [ServiceWorkOrderItemDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [ServiceWorkOrderNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ServiceWorkOrderItemCombinations] PRIMARY KEY ([ServiceWorkOrderItemDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[ServiceWorkOrderItemDetails] (
    [ServiceWorkOrderItemDetailNo] Char(15) NOT NULL,
    [ServiceWorkOrderNo] Char(10) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Price] Money NOT NULL,
    [Remarks] VarChar(MAX),
    [EstimatedDay] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [Discount] VarChar(50) NOT NULL,
    [DiscountValue] Money NOT NULL,
    [Total] Money NOT NULL,
    [WarehouseNo] Char(5),
    [WarehouseTransferDetailNo] Char(15),
    [TotalPrint] Int NOT NULL,
    CONSTRAINT [PK_ServiceWorkOrderItemDetails] PRIMARY KEY ([ServiceWorkOrderItemDetailNo])
)
GO

CREATE TABLE [dbo].[ServiceWorkOrderItemSN] (
    [ServiceWorkOrderItemDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [ServiceWorkOrderNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [Price] Money NOT NULL,
    [ProductNo] Char(10),
    [SerialNumber] VarChar(100),
    [WarehouseNo] Char(5),
    [CreatedBy] VarChar(100),
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100),
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_ServiceWorkOrderItemSN] PRIMARY KEY ([ServiceWorkOrderItemDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[ServiceWorkOrderReminders] (
    [ServiceWorkOrderNo] Char(10) NOT NULL,
    [No] Int NOT NULL,
    [RemiderDate] Date NOT NULL,
    [SMSTemplate] VarChar(MAX),
    [EmailTemplate] VarChar(MAX),
    CONSTRAINT [PK_ServiceWorkOrderReminders] PRIMARY KEY ([ServiceWorkOrderNo], [No])
)
GO

CREATE TABLE [dbo].[ServiceWorkOrderReminderSettings] (
    [ServiceWorkOrderReminderSettingNo] Int NOT NULL,
    [ReminderNo] Int NOT NULL,
    [ReminderDays] Int NOT NULL,
    [SMSTemplate] VarChar(MAX),
    [EmailTemplate] VarChar(MAX),
    CONSTRAINT [PK_ServiceWorkOrderReminderSettings] PRIMARY KEY ([ServiceWorkOrderReminderSettingNo])
)
GO

CREATE TABLE [dbo].[ServiceWorkOrders] (
    [ServiceWorkOrderNo] Char(10) NOT NULL,
    [ServiceWorkOrderID] VarChar(100) NOT NULL,
    [ServiceWorkOrderDate] Date NOT NULL,
    [SalesmanNo] Char(10),
    [CustomerNo] Char(10) NOT NULL,
    [Alias] VarChar(200),
    [HP] VarChar(15),
    [HP2] VarChar(15),
    [Address] VarChar(200),
    [Email] VarChar(100),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [ServiceWorkOrderTitle] VarChar(200) NOT NULL,
    [Remarks] VarChar(MAX),
    [ServiceWorkOrderStatusNo] TinyInt NOT NULL,
    [TotalEstimatedDays] Int,
    [TotalPrice] Money,
    [LastRemarks] VarChar(MAX),
    [SalesNo] Char(10),
    [TicketNo] Char(10),
    [CustomerDownPaymentNo] Char(10),
    [ProductNo] Char(10),
    [ProductSerialNumberNo] Char(10),
    [ProductSerialNumberID] VarChar(200),
    [TechnicianNo] Char(10),
    [TotalPrint] Int NOT NULL,
    [TotalGeneratedFaktur] Int NOT NULL,
    [JumlahHariIndent] Int,
    [IndentDate] Date,
    [LastUpdateStatusDate] DateTime,
    CONSTRAINT [PK_ServiceWorkOrders] PRIMARY KEY ([ServiceWorkOrderNo])
)
GO

CREATE TABLE [dbo].[ServiceWorkOrderStatus] (
    [ServiceWorkOrderStatusNo] TinyInt NOT NULL,
    [ServiceWorkOrderStatusName] VarChar(50) NOT NULL,
    [OrderNo] TinyInt,
    [Title] VarChar(MAX),
    [SMSTemplate] VarChar(MAX),
    [EmailTemplate] VarChar(MAX),
    [ISSend] Bit NOT NULL,
    [EmailText] VarChar(MAX),
    CONSTRAINT [PK_ServiceWorkOrderStatus] PRIMARY KEY ([ServiceWorkOrderStatusNo])
)
GO

CREATE TABLE [dbo].[ServiceWorkOrderTechnicians] (
    [ServiceWorkOrderNo] Char(10) NOT NULL,
    [TechnicianNo] Char(10) NOT NULL,
    CONSTRAINT [PK_ServiceWorkOrderTechnicians] PRIMARY KEY ([ServiceWorkOrderNo], [TechnicianNo])
)
GO

CREATE TABLE [dbo].[Settings] (
    [SettingNo] Int NOT NULL,
    [SettingName] VarChar(200) NOT NULL,
    [SettingValue] VarChar(MAX) NOT NULL,
    CONSTRAINT [PK_Settings] PRIMARY KEY ([SettingNo])
)
GO

CREATE TABLE [dbo].[Shipments] (
    [ShipmentNo] Int NOT NULL,
    [ShipmentName] VarChar(100) NOT NULL,
    [ContactPerson] VarChar(100),
    [Address] VarChar(250),
    [Phone] VarChar(15),
    [HP] VarChar(15),
    [Fax] VarChar(15),
    [IsSuspended] Bit NOT NULL,
    [Description] Text,
    CONSTRAINT [PK_Shipments] PRIMARY KEY ([ShipmentNo])
)
GO

CREATE TABLE [dbo].[ShippingDetailCombinations] (
    [ShippingDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [ShippingNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ShippingDetailCombinations] PRIMARY KEY ([ShippingDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[ShippingDetails] (
    [ShippingDetailNo] Char(15) NOT NULL,
    [ShippingNo] Char(10) NOT NULL,
    [SalesNo] Char(10) NOT NULL,
    [SalesDetailNo] Char(15) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [Weight] Decimal(18,5),
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    CONSTRAINT [PK_ShippingDetails] PRIMARY KEY ([ShippingDetailNo])
)
GO

CREATE TABLE [dbo].[ShippingDetails2] (
    [ShippingDetailNo] Char(15) NOT NULL,
    [ShippingNo] Char(10) NOT NULL,
    [SalesNo] Char(10) NOT NULL,
    [SalesDetailNo] Char(15) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [ProductName] VarChar(200) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [Weight] Decimal(18,5),
    [Length] Decimal(18,5),
    [Width] Decimal(18,5),
    [Height] Decimal(18,5),
    CONSTRAINT [PK_ShippingDetails2] PRIMARY KEY ([ShippingDetailNo])
)
GO

CREATE TABLE [dbo].[Shippings] (
    [ShippingNo] Char(10) NOT NULL,
    [ShippingID] VarChar(100),
    [CustomerNo] Char(10) NOT NULL,
    [ShippingDate] Date NOT NULL,
    [ShippingTypeNo] TinyInt,
    [ShipmentNo] Int,
    [ShipDate] Date NOT NULL,
    [IsClosed] Bit NOT NULL,
    [Description] VarChar(MAX),
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HasValidate] Bit,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    CONSTRAINT [PK_Shippings] PRIMARY KEY ([ShippingNo])
)
GO

CREATE TABLE [dbo].[Shippings2] (
    [ShippingNo] Char(10) NOT NULL,
    [ShippingID] VarChar(100),
    [ShippingDate] Date NOT NULL,
    [ShippingTypeNo] TinyInt,
    [ShipmentNo] Int,
    [ShipDate] Date NOT NULL,
    [DriverName] VarChar(50) NOT NULL,
    [DepartureTime] DateTime,
    [ArrivalTime] DateTime,
    [IsClosed] Bit NOT NULL,
    [Description] VarChar(MAX),
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [HasValidate] Bit NOT NULL,
    [ValidateBy] VarChar(100),
    [ValidateOn] DateTime,
    [BranchNo] Int,
    CONSTRAINT [PK_Shippings2] PRIMARY KEY ([ShippingNo])
)
GO

CREATE TABLE [dbo].[ShippingSN] (
    [ShippingDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [ShippingNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_ShippingSN] PRIMARY KEY ([ShippingDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[ShippingTypes] (
    [ShippingTypeNo] TinyInt NOT NULL,
    [ShippingTypeName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_ShippingTypes] PRIMARY KEY ([ShippingTypeNo])
)
GO

CREATE TABLE [dbo].[SMSReports] (
    [SMSReportNo] Int NOT NULL,
    [SMSReportName] VarChar(100) NOT NULL,
    [Template] Text NOT NULL,
    CONSTRAINT [PK_SMSReports] PRIMARY KEY ([SMSReportNo])
)
GO

CREATE TABLE [dbo].[SNHistory] (
    [No] BigInt NOT NULL,
    [SourceNo] TinyInt NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [OrderNo] Int NOT NULL,
    [RefNo] Char(10) NOT NULL,
    [RefID] VarChar(100) NOT NULL,
    [RefDetailNo] Char(15) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [RefDate] Date NOT NULL,
    [QtyIn] Decimal(18,5) NOT NULL,
    [QtyOut] Decimal(18,5) NOT NULL,
    [QtyLeft] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_SNHistory] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[Sources] (
    [SourceNo] TinyInt NOT NULL,
    [SourceName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_Sources] PRIMARY KEY ([SourceNo])
)
GO

CREATE TABLE [dbo].[SPT] (
    [SPTNo] Char(10) NOT NULL,
    [NoFormulir] VarChar(100) NOT NULL,
    [TanggalFormulir] Date NOT NULL,
    [TipeTahun] TinyInt NOT NULL,
    [TahunPajak] Int,
    [FromDate] Date,
    [ToDate] Date,
    [NamaWajiibPajak] VarChar(100) NOT NULL,
    [Alamat] VarChar(100) NOT NULL,
    [KelurahanKecamatan] VarChar(100) NOT NULL,
    [City] VarChar(100) NOT NULL,
    [KodePOS] Int NOT NULL,
    [Phone] VarChar(100) NOT NULL,
    [Fax] VarChar(100) NOT NULL,
    [CountryName] VarChar(250) NOT NULL,
    [Business] VarChar(100) NOT NULL,
    [KLU] VarChar(100) NOT NULL,
    [NamaKantorAkuntanPublik] VarChar(100) NOT NULL,
    [NamaKantorAkuntanPublikNPWP] VarChar(100) NOT NULL,
    [NamaAkuntanPublik] VarChar(100) NOT NULL,
    [NamaAkuntanPublikNPWP] VarChar(100) NOT NULL,
    [NamaKantorKonsultanPajak] VarChar(100) NOT NULL,
    [NamaKantorKonsultanPajakNPWP] VarChar(100) NOT NULL,
    [NamaKonsultanPajak] VarChar(100) NOT NULL,
    [NamaKonsultanPajakNPWP] VarChar(100) NOT NULL,
    [PembukuanType] TinyInt NOT NULL,
    [OpiniAkuntan] TinyInt NOT NULL,
    [UndangUndangNo] VarChar(100) NOT NULL,
    [Tentang] VarChar(MAX) NOT NULL,
    [Pasal] VarChar(100) NOT NULL,
    [Ayat] VarChar(100) NOT NULL,
    [PendapatanSebelumPajak] Money NOT NULL,
    [KompensasiKeuangan] Money NOT NULL,
    [PenghasilanKenaPajak] Money NOT NULL,
    [PPHTerhutang] Money NOT NULL,
    [PengembalianPenguranganKreditPajak] Money NOT NULL,
    [JumlahPPHTerhutang] Money NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_SPT] PRIMARY KEY ([SPTNo])
)
GO

CREATE TABLE [dbo].[SPT1771] (
    [SPT1771No] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [TypeNo] VarChar(100) NOT NULL,
    [TypeName] VarChar(100) NOT NULL,
    [No] VarChar(100) NOT NULL,
    [SubNo] VarChar(100) NOT NULL,
    [Uraian] VarChar(MAX) NOT NULL,
    CONSTRAINT [PK_SPT1771] PRIMARY KEY ([SPT1771No])
)
GO

CREATE TABLE [dbo].[SPT1771I] (
    [SPT1771INo] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [No] VarChar(100) NOT NULL,
    [SubNo] VarChar(100) NOT NULL,
    [Uraian] VarChar(MAX) NOT NULL,
    [KondisiNilai] TinyInt,
    [SelisihPenyusutan] TinyInt,
    [AtauBarisDiIsiNilai] Bit NOT NULL,
    [AtauBarisDiIsiNilaiValue] Decimal(18,5),
    [TotalNilaiBarisDikali] Decimal(18,5) NOT NULL,
    [Nilai] Money,
    CONSTRAINT [PK_SPT1771I] PRIMARY KEY ([SPT1771INo])
)
GO

CREATE TABLE [dbo].[SPT1771IAccount] (
    [SPT1771INo] Char(15) NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [AccName] VarChar(100),
    [AccValue] Money,
    CONSTRAINT [PK_SPT1771IAccount] PRIMARY KEY ([SPT1771INo], [AccountNo])
)
GO

CREATE TABLE [dbo].[SPT1771IDetail] (
    [SPT1771IDetailNo] Char(20) NOT NULL,
    [SPTP1771INo] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [HitungType] TinyInt NOT NULL,
    [Baris] Int NOT NULL,
    CONSTRAINT [PK_SPT1771IDetail] PRIMARY KEY ([SPT1771IDetailNo])
)
GO

CREATE TABLE [dbo].[SPT1771II] (
    [SPT1771IINo] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [No] VarChar(100) NOT NULL,
    [Uraian] VarChar(MAX) NOT NULL,
    [AtauBarisDiIsiNilai] Bit NOT NULL,
    [HargaPokokPenjualan] Money,
    [Beban] Money,
    [BebanLainLain] Money,
    [Nilai] Money,
    CONSTRAINT [PK_SPT1771II] PRIMARY KEY ([SPT1771IINo])
)
GO

CREATE TABLE [dbo].[SPT1771IIAccount] (
    [SPT1771IINo] Char(15) NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [AccName] VarChar(100),
    [AccValue] Money,
    CONSTRAINT [PK_SPT1771IIAccount] PRIMARY KEY ([SPT1771IINo], [AccountNo])
)
GO

CREATE TABLE [dbo].[SPT1771III] (
    [SPTP1771IIINo] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [No] VarChar(100) NOT NULL,
    [NamaDanNPWP] VarChar(200) NOT NULL,
    [JenisPenghasilan] VarChar(100) NOT NULL,
    [Jumlah] Money NOT NULL,
    [PajakPenghasilan] Money NOT NULL,
    [NomorBukti] VarChar(200) NOT NULL,
    [TglBukti] Date NOT NULL,
    CONSTRAINT [PK_SPT1771III] PRIMARY KEY ([SPTP1771IIINo])
)
GO

CREATE TABLE [dbo].[SPT1771IVBagianA] (
    [SPT1771IVBagianANo] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [No] VarChar(100) NOT NULL,
    [JenisPenghasilan] VarChar(200) NOT NULL,
    [DasarPajak] Money NOT NULL,
    [Tarif] Decimal(18,5) NOT NULL,
    [PPH] Money NOT NULL,
    CONSTRAINT [PK_SPT1771IVBagianA] PRIMARY KEY ([SPT1771IVBagianANo])
)
GO

CREATE TABLE [dbo].[SPT1771IVBagianB] (
    [fgv] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [No] VarChar(100) NOT NULL,
    [JenisPenghasilan] VarChar(200) NOT NULL,
    [PenghasilanBruto] Money NOT NULL,
    CONSTRAINT [PK_SPT1771IVBagianB] PRIMARY KEY ([fgv])
)
GO

CREATE TABLE [dbo].[SPT1771VBagianA] (
    [SPT1771VBagianANo] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [No] VarChar(100) NOT NULL,
    [NamaDanAlamat] VarChar(200) NOT NULL,
    [NPWP] VarChar(100) NOT NULL,
    [ModalDiSetor] Money NOT NULL,
    [Percentage] Decimal(18,5) NOT NULL,
    [Dividen] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_SPT1771VBagianA] PRIMARY KEY ([SPT1771VBagianANo])
)
GO

CREATE TABLE [dbo].[SPT1771VBagianB] (
    [SPT1771VBagianBNo] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [No] VarChar(100) NOT NULL,
    [NamaDanAlamat] VarChar(200) NOT NULL,
    [NPWP] VarChar(100) NOT NULL,
    [Jabatan] VarChar(100) NOT NULL,
    CONSTRAINT [PK_SPT1771VBagianB] PRIMARY KEY ([SPT1771VBagianBNo])
)
GO

CREATE TABLE [dbo].[SPT1771VIBagianA] (
    [SPT1771VIBagianANo] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [No] VarChar(100) NOT NULL,
    [NamaDanAlamat] VarChar(200) NOT NULL,
    [NPWP] VarChar(100) NOT NULL,
    [Modal] Money NOT NULL,
    [Percentage] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_SPT1771VIBagianA] PRIMARY KEY ([SPT1771VIBagianANo])
)
GO

CREATE TABLE [dbo].[SPT1771VIBagianB] (
    [SPT1771VIBagianBNo] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [No] VarChar(100) NOT NULL,
    [NamaDanAlamat] VarChar(200) NOT NULL,
    [NPWP] VarChar(100) NOT NULL,
    [Pinjaman] Money NOT NULL,
    [Tahun] Int NOT NULL,
    [BungaPerTahun] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_SPT1771VIBagianB] PRIMARY KEY ([SPT1771VIBagianBNo])
)
GO

CREATE TABLE [dbo].[SPT1771VIBagianC] (
    [SPT1771VIBagianCNo] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [No] VarChar(100) NOT NULL,
    [NamaDanAlamat] VarChar(200) NOT NULL,
    [NPWP] VarChar(100) NOT NULL,
    [Pinjaman] Money NOT NULL,
    [Tahun] Int NOT NULL,
    [BungaPerTahun] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_SPT1771VIBagianC] PRIMARY KEY ([SPT1771VIBagianCNo])
)
GO

CREATE TABLE [dbo].[SPTAktivaTetap] (
    [SPTNo] Char(10) NOT NULL,
    [FixedAssetNo] Char(10) NOT NULL,
    [PercentageDiPerbolehkan] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_SPTAktivaTetap] PRIMARY KEY ([SPTNo], [FixedAssetNo])
)
GO

CREATE TABLE [dbo].[SPTBatasanPenghasilanKenaPajak] (
    [SPTBatasanPenghasilanKenaPajakNo] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [LebihDari] Money NOT NULL,
    [SampaiDengan] Money NOT NULL,
    [Tarif] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_SPTBatasanPenghasilanKenaPajak] PRIMARY KEY ([SPTBatasanPenghasilanKenaPajakNo])
)
GO

CREATE TABLE [dbo].[SPTKoreksiFiskal] (
    [SPTNo] Char(10) NOT NULL,
    [AccountNo] Char(10) NOT NULL,
    [SaldoFiskal] Money NOT NULL,
    CONSTRAINT [PK_SPTKoreksiFiskal] PRIMARY KEY ([SPTNo], [AccountNo])
)
GO

CREATE TABLE [dbo].[SPTP1771Detail] (
    [SPTP1771DetailNo] Char(20) NOT NULL,
    [SPTP1771No] Char(15) NOT NULL,
    [SPTNo] Char(10) NOT NULL,
    [HitungType] TinyInt NOT NULL,
    [Baris] Int NOT NULL,
    [DiKaliPPHPs17] Bit NOT NULL,
    CONSTRAINT [PK_SPTP1771Detail] PRIMARY KEY ([SPTP1771DetailNo])
)
GO

CREATE TABLE [dbo].[SupplierBanks] (
    [SupplierNo] Char(10) NOT NULL,
    [BankNo] Int NOT NULL,
    [BankAccountNo] VarChar(50) NOT NULL,
    [BankBranch] VarChar(50) NOT NULL,
    [BankAccountName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_SupplierBanks] PRIMARY KEY ([SupplierNo], [BankNo])
)
GO

CREATE TABLE [dbo].[SupplierDownPayments] (
    [SupplierDownPaymentNo] Char(10) NOT NULL,
    [SupplierDownPaymentID] VarChar(100) NOT NULL,
    [DownPaymentDate] Date NOT NULL,
    [SupplierNo] Char(10) NOT NULL,
    [TotalDP] Money NOT NULL,
    [BankAccountNo] Char(10) NOT NULL,
    [DPAccountNo] Char(10) NOT NULL,
    [CurrencyConvertion] Money NOT NULL,
    [ChequeNo] VarChar(50),
    [ChequeDate] Date,
    [IsChequeVoid] Bit NOT NULL,
    [ChequeAmount] Money,
    [ReconciledDate] Date,
    [DPLeft] Money NOT NULL,
    [TotalPrint] Int NOT NULL,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_SupplierDownPayments] PRIMARY KEY ([SupplierDownPaymentNo])
)
GO

CREATE TABLE [dbo].[SupplierPaymentDetails] (
    [SupplierPaymentDetailNo] Char(15) NOT NULL,
    [SupplierPaymentNo] Char(10) NOT NULL,
    [PurchaseNo] Char(10),
    [PurchaseReturnNo] Char(10),
    [PurchaseInstallmentNo] Char(15),
    [TermDiscountValue] Money NOT NULL,
    [TotalDP] Money NOT NULL,
    [Amount] Money NOT NULL,
    [TermDiscountPercentage] Decimal(18,5) NOT NULL,
    [FinePercentage] Decimal(18,5) NOT NULL,
    [Fine] Money NOT NULL,
    [FineDiscountPercentage] Decimal(18,5) NOT NULL,
    [FineDiscount] Money NOT NULL,
    [FinePaid] Money NOT NULL,
    [AmountPaid] Money NOT NULL,
    [TotalOtherDiscount] Money NOT NULL,
    CONSTRAINT [PK_SupplierPaymentDetails] PRIMARY KEY ([SupplierPaymentDetailNo])
)
GO

CREATE TABLE [dbo].[SupplierPaymentDiscounts] (
    [SupplierPaymentDetailNo] Char(15) NOT NULL,
    [SupplierPaymentNo] Char(10) NOT NULL,
    [PurchaseNo] Char(10) NOT NULL,
    [Amount] Money NOT NULL,
    [DiscountAccountNo] Char(10) NOT NULL,
    CONSTRAINT [PK_SupplierPaymentDiscounts] PRIMARY KEY ([SupplierPaymentDetailNo])
)
GO

CREATE TABLE [dbo].[SupplierPaymentDP] (
    [SupplierPaymentDPNo] Char(15) NOT NULL,
    [SupplierPaymentNo] Char(10) NOT NULL,
    [SupplierDownPaymentNo] Char(10) NOT NULL,
    [PurchaseNo] Char(10),
    [DPUsed] Money NOT NULL,
    [DPInput] Money NOT NULL,
    CONSTRAINT [PK_SupplierPaymentDP] PRIMARY KEY ([SupplierPaymentDPNo])
)
GO

CREATE TABLE [dbo].[SupplierPayments] (
    [SupplierPaymentNo] Char(10) NOT NULL,
    [SupplierPaymentID] VarChar(100) NOT NULL,
    [SupplierPaymentDate] Date NOT NULL,
    [AccountNo] Char(10),
    [PurchaseTermDiscountNo] Char(10),
    [RealizeAccountNo] Char(10),
    [SupplierNo] Char(10) NOT NULL,
    [CurrencyConvertion] Money NOT NULL,
    [TotalTermDiscountValue] Money NOT NULL,
    [TotalDP] Money NOT NULL,
    [TotalPaid] Money NOT NULL,
    [TotalReturn] Money NOT NULL,
    [ChequeNo] VarChar(50),
    [ChequeDate] Date,
    [ReconciledDate] Date,
    [IsChequeVoid] Bit NOT NULL,
    [ChequeAmount] Money,
    [Description] VarChar(MAX),
    [TotalPrint] Int NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [AuthorizationBy] VarChar(100),
    [AuthorizationOn] DateTime,
    [TotalOtherDiscountValue] Money NOT NULL,
    [BranchNo] Int,
    CONSTRAINT [PK_SupplierPayments] PRIMARY KEY ([SupplierPaymentNo])
)
GO

CREATE TABLE [dbo].[Suppliers] (
    [SupplierNo] Char(10) NOT NULL,
    [SupplierID] VarChar(100) NOT NULL,
    [SupplierName] VarChar(100) NOT NULL,
    [SupplierTypeNo] Int NOT NULL,
    [CompanyName] VarChar(100),
    [Address] VarChar(100),
    [BirthDate] Date,
    [Phone] VarChar(100),
    [HP] VarChar(15),
    [Fax] VarChar(100),
    [CurrencyNo] Int NOT NULL,
    [OpeningBalance] Money NOT NULL,
    [OpeningDate] Date,
    [DP] Money NOT NULL,
    [Balance] Money NOT NULL,
    [IsSuspended] Bit NOT NULL,
    [TermNo] TinyInt NOT NULL,
    [TaxNo] Int,
    [LimitBalance] Money NOT NULL,
    [OverdueDays] Int NOT NULL,
    [TKP] VarChar(100),
    [DPAccountNo] Char(10),
    [PurchaseAccountNo] Char(10),
    [PurchaseReturnAccountNo] Char(10),
    [ForeignExchangeAccountNo] Char(10),
    [PurchaseDiscountAccountNo] Char(10),
    [Description] Text,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [FileName] VarChar(250),
    [HP2] VarChar(15),
    [HP3] VarChar(15),
    [Email] VarChar(100),
    [SupplierType] VarChar(100),
    [CurrencySymbol] VarChar(5),
    CONSTRAINT [PK_Suppliers] PRIMARY KEY ([SupplierNo])
)
GO

CREATE TABLE [dbo].[SupplierTypes] (
    [SupplierTypeNo] Int NOT NULL,
    [SupplierTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_SupplierTypes] PRIMARY KEY ([SupplierTypeNo])
)
GO

CREATE TABLE [dbo].[TableCategories] (
    [TableCategoryNo] Int NOT NULL,
    [TableCategoryName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_TableCategories] PRIMARY KEY ([TableCategoryNo])
)
GO

CREATE TABLE [dbo].[TableReservations] (
    [TableReservationNo] BigInt NOT NULL,
    [CustomerNo] Char(10),
    [CustomerName] VarChar(100) NOT NULL,
    [CustomerContact] VarChar(100) NOT NULL,
    [TableNo] Int NOT NULL,
    [StartedOn] DateTime NOT NULL,
    [FinishedOn] DateTime,
    [Description] VarChar(MAX),
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [CancelReservation] Bit NOT NULL,
    [CancelBy] VarChar(100),
    [CancelOn] DateTime,
    CONSTRAINT [PK_TableReservations] PRIMARY KEY ([TableReservationNo])
)
GO

CREATE TABLE [dbo].[Tables] (
    [TableNo] Int NOT NULL,
    [TableTypeNo] Int NOT NULL,
    [TableTemplateNo] Int NOT NULL,
    [TableCategoryNo] Int,
    [SalesAccountNo] Char(10),
    [TableName] VarChar(100) NOT NULL,
    [AreaNo] TinyInt NOT NULL,
    [X] Int,
    [Y] Int,
    [TotalPerson] Int NOT NULL,
    [TableStatusNo] TinyInt NOT NULL,
    [Price] Money NOT NULL,
    [Description] Text,
    [CW] Int NOT NULL,
    CONSTRAINT [PK_Tables] PRIMARY KEY ([TableNo])
)
GO

CREATE TABLE [dbo].[TableStatus] (
    [TableStatusNo] TinyInt NOT NULL,
    [TableStatusName] VarChar(100) NOT NULL,
    [Red] TinyInt NOT NULL,
    [Green] TinyInt NOT NULL,
    [Blue] TinyInt NOT NULL,
    CONSTRAINT [PK_TableStatus] PRIMARY KEY ([TableStatusNo])
)
GO

CREATE TABLE [dbo].[TableTemplates] (
    [TableTemplateNo] Int NOT NULL,
    [TableTypeNo] Int NOT NULL,
    [Filename] VarChar(100),
    CONSTRAINT [PK_TableTemplates] PRIMARY KEY ([TableTemplateNo])
)
GO

CREATE TABLE [dbo].[TableTypes] (
    [TableTypeNo] Int NOT NULL,
    [TableTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_TableTypes] PRIMARY KEY ([TableTypeNo])
)
GO

CREATE TABLE [dbo].[TaxCalcTypes] (
    [TaxCalcTypeNo] TinyInt NOT NULL,
    [TaxCalcTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_TaxCalcTypes] PRIMARY KEY ([TaxCalcTypeNo])
)
GO

CREATE TABLE [dbo].[Taxs] (
    [TaxNo] Int NOT NULL,
    [TaxCode] Char(1) NOT NULL,
    [TaxName] VarChar(100) NOT NULL,
    [TaxValue] Decimal(18,5) NOT NULL,
    [Description] Text,
    [PurchaseTaxAccountNo] Char(10),
    [SalesTaxAccountNo] Char(10),
    CONSTRAINT [PK_Taxs] PRIMARY KEY ([TaxNo])
)
GO

CREATE TABLE [dbo].[TechnicianFieldReports] (
    [TechnicianFieldReportNo] BigInt NOT NULL,
    [CustomerNo] Char(10) NOT NULL,
    [FieldReportDate] Date NOT NULL,
    [TechnicianNo] Char(10) NOT NULL,
    [JobTypeNo] Int,
    [JobTitle] VarChar(MAX) NOT NULL,
    [JobDescription] VarChar(MAX) NOT NULL,
    [Question] VarChar(MAX),
    [FileName] VarChar(MAX) NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [ServiceWorkOrderNo] Char(10),
    [TicketNo] Char(10),
    [ApprovedBy] VarChar(50) NOT NULL,
    CONSTRAINT [PK_TechnicianFieldReports] PRIMARY KEY ([TechnicianFieldReportNo])
)
GO

CREATE TABLE [dbo].[Technicians] (
    [TechnicianNo] Char(10) NOT NULL,
    [TechnicianID] VarChar(100) NOT NULL,
    [TechnicianName] VarChar(100) NOT NULL,
    [Address] VarChar(200),
    [TechnicianTypeNo] Int,
    [BirthDate] Date,
    [Phone] VarChar(15),
    [HP] VarChar(15),
    [Fax] VarChar(15),
    [Email] VarChar(100),
    [IsSuspended] Bit NOT NULL,
    [Description] Text,
    [CreatedBy] VarChar(100),
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_Technicians] PRIMARY KEY ([TechnicianNo])
)
GO

CREATE TABLE [dbo].[TechnicianTypes] (
    [TechnicianTypeNo] Int NOT NULL,
    [TechnicianTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_TechnicianTypes] PRIMARY KEY ([TechnicianTypeNo])
)
GO

CREATE TABLE [dbo].[TempCOGS] (
    [No] BigInt NOT NULL,
    [SourceNo] TinyInt NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [OrderNo] Int NOT NULL,
    [RefNo] Char(10) NOT NULL,
    [RefID] VarChar(100) NOT NULL,
    [RefDetailNo] Char(15) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [RefDate] Date NOT NULL,
    [QtyIn] Decimal(18,5) NOT NULL,
    [QtyOut] Decimal(18,5) NOT NULL,
    [QtyLeft] Decimal(18,5) NOT NULL,
    [BasePrice] Money NOT NULL,
    [SellPrice] Money NOT NULL,
    [TotalIn] Money NOT NULL,
    [TotalOut] Money NOT NULL,
    [COGS] Money NOT NULL,
    [Remarks] VarChar(MAX),
    [RefName] VarChar(MAX),
    CONSTRAINT [PK_TempCOGS] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[TempColumnReferenceValue] (
    [SourceNo] TinyInt NOT NULL,
    [OrderNo] Int NOT NULL,
    [RefNo] Char(10) NOT NULL,
    [Value] VarChar(MAX)
)
GO

CREATE TABLE [dbo].[Templates] (
    [TemplateID] Int NOT NULL,
    [Messages] VarChar(MAX) NOT NULL,
    CONSTRAINT [PK_Templates] PRIMARY KEY ([TemplateID])
)
GO

CREATE TABLE [dbo].[Terms] (
    [TermNo] TinyInt NOT NULL,
    [TermName] VarChar(200) NOT NULL,
    [PaidWithin] Int NOT NULL,
    [PaymentDiscount] VarChar(50) NOT NULL,
    [NetDays] Int NOT NULL,
    [Description] Text,
    [IsCOD] Bit NOT NULL,
    [IsSystem] Bit NOT NULL,
    CONSTRAINT [PK_Terms] PRIMARY KEY ([TermNo])
)
GO

CREATE TABLE [dbo].[Therapysts] (
    [TherapystNo] BigInt NOT NULL,
    [TherapystName] VarChar(100) NOT NULL,
    [Commission] Text NOT NULL,
    [IsSuspend] Bit NOT NULL,
    [TherapystStatusNo] TinyInt NOT NULL,
    CONSTRAINT [PK_Therapysts] PRIMARY KEY ([TherapystNo])
)
GO

CREATE TABLE [dbo].[TherapystStatus] (
    [TherapystStatusNo] TinyInt NOT NULL,
    [TherapystStatusName] VarChar(100) NOT NULL,
    [Red] Int NOT NULL,
    [Green] Int NOT NULL,
    [Blue] Int NOT NULL,
    CONSTRAINT [PK_TherapystStatus] PRIMARY KEY ([TherapystStatusNo])
)
GO

CREATE TABLE [dbo].[TicketCategories] (
    [TicketCategoryNo] TinyInt NOT NULL,
    [TicketCategoryName] VarChar(50) NOT NULL,
    [EstimatedDay] Int,
    CONSTRAINT [PK_TicketCategories] PRIMARY KEY ([TicketCategoryNo])
)
GO

CREATE TABLE [dbo].[TicketDepartmentDetails] (
    [TicketDepartmentNo] Int NOT NULL,
    [Username] VarChar(100) NOT NULL,
    CONSTRAINT [PK_TicketDepartmentDetails] PRIMARY KEY ([TicketDepartmentNo], [Username])
)
GO

CREATE TABLE [dbo].[TicketDepartments] (
    [TicketDepartmentNo] Int NOT NULL,
    [TicketDepartmentName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_TicketDepartments] PRIMARY KEY ([TicketDepartmentNo])
)
GO

CREATE TABLE [dbo].[TicketDepartmentTo] (
    [TicketNo] Char(10) NOT NULL,
    [ToTicketDepartmentNo] Int NOT NULL,
    CONSTRAINT [PK_TicketDepartmentTo] PRIMARY KEY ([TicketNo], [ToTicketDepartmentNo])
)
GO

CREATE TABLE [dbo].[TicketDestinations] (
    [TicketDestinationNo] TinyInt NOT NULL,
    [TicketDestinationName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_TicketDestinations] PRIMARY KEY ([TicketDestinationNo])
)
GO

CREATE TABLE [dbo].[TicketFavourites] (
    [No] BigInt NOT NULL,
    [TicketNo] Char(10) NOT NULL,
    [UserName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_TicketFavourites] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[TicketFiles] (
    [TicketDetailNo] VarChar(50) NOT NULL,
    [TicketNo] Char(10) NOT NULL,
    [FileName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_TicketFiles] PRIMARY KEY ([TicketDetailNo])
)
GO

CREATE TABLE [dbo].[TicketFromDepartment] (
    [TicketNo] Char(10) NOT NULL,
    [FromTicketDepartmentNo] Int NOT NULL
)
GO

CREATE TABLE [dbo].[TicketFromUser] (
    [TicketNo] Char(10) NOT NULL,
    [FromUsername] VarChar(100) NOT NULL
)
GO

CREATE TABLE [dbo].[TicketReponses] (
    [TicketReplyNo] BigInt NOT NULL,
    [TicketNo] Char(10) NOT NULL,
    [ReplyDate] DateTime NOT NULL,
    [TicketMessage] VarChar(MAX) NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [IsRead] Bit NOT NULL,
    [ReadBy] VarChar(100),
    [ReadOn] DateTime,
    [MarkAsSolution] Bit NOT NULL,
    CONSTRAINT [PK_TicketReponses] PRIMARY KEY ([TicketReplyNo])
)
GO

CREATE TABLE [dbo].[TicketResponseFiles] (
    [TicketReplyDetailNo] VarChar(50) NOT NULL,
    [TicketNo] Char(10) NOT NULL,
    [FileName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_TicketResponseFiles] PRIMARY KEY ([TicketReplyDetailNo])
)
GO

CREATE TABLE [dbo].[Tickets] (
    [TicketNo] Char(10) NOT NULL,
    [TicketID] VarChar(50) NOT NULL,
    [CustomerNo] Char(10) NOT NULL,
    [TicketDate] DateTime NOT NULL,
    [TicketStatusNo] TinyInt NOT NULL,
    [TicketCategoryNo] TinyInt NOT NULL,
    [TicketSubject] VarChar(100) NOT NULL,
    [TicketMessage] VarChar(MAX) NOT NULL,
    [TicketFromNo] TinyInt NOT NULL,
    [TicketDays] Int,
    [ExpiredDate] Date,
    [TicketDestinationNo] TinyInt NOT NULL,
    [PriorityNo] TinyInt NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [IsRead] Bit NOT NULL,
    [ReadBy] VarChar(100),
    [ReadOn] DateTime,
    [CustomerDownPaymentNo] Char(10),
    [ProductNo] Char(10),
    [ProductSerialNumberNo] Char(10),
    [ProductSerialNumberID] VarChar(200),
    [HP] VarChar(15),
    [HP2] VarChar(15),
    [Address] VarChar(200),
    [Alias] VarChar(100),
    [Email] VarChar(100),
    [TotalPrint] Int NOT NULL,
    [IsPrivate] Bit NOT NULL,
    [CloseBy] VarChar(100),
    [CloseOn] DateTime,
    CONSTRAINT [PK_Tickets] PRIMARY KEY ([TicketNo])
)
GO

CREATE TABLE [dbo].[TicketStatus] (
    [TicketStatusNo] TinyInt NOT NULL,
    [TicketStatusName] VarChar(50) NOT NULL,
    CONSTRAINT [PK_TicketStatus] PRIMARY KEY ([TicketStatusNo])
)
GO

CREATE TABLE [dbo].[TicketTo] (
    [TicketNo] Char(10) NOT NULL,
    [ToUsername] VarChar(100) NOT NULL,
    CONSTRAINT [PK_TicketTo] PRIMARY KEY ([TicketNo], [ToUsername])
)
GO

CREATE TABLE [dbo].[TransactionOrder] (
    [No] BigInt NOT NULL,
    [RefDate] Date NOT NULL,
    [OrderNo] BigInt NOT NULL,
    [SourceNo] TinyInt NOT NULL,
    [RefNo] Char(10) NOT NULL,
    [RefID] VarChar(100) NOT NULL,
    CONSTRAINT [PK_TransactionOrder] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[TransactionPointTypes] (
    [TransactionPointTypeNo] Int NOT NULL,
    [TransactionPointTypeName] VarChar(100) NOT NULL,
    [IsSystem] Bit NOT NULL,
    CONSTRAINT [PK_TransactionPointTypes] PRIMARY KEY ([TransactionPointTypeNo])
)
GO

CREATE TABLE [dbo].[TransactionTypes] (
    [TransactionTypeNo] Int NOT NULL,
    [TransactionTypeID] Char(3) NOT NULL,
    [TransactionTypeName] VarChar(100) NOT NULL,
    [IsPlus] Bit NOT NULL,
    CONSTRAINT [PK_TransactionTypes] PRIMARY KEY ([TransactionTypeNo])
)
GO

CREATE TABLE [dbo].[UpdatePOSTypes] (
    [UpdatePOSTypeNo] Int NOT NULL,
    [UpdatePOSTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_UpdatePOSTypes] PRIMARY KEY ([UpdatePOSTypeNo])
)
GO

CREATE TABLE [dbo].[UserAttendanceImages] (
    [No] BigInt NOT NULL,
    [FileName] VarChar(MAX) NOT NULL,
    [UploadDate] DateTime NOT NULL,
    [Latitude] Decimal(18,8) NOT NULL,
    [Longitude] Decimal(18,8) NOT NULL,
    [Description] VarChar(MAX) NOT NULL,
    CONSTRAINT [PK_UserAttendanceImages] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[UserAttendances] (
    [No] BigInt NOT NULL,
    [LogTypeNo] TinyInt NOT NULL,
    [LogDate] DateTime NOT NULL,
    [Latitude] Decimal(18,8) NOT NULL,
    [Longitude] Decimal(18,8) NOT NULL,
    [UserName] VarChar(100) NOT NULL,
    [Description] VarChar(MAX),
    CONSTRAINT [PK_UserAttendances] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[UserFingers] (
    [UserName] VarChar(100) NOT NULL,
    [FingerNo] Int NOT NULL,
    [Finger] Image NOT NULL,
    CONSTRAINT [PK_UserFingers] PRIMARY KEY ([UserName], [FingerNo])
)
GO

CREATE TABLE [dbo].[UserLogs] (
    [LogNo] BigInt NOT NULL IDENTITY,
    [UserName] VarChar(50) NOT NULL,
    [LogTime] DateTime NOT NULL,
    [ActionNo] Int NOT NULL,
    [SourceNo] SmallInt,
    [ActionValue] VarChar(250),
    [Description] VarChar(MAX) NOT NULL,
    [RefNo] VarChar(50),
    [OldObject] Xml,
    CONSTRAINT [PK_UserLogs] PRIMARY KEY ([LogNo])
)
GO

CREATE TABLE [dbo].[Users] (
    [UserName] VarChar(100) NOT NULL,
    [Password] VarChar(200) NOT NULL,
    [RoleNo] Int NOT NULL,
    [LoginTypeNo] TinyInt NOT NULL,
    [IsSuspended] Bit NOT NULL,
    [Pin] VarChar(200),
    [ExpiredDate] Date,
    [UserSourceNo] Int,
    [UserRefNo] VarChar(100),
    [InitialCode] VarChar(5),
    [WarehouseNo] Char(5),
    [BranchNo] Int,
    [UUID] VarChar(50),
    [RegID] VarChar(MAX),
    [Desktop] Xml,
    [DesktopASP] Xml,
    [Email] VarChar(100),
    CONSTRAINT [PK_Users] PRIMARY KEY ([UserName])
)
GO

CREATE TABLE [dbo].[UserSessions] (
    [UserSessionNo] BigInt NOT NULL,
    [SessionID] Int NOT NULL,
    [UserName] VarChar(50) NOT NULL,
    [LoginDate] DateTime NOT NULL,
    [Description] VarChar(250),
    CONSTRAINT [PK_UserSessions] PRIMARY KEY ([UserSessionNo])
)
GO

CREATE TABLE [dbo].[UserSource] (
    [UserSourceNo] Int NOT NULL,
    [UserSourceName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_UserSource] PRIMARY KEY ([UserSourceNo])
)
GO

CREATE TABLE [dbo].[USSD] (
    [UssdNo] BigInt NOT NULL,
    [UssdDial] VarChar(MAX) NOT NULL,
    [UssdTime] DateTime NOT NULL,
    [UssdMessage] VarChar(MAX) NOT NULL,
    [UserName] VarChar(100) NOT NULL,
    [IsQueue] Bit NOT NULL,
    [PhoneNumber] VarChar(15) NOT NULL,
    CONSTRAINT [PK_USSD] PRIMARY KEY ([UssdNo])
)
GO

CREATE TABLE [dbo].[Version] (
    [ID] TinyInt NOT NULL,
    [Major] Int NOT NULL,
    [Minor] Int NOT NULL,
    [Build] Int NOT NULL,
    [MinorRevision] Int NOT NULL,
    [Remarks] VarChar(MAX),
    CONSTRAINT [PK_Version] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[VoucherBranches] (
    [VoucherNo] BigInt NOT NULL,
    [BranchNo] Int NOT NULL,
    CONSTRAINT [PK_VoucherBranches] PRIMARY KEY ([VoucherNo], [BranchNo])
)
GO

CREATE TABLE [dbo].[VoucherCategories] (
    [VoucherNo] BigInt NOT NULL,
    [CategoryNo] Int NOT NULL,
    CONSTRAINT [PK_VoucherCategories] PRIMARY KEY ([VoucherNo], [CategoryNo])
)
GO

CREATE TABLE [dbo].[VoucherHistories] (
    [No] BigInt NOT NULL IDENTITY,
    [VoucherNo] BigInt NOT NULL,
    [RefDate] Date NOT NULL,
    [SourceNo] TinyInt NOT NULL,
    [RefNo] Char(10) NOT NULL,
    [RefDetailNo] Char(15) NOT NULL,
    [Remarks] VarChar(MAX) NOT NULL,
    CONSTRAINT [PK_VoucherHistories] PRIMARY KEY ([No])
)
GO

CREATE TABLE [dbo].[VoucherKinds] (
    [VoucherKindNo] TinyInt NOT NULL,
    [VoucherKindName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_VoucherKinds] PRIMARY KEY ([VoucherKindNo])
)
GO

CREATE TABLE [dbo].[VoucherProducts] (
    [VoucherNo] BigInt NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    CONSTRAINT [PK_VoucherProducts] PRIMARY KEY ([VoucherNo], [ProductNo])
)
GO

CREATE TABLE [dbo].[Vouchers] (
    [VoucherNo] BigInt NOT NULL,
    [VoucherID] VarChar(100) NOT NULL,
    [Amount] Money,
    [StartDate] Date NOT NULL,
    [ExpiredDate] Date,
    [IsUsed] Bit NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [IsTaken] Bit NOT NULL,
    [ProductNo] Char(10),
    [CategoryNo] Int,
    [RefNo] Char(10),
    [VoucherTypeNo] Int,
    [MaxUsage] Int NOT NULL,
    [VoucherKindNo] TinyInt NOT NULL,
    [Discount] VarChar(50),
    [BranchNo] Int,
    [TotalUsage] Int NOT NULL,
    CONSTRAINT [PK_Vouchers] PRIMARY KEY ([VoucherNo])
)
GO

CREATE TABLE [dbo].[VoucherTypes] (
    [VoucherTypeNo] Int NOT NULL,
    [VoucherTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_VoucherTypes] PRIMARY KEY ([VoucherTypeNo])
)
GO

CREATE TABLE [dbo].[WalletTypes] (
    [WalletTypeNo] Int NOT NULL,
    [WalletTypeName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_WalletTypes] PRIMARY KEY ([WalletTypeNo])
)
GO

CREATE TABLE [dbo].[WarehouseItems] (
    [WarehouseNo] Char(5) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [QtyPO] Decimal(18,5) NOT NULL,
    [QtySO] Decimal(18,5) NOT NULL,
    [QtyRI] Decimal(18,5) NOT NULL,
    [QtyDO] Decimal(18,5) NOT NULL,
    [QtyTransfer] Decimal(18,5) NOT NULL,
    [QtyShipped] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_WarehouseItems] PRIMARY KEY ([WarehouseNo], [ProductNo])
)
GO

CREATE TABLE [dbo].[WarehouseItemsCombination] (
    [CombinationNo] BigInt NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [QtyPO] Decimal(18,5) NOT NULL,
    [QtySO] Decimal(18,5) NOT NULL,
    [QtyRI] Decimal(18,5) NOT NULL,
    [QtyDO] Decimal(18,5) NOT NULL,
    [QtyTransfer] Decimal(18,5) NOT NULL,
    [QtyShipped] Decimal(18,5) NOT NULL,
    [QtyReceived] Decimal(18,5) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_WarehouseItemsCombination] PRIMARY KEY ([CombinationNo], [ProductNo], [WarehouseNo])
)
GO

CREATE TABLE [dbo].[Warehouses] (
    [WarehouseNo] Char(5) NOT NULL,
    [WarehouseName] VarChar(100) NOT NULL,
    [Location] VarChar(50),
    [IsSuspended] Bit NOT NULL,
    [Description] Text,
    [Latitude] Decimal(18,8),
    [Longitude] Decimal(18,8),
    [WarehouseID] VarChar(100),
    [BranchNo] Int NOT NULL,
    CONSTRAINT [PK_Warehouses] PRIMARY KEY ([WarehouseNo])
)
GO

CREATE TABLE [dbo].[WarehouseTransferDetailCombinations] (
    [WarehouseTransferDetailNo] Char(15) NOT NULL,
    [CombinationNo] BigInt NOT NULL,
    [WarehouseTransferNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_WarehouseTransferDetailCombinations] PRIMARY KEY ([WarehouseTransferDetailNo], [CombinationNo])
)
GO

CREATE TABLE [dbo].[WarehouseTransferDetails] (
    [WarehouseTransferDetailNo] Char(15) NOT NULL,
    [ParentWarehouseTransferDetailNo] Char(15),
    [WarehouseTransferNo] Char(10) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3),
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_WarehouseTransferDetails] PRIMARY KEY ([WarehouseTransferDetailNo])
)
GO

CREATE TABLE [dbo].[WarehouseTransfers] (
    [WarehouseTransferNo] Char(10) NOT NULL,
    [WarehouseTransferID] VarChar(100) NOT NULL,
    [WarehouseTransferDate] Date NOT NULL,
    [FromWarehouseNo] Char(5) NOT NULL,
    [ToWarehouseNo] Char(5) NOT NULL,
    [Description] Text,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    CONSTRAINT [PK_WarehouseTransfers] PRIMARY KEY ([WarehouseTransferNo])
)
GO

CREATE TABLE [dbo].[WarehouseTransferSN] (
    [WarehouseTransferDetailNo] Char(15) NOT NULL,
    [ProductSerialNumberNo] Char(10) NOT NULL,
    [WarehouseTransferNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_WarehouseTransferSN] PRIMARY KEY ([WarehouseTransferDetailNo], [ProductSerialNumberNo])
)
GO

CREATE TABLE [dbo].[WorkOrderCost] (
    [WorkOrderDetailNo] Char(15) NOT NULL,
    [ConvertionCostNo] Char(5) NOT NULL,
    [WorkOrderNo] Char(10) NOT NULL,
    [Hour] Decimal(18,5) NOT NULL,
    [TotalCost] Money NOT NULL,
    [Cost] Money NOT NULL,
    CONSTRAINT [PK_WorkOrderCost] PRIMARY KEY ([WorkOrderDetailNo], [ConvertionCostNo])
)
GO

CREATE TABLE [dbo].[WorkOrderDetails] (
    [WorkOrderDetailNo] Char(15) NOT NULL,
    [WorkOrderNo] Char(10) NOT NULL,
    [WorkOrderDetailTitle] VarChar(100) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [IsClosed] Bit NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [TotalCost] Money NOT NULL,
    [ConversionValue] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_WorkOrderDetails] PRIMARY KEY ([WorkOrderDetailNo])
)
GO

CREATE TABLE [dbo].[WorkOrderMaterials] (
    [WorkOrderDetailNo] Char(15) NOT NULL,
    [ProductNo] Char(10) NOT NULL,
    [WorkOrderNo] Char(10) NOT NULL,
    [Qty] Decimal(18,5) NOT NULL,
    [DefaultStandardCost] Money NOT NULL,
    [UnitName] Char(3) NOT NULL,
    [WarehouseNo] Char(5) NOT NULL,
    [TotalQty] Decimal(18,5) NOT NULL,
    [TotalCost] Money NOT NULL,
    [ConvertionValue] Decimal(18,5) NOT NULL,
    [QtyTaken] Decimal(18,5) NOT NULL,
    CONSTRAINT [PK_WorkOrderMaterials] PRIMARY KEY ([WorkOrderDetailNo], [ProductNo])
)
GO

CREATE TABLE [dbo].[WorkOrders] (
    [WorkOrderNo] Char(10) NOT NULL,
    [WorkOrderID] VarChar(100) NOT NULL,
    [WorkOrderTitle] VarChar(100) NOT NULL,
    [StartDate] Date NOT NULL,
    [ExpectedDate] Date NOT NULL,
    [PersonInCharge] VarChar(100),
    [ProductionDepartmentNo] Int,
    [TotalPrint] Int NOT NULL,
    [WorkOrderStatusNo] TinyInt NOT NULL,
    [CreatedBy] VarChar(100) NOT NULL,
    [CreatedOn] DateTime NOT NULL,
    [UpdateBy] VarChar(100) NOT NULL,
    [UpdateOn] DateTime NOT NULL,
    [BranchNo] Int,
    [POID] VarChar(100),
    CONSTRAINT [PK_WorkOrders] PRIMARY KEY ([WorkOrderNo])
)
GO

CREATE TABLE [dbo].[WorkOrderStatus] (
    [WorkOrderStatusNo] TinyInt NOT NULL,
    [WorkOrderStatusName] VarChar(100) NOT NULL,
    CONSTRAINT [PK_WorkOrderStatus] PRIMARY KEY ([WorkOrderStatusNo])
)
GO

-- Views: the ...Inherit / ...View names the entities map read their base table left-joined to what the extra columns name.
-- The program reads them and writes none; each returns every column its entity class maps, under the mapped name.

CREATE VIEW [dbo].[AccountInherit]
AS
WITH [Tree] AS (
    SELECT [AccountNo], CAST('/' + RTRIM([AccountID]) + '/' AS NVarChar(4000)) AS [Node], [AccountID] AS [RootID]
    FROM [dbo].[Accounts] WHERE [ParentAccountNo] IS NULL
    UNION ALL
    SELECT a.[AccountNo], CAST(t.[Node] + RTRIM(a.[AccountID]) + '/' AS NVarChar(4000)), t.[RootID]
    FROM [dbo].[Accounts] a INNER JOIN [Tree] t ON a.[ParentAccountNo] = t.[AccountNo]
)
SELECT t.[Node], a.[AccountNo], a.[AccountID], a.[AccountTypeNo], a.[AccountName], a.[ParentAccountNo], a.[IsSuspended], a.[IsFiscal],
    a.[Description], a.[OpeningBalance], a.[OpeningDate], a.[TotalChild], a.[LevelNo], a.[CreatedBy], a.[CreatedOn], a.[UpdateBy],
    a.[UpdateOn], a.[Balance], t.[RootID], ROW_NUMBER() OVER (ORDER BY t.[Node]) AS [ROW_NUMBER], y.[AccountTypeNameIDN], y.[AccountTypeNameEN]
FROM [dbo].[Accounts] a
INNER JOIN [Tree] t ON t.[AccountNo] = a.[AccountNo]
LEFT JOIN [dbo].[AccountTypes] y ON y.[AccountTypeNo] = a.[AccountTypeNo]
GO

CREATE VIEW [dbo].[AdjustmentDetailCombinationView]
AS
SELECT d.[ProductNo], p.[ProductID], p.[ProductName], c.[AdjustmentDetailNo], c.[CombinationNo], c.[AdjustmentNo], c.[Qty],
    ISNULL(STUFF((SELECT ' ' + v.[AttributeValue] FROM [dbo].[ProductCombinationDetails] x
        INNER JOIN [dbo].[AttributeDetails] v ON v.[AttributeDetailNo] = x.[AttributeDetailNo]
        WHERE x.[CombinationNo] = c.[CombinationNo] ORDER BY x.[AttributeNo] FOR XML PATH('')), 1, 1, ''), '') AS [combinationName]
FROM [dbo].[AdjustmentDetailCombinations] c
LEFT JOIN [dbo].[AdjustmentDetails] d ON d.[AdjustmentDetailNo] = c.[AdjustmentDetailNo]
LEFT JOIN [dbo].[Products] p ON p.[ProductNo] = d.[ProductNo]
GO

CREATE VIEW [dbo].[POIDetailsInherit]
AS
SELECT d.[POIDetailNo], d.[POINo], d.[Latitude], d.[Longitude], u.[UserName], i.[PlaceName]
FROM [dbo].[POIDetails] d
LEFT JOIN [dbo].[POI] i ON i.[No] = d.[POINo]
LEFT JOIN [dbo].[Users] u ON u.[UserSourceNo] = i.[UserSourceNo] AND u.[UserRefNo] = i.[RefNo]
GO

CREATE VIEW [dbo].[POSSalesInherit]
AS
SELECT s.[SalesNo], s.[SalesDate], s.[TableNo], s.[BillNo], s.[OrderTypeNo], s.[PaymentMethodNo], s.[Fee], s.[BankAccountNo], s.[CardNo],
    o.[OrderTypeName], c.[CustomerID], s.[CustomerNo], s.[CurrencyConvertion], s.[SubTotal], s.[Discount], s.[DiscountValue], s.[IsTaxable],
    s.[TaxNo], x.[TaxName], s.[PercentageTax], s.[TaxValue], s.[ServiceTaxNo], s.[PercentageServiceTax], s.[GrandTotal], s.[TotalPaid],
    s.[MustPay], s.[PaidAmount], s.[TotalOtherPaid], s.[POSOrderStatusNo], os.[POSOrderStatusName], s.[UpdatePOSTypeNo],
    ut.[UpdatePOSTypeName], s.[Description], s.[IsClosed], ss.[POSSalesStatusName], s.[POSSalesStatusNo], m.[PaymentMethodName],
    s.[CustomerName], c.[MemberNo], c.[Address], c.[Phone], c.[HP], s.[UpdateOn], s.[UpdateBy], s.[CreatedOn], s.[CreatedBy],
    s.[FeeAccountNo], s.[SplitNo], s.[ServiceTaxValue], s.[VoidRemarks], s.[TotalPrint], s.[ActualFeeValue], s.[SalesDiscountAccountNo],
    s.[ActualFee], s.[ShipmentNo], s.[ShipmentOn], s.[TotalOtherFeeValue], s.[Discount2], s.[FeeValue], s.[CashierOn], s.[CashierBy],
    s.[PaymentPoinHistoryNo], s.[BranchNo], s.[IsCalcLottery], s.[IsCalcVoucher], s.[IsCalcPoint], s.[LokerNo], s.[ChangeAmount], s.[POSNo],
    s.[Comments], s.[TotalDuration], s.[EstimatedDateOut], s.[DateOut], s.[DateIn], s.[RoomNo], s.[DeliveryCost], s.[DeliveryAccountNo],
    s.[VoucherNo], s.[IncomeAccountNo], s.[VoidBy], s.[VoidOn], t.[TableName], a.[AreaName], r.[RoomName], r.[MinimumCharge],
    l.[LokerName], s.[Latitude], s.[Longitude]
FROM [dbo].[POSSales] s
LEFT JOIN [dbo].[Customers] c ON c.[CustomerNo] = s.[CustomerNo]
LEFT JOIN [dbo].[POSOrderStatus] os ON os.[POSOrderStatusNo] = s.[POSOrderStatusNo]
LEFT JOIN [dbo].[UpdatePOSTypes] ut ON ut.[UpdatePOSTypeNo] = s.[UpdatePOSTypeNo]
LEFT JOIN [dbo].[POSSalesStatus] ss ON ss.[POSSalesStatusNo] = s.[POSSalesStatusNo]
LEFT JOIN [dbo].[OrderTypes] o ON o.[OrderTypeNo] = s.[OrderTypeNo]
LEFT JOIN [dbo].[Taxs] x ON x.[TaxNo] = s.[TaxNo]
LEFT JOIN [dbo].[PaymentMethods] m ON m.[PaymentMethodNo] = s.[PaymentMethodNo]
LEFT JOIN [dbo].[Tables] t ON t.[TableNo] = s.[TableNo]
LEFT JOIN [dbo].[Area] a ON a.[AreaNo] = t.[AreaNo]
LEFT JOIN [dbo].[Rooms] r ON r.[RoomNo] = s.[RoomNo]
LEFT JOIN [dbo].[Loker] l ON l.[LokerNo] = s.[LokerNo]
GO

CREATE VIEW [dbo].[ProductDetailInherit]
AS
SELECT d.[ProductNo], d.[ItemNo], d.[Qty], i.[ProductName], i.[WarehouseNo], i.[CategoryNo], i.[ProductControlTypeNo], i.[SMSID],
    w.[WarehouseName], c.[CategoryName], g.[ProductName] AS [productgroupname], d.[UnitName], d.[ConvertionValue], d.[TotalQty],
    i.[AVGPrice] AS [Modal], g.[ProductID] AS [groupproductID], i.[Unit], i.[ProductID], i.[SalesPrice], i.[BarcodeNo], c.[ShowOnWeb]
FROM [dbo].[ProductDetails] d
LEFT JOIN [dbo].[Products] g ON g.[ProductNo] = d.[ProductNo]
LEFT JOIN [dbo].[Products] i ON i.[ProductNo] = d.[ItemNo]
LEFT JOIN [dbo].[Warehouses] w ON w.[WarehouseNo] = i.[WarehouseNo]
LEFT JOIN [dbo].[Categories] c ON c.[CategoryNo] = i.[CategoryNo]
GO

CREATE VIEW [dbo].[ProductInherit]
AS
SELECT p.[ProductNo], p.[ProductID], p.[ProductName], p.[ProductTypeNo], t.[ProductTypeName], p.[CategoryNo], c.[CategoryName],
    p.[OpeningQty], p.[OpeningPrice], p.[OpeningDate], p.[OpeningBalance], p.[Qty] + p.[QtyRI] - p.[QtyDO] AS [QtyInHand], p.[Qty], p.[Unit],
    p.[MinimumQty], p.[TotalValue], p.[DefaultSalesDiscount], p.[SalesPrice], p.[BarcodeNo], p.[SMSID], p.[PercentageCommission],
    p.[IsSuspended], p.[CommissionValue], p.[ProductControlTypeNo], p.[Description], p.[CreatedBy], p.[CreatedOn], p.[UpdateBy], p.[UpdateOn],
    p.[WarehouseNo], p.[DiscountFormula], p.[UseFormula], p.[FIFOPrice], p.[LastFIFOPrice], p.[AVGPrice], p.[InventoryAccountNo],
    p.[SalesAccountNo], p.[SalesReturnAccountNo], p.[SalesItemDiscountAccountNo], p.[GoodsInTransitAccountNo], p.[COGSAccountNo],
    p.[PurchaseReturnAccountNo], p.[UnBilledGoodsAccountNo], p.[LastSalesPrice], p.[LastPurchasePrice], p.[QtyRI], p.[QtyDO],
    p.[QtyTransfer], p.[DefaultUnit], p.[BrandNo], p.[QtyShipped], p.[Weight], p.[ProductionAccountNo], p.[Duration], p.[QtyReceived],
    p.[QtyPO], p.[QtySO], p.[IsRecurring], b.[BrandName], p.[ActiveDays], p.[InventoryPartTypeNo], p.[FileName],
    p.[OpeningBalanceAccountNo], p.[OpeningWarehouseNo], p.[DiscountTypeNo], p.[POSOrderStatusNo], p.[TaxNo], x.[TaxName],
    x.[Description] AS [Expr1], x.[TaxValue], p.[SalesPriceTypeNo], p.[PurchasePriceTypeNo], p.[ProfitMargin], p.[LossMargin]
FROM [dbo].[Products] p
LEFT JOIN [dbo].[ProductTypes] t ON t.[ProductTypeNo] = p.[ProductTypeNo]
LEFT JOIN [dbo].[Categories] c ON c.[CategoryNo] = p.[CategoryNo]
LEFT JOIN [dbo].[Brands] b ON b.[BrandNo] = p.[BrandNo]
LEFT JOIN [dbo].[Taxs] x ON x.[TaxNo] = p.[TaxNo]
GO

CREATE VIEW [dbo].[ProductLanguageInherit]
AS
SELECT p.[ProductNo], p.[LanguageNo], p.[ProductName], l.[LanguageName]
FROM [dbo].[ProductLanguages] p
LEFT JOIN [dbo].[Languages] l ON l.[LanguageNo] = p.[LanguageNo]
GO

-- One row a serial number on a document line, from the lines' serial tables the documents save: DetailNo is the line,
-- RefNo the document, WarehouseNo the line's warehouse (the serial line's own where it has one).
CREATE VIEW [dbo].[ProductSerialNumberInheritView]
AS
SELECT d.[DetailNo], s.[ProductNo], s.[ProductSerialNumberID], d.[Qty], d.[ProductSerialNumberNo], d.[RefNo], d.[WarehouseNo]
FROM (SELECT x.[AdjustmentDetailNo] AS [DetailNo], x.[AdjustmentNo] AS [RefNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[AdjustmentSN] x LEFT JOIN [dbo].[AdjustmentDetails] l ON l.[AdjustmentDetailNo] = x.[AdjustmentDetailNo]
    UNION ALL SELECT x.[DeliveryOrderDetailNo], x.[DeliveryOrderNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[DeliveryOrderSN] x LEFT JOIN [dbo].[DeliveryOrderDetails] l ON l.[DeliveryOrderDetailNo] = x.[DeliveryOrderDetailNo]
    UNION ALL SELECT x.[ItemTransferInDetailNo], x.[ItemTransferInNo], x.[ProductSerialNumberNo], x.[Qty], NULL FROM [dbo].[ItemTransferInSN] x
    UNION ALL SELECT x.[ItemTransferOutDetailNo], x.[ItemTransferOutNo], x.[ProductSerialNumberNo], x.[Qty], NULL FROM [dbo].[ItemTransferOutSN] x
    UNION ALL SELECT x.[MaterialReleaseDetailNo], x.[MaterialReleaseNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[MaterialReleaseSN] x LEFT JOIN [dbo].[MaterialReleaseDetails] l ON l.[MaterialReleaseDetailNo] = x.[MaterialReleaseDetailNo]
    UNION ALL SELECT x.[MaterialResultDetailNo], x.[MaterialResultNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[MaterialResultSN] x LEFT JOIN [dbo].[MaterialResultDetails] l ON l.[MaterialResultDetailNo] = x.[MaterialResultDetailNo]
    UNION ALL SELECT x.[SalesDetailNo], x.[SalesNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[POSSN] x LEFT JOIN [dbo].[POSSalesDetails] l ON l.[SalesDetailNo] = x.[SalesDetailNo]
    UNION ALL SELECT x.[ProductionDetailNo], x.[ProductionNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[ProductionSN] x LEFT JOIN [dbo].[ProductionDetails] l ON l.[ProductionDetailNo] = x.[ProductionDetailNo]
    UNION ALL SELECT x.[ProductionResultNo], x.[ProductionNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[ProductionResultSN] x LEFT JOIN [dbo].[ProductionResults] l ON l.[ProductionResultNo] = x.[ProductionResultNo]
    UNION ALL SELECT x.[PurchaseOrderDetailNo], x.[PurchaseOrderNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[PurchaseOrderSN] x LEFT JOIN [dbo].[PurchaseOrderDetails] l ON l.[PurchaseOrderDetailNo] = x.[PurchaseOrderDetailNo]
    UNION ALL SELECT x.[PurchaseDetailNo], x.[PurchaseNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[PurchaseSN] x LEFT JOIN [dbo].[PurchaseDetails] l ON l.[PurchaseDetailNo] = x.[PurchaseDetailNo]
    UNION ALL SELECT x.[PurchaseReturnDetailNo], x.[PurchaseReturnNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[PurchaseReturnSN] x LEFT JOIN [dbo].[PurchaseReturnDetails] l ON l.[PurchaseReturnDetailNo] = x.[PurchaseReturnDetailNo]
    UNION ALL SELECT x.[ReceiptDetailNo], x.[ReceiptNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[ReceivedItemSN] x LEFT JOIN [dbo].[ReceivedItemDetails] l ON l.[ReceiptDetailNo] = x.[ReceiptDetailNo]
    UNION ALL SELECT x.[ReceivingDetailNo], x.[ReceivingNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[ReceivingSN] x LEFT JOIN [dbo].[ReceivingDetails] l ON l.[ReceivingDetailNo] = x.[ReceivingDetailNo]
    UNION ALL SELECT x.[SalesOrderDetailNo], x.[SalesOrderNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[SalesOrderSN] x LEFT JOIN [dbo].[SalesOrderDetails] l ON l.[SalesOrderDetailNo] = x.[SalesOrderDetailNo]
    UNION ALL SELECT x.[SalesDetailNo], x.[SalesNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[SalesSN] x LEFT JOIN [dbo].[SalesDetails] l ON l.[SalesDetailNo] = x.[SalesDetailNo]
    UNION ALL SELECT x.[SalesReturnDetailNo], x.[SalesReturnNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[SalesReturnSN] x LEFT JOIN [dbo].[SalesReturnDetails] l ON l.[SalesReturnDetailNo] = x.[SalesReturnDetailNo]
    UNION ALL SELECT x.[ServiceWorkOrderItemDetailNo], x.[ServiceWorkOrderNo], x.[ProductSerialNumberNo], x.[Qty], x.[WarehouseNo] FROM [dbo].[ServiceWorkOrderItemSN] x
    UNION ALL SELECT x.[ShippingDetailNo], x.[ShippingNo], x.[ProductSerialNumberNo], x.[Qty], l.[WarehouseNo] FROM [dbo].[ShippingSN] x LEFT JOIN [dbo].[ShippingDetails] l ON l.[ShippingDetailNo] = x.[ShippingDetailNo]
    UNION ALL SELECT x.[WarehouseTransferDetailNo], x.[WarehouseTransferNo], x.[ProductSerialNumberNo], x.[Qty], NULL FROM [dbo].[WarehouseTransferSN] x) d
INNER JOIN [dbo].[ProductSerialNumber] s ON s.[ProductSerialNumberNo] = d.[ProductSerialNumberNo]
GO

CREATE VIEW [dbo].[ProductSerialNumberView]
AS
SELECT s.[ProductSerialNumberID], s.[ProductNo], s.[Qty], s.[ExpiredDate], p.[ProductID], p.[ProductName], s.[RefNo],
    s.[ProductSerialNumberNo], s.[LastSalesPrice], s.[LastPurchasePrice], s.[QtyRI], s.[QtyDO], s.[QtyTransfer], s.[QtyShipped],
    s.[QtyReceived], s.[Qty] + s.[QtyRI] - s.[QtyDO] AS [QtyInHand], s.[QtyPO], s.[QtySO]
FROM [dbo].[ProductSerialNumber] s
LEFT JOIN [dbo].[Products] p ON p.[ProductNo] = s.[ProductNo]
GO

CREATE VIEW [dbo].[ProspectiveCustomerInherit]
AS
SELECT c.[ProspectiveCustomerNo], c.[ProspectiveCustomerName], c.[CompanyName], c.[Address], c.[BirthDate], c.[Phone], c.[HP], c.[Fax],
    c.[Email], c.[IsSuspended], c.[SalesmanNo], c.[RegionNo], c.[Description], c.[CreatedBy], c.[CreatedOn], c.[UpdateBy], c.[UpdateOn],
    c.[HP2], c.[HP3], s.[SalesmanName],
    (SELECT COUNT(*) FROM [dbo].[SalesmanAttendences] v WHERE v.[ProspectiveCustomerNo] = c.[ProspectiveCustomerNo]) AS [TotalVisit],
    l.[StartVisitDate] AS [Lastvisit], l.[ReasonStateName] AS [LastVisitStatus], l.[SalesmanName] AS [LastVIsitBy], r.[RegionName], r.[RegionID]
FROM [dbo].[ProspectiveCustomers] c
LEFT JOIN [dbo].[Salesman] s ON s.[SalesmanNo] = c.[SalesmanNo]
LEFT JOIN [dbo].[Regions] r ON r.[RegionNo] = c.[RegionNo]
OUTER APPLY (SELECT TOP 1 v.[StartVisitDate], rs.[ReasonStateName], vs.[SalesmanName] FROM [dbo].[SalesmanAttendences] v
    LEFT JOIN [dbo].[ResponseStates] rs ON rs.[ResponseStateNo] = v.[ResponseStateNo]
    LEFT JOIN [dbo].[Salesman] vs ON vs.[SalesmanNo] = v.[SalesmanNo]
    WHERE v.[ProspectiveCustomerNo] = c.[ProspectiveCustomerNo] ORDER BY v.[StartVisitDate] DESC) l
GO

CREATE VIEW [dbo].[SalesDetailInherit]
AS
SELECT d.[SalesDetailNo], d.[SalesNo], d.[SalesOrderNo], d.[SalesOrderDetailNo], d.[DeliveryOrderDetailNo], d.[DeliveryOrderNo], d.[ProductNo],
    d.[Qty], d.[QtyReturn], d.[ConvertionValue], d.[TotalQty], d.[UnitName], d.[COGSPrice], d.[Price], d.[IsTaxable], d.[Discount],
    d.[DiscountValue], d.[Total], d.[WarehouseNo], d.[Description], d.[SalesAccountNo], d.[COGSAccountNo], d.[InventoryAccountNo],
    d.[SalesItemDiscountAccountNo], s.[SalesDate], s.[SalesID], s.[CustomerName], c.[CustomerID], s.[CustomerNo], d.[QtyShipped],
    d.[ProductName], p.[ProductID], c.[RegionNo], r.[RegionName], r.[RegionID], d.[TherapystNo], t.[TherapystName], m.[SalesmanID],
    m.[SalesmanName], w.[WarehouseName], p.[CategoryNo], g.[LevelNo], s.[SalesmanNo]
FROM [dbo].[SalesDetails] d
LEFT JOIN [dbo].[Sales] s ON s.[SalesNo] = d.[SalesNo]
LEFT JOIN [dbo].[Customers] c ON c.[CustomerNo] = s.[CustomerNo]
LEFT JOIN [dbo].[Products] p ON p.[ProductNo] = d.[ProductNo]
LEFT JOIN [dbo].[Regions] r ON r.[RegionNo] = c.[RegionNo]
LEFT JOIN [dbo].[Therapysts] t ON t.[TherapystNo] = d.[TherapystNo]
LEFT JOIN [dbo].[Salesman] m ON m.[SalesmanNo] = s.[SalesmanNo]
LEFT JOIN [dbo].[Warehouses] w ON w.[WarehouseNo] = d.[WarehouseNo]
LEFT JOIN [dbo].[Categories] g ON g.[CategoryNo] = p.[CategoryNo]
GO

CREATE VIEW [dbo].[SalesInherit]
AS
SELECT s.[SalesNo], s.[SalesID], s.[SalesDate], t.[TermName], s.[ShipmentNo], sh.[ShipmentName], s.[ShipDate], s.[ShippingTypeNo],
    st.[ShippingTypeName], s.[CustomerNo], c.[CustomerID], s.[CurrencyConvertion], s.[SalesmanNo], m.[SalesmanID], m.[SalesmanName],
    s.[SubTotal], s.[Discount], s.[DiscountValue], s.[IsTaxable], s.[TaxNo], s.[PercentageTax], x.[TaxCode], x.[TaxName], s.[TaxValue],
    s.[Freight], s.[GrandTotal], s.[DP], s.[TotalPaid], s.[MustPay], s.[InvoiceStatusNo], s.[Description], s.[IsClosed], s.[CreatedBy],
    s.[CreatedOn], s.[UpdateBy], s.[ARAccountNo], s.[FreightAccountNo], s.[SalesTaxAccountNo], s.[SalesDiscountAccountNo],
    s.[RealizeAccountNo], s.[TotalPrint], s.[UpdateOn], s.[TermNo], s.[BankAccountNo], s.[CardNo], s.[PaidAmount], s.[TotalInstallment],
    s.[DueDate], s.[RecurringValue], s.[RecurringDate], s.[ServiceTaxNo], s.[PercentageServiceTax], s.[ServiceTax], s.[Interest],
    s.[TotalReturn], s.[ReconciledDate], s.[IsFullShipped], s.[IsUpdateQtyShipped], c.[RegionNo], r.[RegionID], r.[RegionName],
    s.[FeeAccountNo], s.[Fee], s.[CustomerName], s.[POSSalesNo], s.[RecurringSalesNo], s.[NoResi], s.[IsCancelRecurring], s.[RoomNo],
    s.[DateIn], s.[DateOut], s.[EstimatedDateOut], s.[TotalDuration], s.[Comments], s.[Ref], s.[HasValidate], s.[ValidateBy],
    s.[ValidateOn], c.[CurrencyNo], y.[CurrencyName]
FROM [dbo].[Sales] s
LEFT JOIN [dbo].[Customers] c ON c.[CustomerNo] = s.[CustomerNo]
LEFT JOIN [dbo].[Terms] t ON t.[TermNo] = s.[TermNo]
LEFT JOIN [dbo].[Currency] y ON y.[CurrencyNo] = c.[CurrencyNo]
LEFT JOIN [dbo].[Shipments] sh ON sh.[ShipmentNo] = s.[ShipmentNo]
LEFT JOIN [dbo].[ShippingTypes] st ON st.[ShippingTypeNo] = s.[ShippingTypeNo]
LEFT JOIN [dbo].[Salesman] m ON m.[SalesmanNo] = s.[SalesmanNo]
LEFT JOIN [dbo].[Taxs] x ON x.[TaxNo] = s.[TaxNo]
LEFT JOIN [dbo].[Regions] r ON r.[RegionNo] = c.[RegionNo]
GO

CREATE VIEW [dbo].[SalesmanAttendanceInherit]
AS
SELECT a.[StartVisitDate], a.[No], a.[EndVisitDate], a.[SalesmanNo], a.[ProspectiveCustomerNo], a.[Title], a.[Offering], a.[Responses],
    a.[ResponseStateNo], a.[RejectReasonNo], a.[RejectReasonRemarks], a.[CreatedBy], a.[CreatedOn], a.[UpdateBy], a.[UpdateOn],
    a.[FollowUpByNo], a.[AccompanyBy], a.[ExpectedNextVisitDate], s.[SalesmanName], c.[ProspectiveCustomerName], c.[CompanyName],
    j.[RejectReasonName], r.[ReasonStateName], f.[FollowUpByName],
    ISNULL(STUFF((SELECT ', ' + p.[ProductName] FROM [dbo].[SalesmanAttendenceProducts] o
        INNER JOIN [dbo].[Products] p ON p.[ProductNo] = o.[ProductNo]
        WHERE o.[SalesmanAttendanceNo] = a.[No] ORDER BY p.[ProductName] FOR XML PATH('')), 1, 2, ''), '') AS [OfferedProduct]
FROM [dbo].[SalesmanAttendences] a
LEFT JOIN [dbo].[ResponseStates] r ON r.[ResponseStateNo] = a.[ResponseStateNo]
LEFT JOIN [dbo].[Salesman] s ON s.[SalesmanNo] = a.[SalesmanNo]
LEFT JOIN [dbo].[ProspectiveCustomers] c ON c.[ProspectiveCustomerNo] = a.[ProspectiveCustomerNo]
LEFT JOIN [dbo].[RejectReasons] j ON j.[RejectReasonNo] = a.[RejectReasonNo]
LEFT JOIN [dbo].[FollowUpBy] f ON f.[FollowUpByNo] = a.[FollowUpByNo]
GO

CREATE VIEW [dbo].[SalesOrderDetailsInherit]
AS
SELECT o.[SalesOrderNo], o.[SalesOrderID], o.[OrderDate], o.[ExpectedDate], o.[TermNo], o.[ShipmentNo], o.[ShippingTypeNo], o.[ShipTo],
    o.[CustomerNo], c.[CustomerID], c.[CustomerName], d.[SalesOrderDetailNo], d.[ParentSalesOrderDetailNo], d.[ProductNo], d.[ProductName],
    d.[Qty], d.[ConvertionValue], d.[TotalQty], d.[QtyShipped], d.[UnitName], d.[Price], d.[IsTaxable], d.[Discount], d.[DiscountValue],
    d.[WarehouseNo], d.[Total], d.[Description], d.[IsClosed], sh.[ShipmentName], st.[ShippingTypeName], t.[TermName],
    o.[ProgressPercentage] AS [SalesOrderProgresspercentage], d.[ProgressPercentage] AS [productprogresspercentage], s.[OrderStatusName],
    ISNULL(CAST(o.[Description] AS VarChar(MAX)), '') AS [remarks]
FROM [dbo].[SalesOrderDetails] d
LEFT JOIN [dbo].[SalesOrder] o ON o.[SalesOrderNo] = d.[SalesOrderNo]
LEFT JOIN [dbo].[Customers] c ON c.[CustomerNo] = o.[CustomerNo]
LEFT JOIN [dbo].[Terms] t ON t.[TermNo] = o.[TermNo]
LEFT JOIN [dbo].[OrderStatus] s ON s.[OrderStatusNo] = o.[SOStatusNo]
LEFT JOIN [dbo].[Shipments] sh ON sh.[ShipmentNo] = o.[ShipmentNo]
LEFT JOIN [dbo].[ShippingTypes] st ON st.[ShippingTypeNo] = o.[ShippingTypeNo]
GO

CREATE VIEW [dbo].[SalesOrderInherit]
AS
SELECT o.[SalesOrderNo], o.[SalesOrderID], o.[OrderDate], o.[ExpectedDate], o.[ShipmentNo], sh.[ShipmentName], o.[ShippingTypeNo], o.[ShipTo],
    o.[CustomerNo], c.[CustomerID], c.[CustomerName], o.[CurrencyConvertion], o.[SubTotal], o.[Discount], o.[DiscountValue], o.[IsTaxable],
    o.[TaxNo], o.[PercentageTax], o.[TaxValue], o.[Freight], o.[GrandTotal], o.[Description], o.[SOStatusNo], o.[IsClosed], o.[TotalPrint],
    o.[CreatedBy], o.[CreatedOn], o.[UpdateBy], o.[UpdateOn], o.[TermNo], s.[OrderStatusName], o.[HasValidate], o.[ValidateBy],
    o.[ValidateOn], o.[ProgressPercentage]
FROM [dbo].[SalesOrder] o
LEFT JOIN [dbo].[Customers] c ON c.[CustomerNo] = o.[CustomerNo]
LEFT JOIN [dbo].[OrderStatus] s ON s.[OrderStatusNo] = o.[SOStatusNo]
LEFT JOIN [dbo].[Shipments] sh ON sh.[ShipmentNo] = o.[ShipmentNo]
GO

CREATE VIEW [dbo].[ServiceWorkOrderInherit]
AS
SELECT w.[ServiceWorkOrderNo], w.[ServiceWorkOrderID], w.[ServiceWorkOrderDate], w.[SalesmanNo], w.[CustomerNo], w.[Alias], w.[HP], w.[HP2],
    w.[Address], w.[Email], w.[CreatedBy], w.[CreatedOn], w.[UpdateBy], w.[UpdateOn], w.[ServiceWorkOrderTitle], w.[Remarks],
    w.[ServiceWorkOrderStatusNo], w.[TotalEstimatedDays], w.[TotalPrice], w.[LastRemarks], w.[SalesNo], w.[TicketNo],
    w.[CustomerDownPaymentNo], w.[ProductNo], w.[ProductSerialNumberNo], w.[ProductSerialNumberID], w.[TechnicianNo], m.[SalesmanName],
    c.[CustomerName], t.[TechnicianName], s.[ServiceWorkOrderStatusName], p.[ProductID], p.[ProductName], w.[TotalPrint],
    w.[TotalGeneratedFaktur], w.[JumlahHariIndent], w.[IndentDate], DATEADD(DAY, w.[JumlahHariIndent], w.[IndentDate]) AS [TanggalAkhirIndent],
    a.[SalesID], a.[SalesDate], k.[TicketID]
FROM [dbo].[ServiceWorkOrders] w
LEFT JOIN [dbo].[Customers] c ON c.[CustomerNo] = w.[CustomerNo]
LEFT JOIN [dbo].[ServiceWorkOrderStatus] s ON s.[ServiceWorkOrderStatusNo] = w.[ServiceWorkOrderStatusNo]
LEFT JOIN [dbo].[Salesman] m ON m.[SalesmanNo] = w.[SalesmanNo]
LEFT JOIN [dbo].[Technicians] t ON t.[TechnicianNo] = w.[TechnicianNo]
LEFT JOIN [dbo].[Products] p ON p.[ProductNo] = w.[ProductNo]
LEFT JOIN [dbo].[Sales] a ON a.[SalesNo] = w.[SalesNo]
LEFT JOIN [dbo].[Tickets] k ON k.[TicketNo] = w.[TicketNo]
GO

CREATE VIEW [dbo].[SupplierBankInherit]
AS
SELECT s.[SupplierNo], s.[BankNo], s.[BankAccountNo], s.[BankBranch], s.[BankAccountName], b.[BankName]
FROM [dbo].[SupplierBanks] s
LEFT JOIN [dbo].[Banks] b ON b.[BankNo] = s.[BankNo]
GO

CREATE VIEW [dbo].[TechnicianFieldReportInherit]
AS
SELECT f.[TechnicianFieldReportNo], f.[CustomerNo], f.[FieldReportDate], f.[JobTypeNo], f.[JobTitle], f.[JobDescription], f.[Question],
    f.[FileName], f.[ApprovedBy], f.[CreatedBy], f.[CreatedOn], f.[UpdateBy], f.[UpdateOn], j.[JobTypeName], c.[CustomerID], c.[CustomerName],
    c.[Address], c.[CompanyName], c.[BirthDate], c.[Phone], c.[HP], c.[Fax], c.[Email], c.[HP2], f.[ServiceWorkOrderNo], f.[TicketNo],
    k.[TicketID], w.[ServiceWorkOrderID], t.[TechnicianID], t.[TechnicianName]
FROM [dbo].[TechnicianFieldReports] f
LEFT JOIN [dbo].[Customers] c ON c.[CustomerNo] = f.[CustomerNo]
LEFT JOIN [dbo].[Technicians] t ON t.[TechnicianNo] = f.[TechnicianNo]
LEFT JOIN [dbo].[JobTypes] j ON j.[JobTypeNo] = f.[JobTypeNo]
LEFT JOIN [dbo].[Tickets] k ON k.[TicketNo] = f.[TicketNo]
LEFT JOIN [dbo].[ServiceWorkOrders] w ON w.[ServiceWorkOrderNo] = f.[ServiceWorkOrderNo]
GO

CREATE VIEW [dbo].[TicketDepartmentToInherit]
AS
SELECT t.[TicketNo], t.[ToTicketDepartmentNo], d.[TicketDepartmentName]
FROM [dbo].[TicketDepartmentTo] t
LEFT JOIN [dbo].[TicketDepartments] d ON d.[TicketDepartmentNo] = t.[ToTicketDepartmentNo]
GO

CREATE VIEW [dbo].[TicketFromDepartmentInherit]
AS
SELECT t.[TicketNo], t.[FromTicketDepartmentNo], d.[TicketDepartmentName]
FROM [dbo].[TicketFromDepartment] t
LEFT JOIN [dbo].[TicketDepartments] d ON d.[TicketDepartmentNo] = t.[FromTicketDepartmentNo]
GO

CREATE VIEW [dbo].[TicketInherit]
AS
SELECT t.[TicketNo], t.[TicketID], t.[CustomerNo], t.[TicketDate], t.[TicketStatusNo], t.[TicketCategoryNo], t.[TicketSubject], t.[TicketMessage],
    t.[TicketDays], t.[ExpiredDate], t.[CreatedBy], t.[CreatedOn], t.[UpdateBy], t.[UpdateOn], s.[TicketStatusName], g.[TicketCategoryName],
    c.[CustomerName], t.[ReadOn], t.[ReadBy], t.[IsRead], t.[PriorityNo], t.[TicketDestinationNo], t.[TicketFromNo], r.[PriorityName],
    t.[Email], t.[Alias], t.[Address], t.[HP2], t.[HP], t.[ProductSerialNumberID], t.[ProductSerialNumberNo], t.[ProductNo],
    t.[CustomerDownPaymentNo], d.[DPLeft], d.[IsChequeVoid], p.[ProductID], p.[ProductName],
    (SELECT TOP 1 e.[IsRead] FROM [dbo].[TicketReponses] e WHERE e.[TicketNo] = t.[TicketNo] ORDER BY e.[ReplyDate] DESC) AS [ResponseIsRead],
    (SELECT COUNT(*) FROM [dbo].[ServiceWorkOrders] w WHERE w.[TicketNo] = t.[TicketNo]) AS [ISProcess],
    (SELECT MAX(f.[TechnicianFieldReportNo]) FROM [dbo].[TechnicianFieldReports] f WHERE f.[TicketNo] = t.[TicketNo]) AS [TechnicianFieldReportNo]
FROM [dbo].[Tickets] t
LEFT JOIN [dbo].[Customers] c ON c.[CustomerNo] = t.[CustomerNo]
LEFT JOIN [dbo].[TicketCategories] g ON g.[TicketCategoryNo] = t.[TicketCategoryNo]
LEFT JOIN [dbo].[Priority] r ON r.[PriorityNo] = t.[PriorityNo]
LEFT JOIN [dbo].[TicketStatus] s ON s.[TicketStatusNo] = t.[TicketStatusNo]
LEFT JOIN [dbo].[CustomerDownPayments] d ON d.[CustomerDownPaymentNo] = t.[CustomerDownPaymentNo]
LEFT JOIN [dbo].[Products] p ON p.[ProductNo] = t.[ProductNo]
GO

-- One row a voucher on a document line: DetailNo is the line, RefNo the document.
CREATE VIEW [dbo].[VoucherInheritView]
AS
SELECT l.[DetailNo], v.[Amount], v.[CreatedOn], v.[CreatedBy], v.[ExpiredDate], v.[IsTaken], v.[IsUsed], l.[RefNo], v.[StartDate],
    v.[UpdateBy], v.[UpdateOn], v.[VoucherID], v.[VoucherNo]
FROM (SELECT [AdjustmentDetailNo] AS [DetailNo], [AdjustmentNo] AS [RefNo], [VoucherNo] FROM [dbo].[AdjustmentDetailVouchers]
    UNION ALL SELECT [SalesDetailNo], [SalesNo], [VoucherNo] FROM [dbo].[SalesDetailVouchers]
    UNION ALL SELECT [PurchaseDetailNo], [PurchaseNo], [VoucherNo] FROM [dbo].[PurchaseVouchers]) l
INNER JOIN [dbo].[Vouchers] v ON v.[VoucherNo] = l.[VoucherNo]
GO
