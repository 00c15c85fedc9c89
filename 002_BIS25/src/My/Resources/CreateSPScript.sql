-- Stored procedures that the code calls: the LINQ to SQL FunctionAttribute mappings of 001_ZENTAVIO (BisDataContext),
-- result sets in the order Query.SelectLoadDetailUsingSP reads them, and every name called with CommandType.StoredProcedure
-- (DBStoreProcedure), parameters as the callers pass them. CREATE OR ALTER lets the sync runs apply it to an existing database.

CREATE OR ALTER PROCEDURE [dbo].[CalculateAvgCOGS]
    @CurrentCOGSNo BigInt = NULL,
    @DeletedCOGSNo BigInt = NULL,
    @Kurs Decimal(18,5) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @ProductNo Char(10), @RefDate Date, @OrderNo Int, @PrevQtyLeft Decimal(18,5), @PrevCOGS Money;
    SELECT @ProductNo = [ProductNo], @RefDate = [RefDate], @OrderNo = [OrderNo], @PrevQtyLeft = ROUND([QtyLeft], 4), @PrevCOGS = ROUND([COGS], 4)
    FROM [dbo].[COGSAverage] WHERE [No] = @CurrentCOGSNo;
    IF @ProductNo IS NULL RETURN;
    DECLARE @No BigInt, @SourceNo TinyInt, @QtyIn Decimal(18,5), @QtyOut Decimal(18,5), @BasePrice Money, @TotalIn Money, @QtyLeft Decimal(18,5), @COGS Money;
    DECLARE NextCOGS CURSOR LOCAL FAST_FORWARD FOR
        SELECT [No], [SourceNo], ROUND([QtyIn], 4), ROUND([QtyOut], 4), [BasePrice], [TotalIn] FROM [dbo].[COGSAverage]
        WHERE [ProductNo] = @ProductNo AND [No] <> @CurrentCOGSNo AND [No] <> ISNULL(@DeletedCOGSNo, -1)
          AND ([RefDate] > @RefDate OR ([RefDate] = @RefDate AND [OrderNo] > @OrderNo))
        ORDER BY [RefDate], [OrderNo];
    OPEN NextCOGS;
    FETCH NEXT FROM NextCOGS INTO @No, @SourceNo, @QtyIn, @QtyOut, @BasePrice, @TotalIn;
    WHILE @@FETCH_STATUS = 0
    BEGIN
        SET @QtyLeft = ROUND(@PrevQtyLeft + @QtyIn - @QtyOut, 4);
        IF @QtyIn > 0
        BEGIN
            IF @QtyLeft = 0 SET @COGS = @PrevCOGS;
            ELSE IF @QtyLeft > 0
            BEGIN
                IF @SourceNo = 6
                BEGIN
                    SET @COGS = @PrevCOGS;
                    SET @BasePrice = @COGS;
                    SET @TotalIn = ROUND(@QtyIn * @COGS, 4);
                END
                ELSE IF @PrevQtyLeft < 0 SET @COGS = @QtyLeft * @BasePrice;
                ELSE SET @COGS = ROUND((@TotalIn + @PrevQtyLeft * @PrevCOGS) / @QtyLeft, 4);
            END
            ELSE SET @COGS = ROUND(@TotalIn / @QtyIn, 4);
        END
        ELSE SET @COGS = @PrevCOGS;
        SET @COGS = ROUND(@COGS, 4);
        UPDATE [dbo].[COGSAverage] SET [QtyLeft] = @QtyLeft, [COGS] = @COGS, [BasePrice] = ROUND(@BasePrice, 4), [TotalIn] = @TotalIn
        WHERE [No] = @No;
        SET @PrevQtyLeft = @QtyLeft;
        SET @PrevCOGS = @COGS;
        FETCH NEXT FROM NextCOGS INTO @No, @SourceNo, @QtyIn, @QtyOut, @BasePrice, @TotalIn;
    END
    CLOSE NextCOGS;
    DEALLOCATE NextCOGS;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[CalculateMaterialResult]
    @MRWorkOrderDetailNo Char(15) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @Released Money = (SELECT ISNULL(SUM([Total]), 0) FROM [dbo].[MaterialReleaseDetails] WHERE [WorkOrderDetailNo] = @MRWorkOrderDetailNo);
    DECLARE @Portions Decimal(18,5) = (SELECT SUM([Portion]) FROM [dbo].[MaterialResultDetails] WHERE [WorkOrderDetailNo] = @MRWorkOrderDetailNo);
    UPDATE [dbo].[MaterialResultDetails]
    SET [Total] = ROUND(@Released * [Portion] / NULLIF(@Portions, 0), 4),
        [COGSPrice] = ROUND(@Released * [Portion] / NULLIF(@Portions, 0) / NULLIF([TotalQty], 0), 5)
    WHERE [WorkOrderDetailNo] = @MRWorkOrderDetailNo AND @Portions <> 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteAdjustmentWithSP]
    @AdjNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UpdatedDetailProductNo VarChar(MAX) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[AdjustmentDetailCombinations] WHERE [AdjustmentNo] = @AdjNo;
    DELETE FROM [dbo].[AdjustmentDetailVouchers] WHERE [AdjustmentNo] = @AdjNo;
    DELETE FROM [dbo].[AdjustmentDetails] WHERE [AdjustmentNo] = @AdjNo;
    DELETE FROM [dbo].[AdjustmentSN] WHERE [AdjustmentNo] = @AdjNo;
    DELETE FROM [dbo].[Adjustment] WHERE [AdjustmentNo] = @AdjNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteBillOfMaterialWithSP]
    @BillOfMaterialNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[BillOfMaterialCost] WHERE [BillOfMaterialNo] = @BillOfMaterialNo;
    DELETE FROM [dbo].[BillOfMaterialDetails] WHERE [BillOfMaterialNo] = @BillOfMaterialNo;
    DELETE FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] = @BillOfMaterialNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteChangeSNWithSP]
    @ChangeSNNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[ChangeSNDetail] WHERE [ChangeSNNo] = @ChangeSNNo;
    DELETE FROM [dbo].[ChangeSN] WHERE [ChangeSNNo] = @ChangeSNNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteCustomerDPWithSP]
    @CustomerDPNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[CustomerDownPayments] WHERE [CustomerDownPaymentNo] = @CustomerDPNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteCustomerPaymentWithSP]
    @CustomerPaymentNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[CustomerPaymentDP] WHERE [CustomerPaymentNo] = @CustomerPaymentNo;
    DELETE FROM [dbo].[CustomerPaymentDetails] WHERE [CustomerPaymentNo] = @CustomerPaymentNo;
    DELETE FROM [dbo].[CustomerPaymentDiscounts] WHERE [CustomerPaymentNo] = @CustomerPaymentNo;
    DELETE FROM [dbo].[CustomerPayments] WHERE [CustomerPaymentNo] = @CustomerPaymentNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteDOWithSP]
    @DONo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[DeliveryOrderDetailCombinations] WHERE [DeliveryOrderNo] = @DONo;
    DELETE FROM [dbo].[DeliveryOrderDetails] WHERE [DeliveryOrderNo] = @DONo;
    DELETE FROM [dbo].[DeliveryOrderSN] WHERE [DeliveryOrderNo] = @DONo;
    DELETE FROM [dbo].[DeliveryOrders] WHERE [DeliveryOrderNo] = @DONo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteMaterialReleaseWithSP]
    @MaterialReleaseNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[MaterialReleaseDetailCombinations] WHERE [MaterialReleaseNo] = @MaterialReleaseNo;
    DELETE FROM [dbo].[MaterialReleaseDetails] WHERE [MaterialReleaseNo] = @MaterialReleaseNo;
    DELETE FROM [dbo].[MaterialReleaseSN] WHERE [MaterialReleaseNo] = @MaterialReleaseNo;
    DELETE FROM [dbo].[MaterialReleases] WHERE [MaterialReleaseNo] = @MaterialReleaseNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteMaterialResultWithSP]
    @MaterialResultNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[MaterialResultDetailCombinations] WHERE [MaterialResultNo] = @MaterialResultNo;
    DELETE FROM [dbo].[MaterialResultDetails] WHERE [MaterialResultNo] = @MaterialResultNo;
    DELETE FROM [dbo].[MaterialResultSN] WHERE [MaterialResultNo] = @MaterialResultNo;
    DELETE FROM [dbo].[MaterialResults] WHERE [MaterialResultNo] = @MaterialResultNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeletePOWithSP]
    @PONo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[PurchaseOrderDetailCombinations] WHERE [PurchaseOrderNo] = @PONo;
    DELETE FROM [dbo].[PurchaseOrderDetails] WHERE [PurchaseOrderNo] = @PONo;
    DELETE FROM [dbo].[PurchaseOrderSN] WHERE [PurchaseOrderNo] = @PONo;
    DELETE FROM [dbo].[PurchaseOrder] WHERE [PurchaseOrderNo] = @PONo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteProductionWithSP]
    @ProductionNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @Iscommit Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[ProductionDetailCombinations] WHERE [ProductionNo] = @ProductionNo;
    DELETE FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo;
    DELETE FROM [dbo].[ProductionExpenses] WHERE [ProductionNo] = @ProductionNo;
    DELETE FROM [dbo].[ProductionResultAccounts] WHERE [ProductionNo] = @ProductionNo;
    DELETE FROM [dbo].[ProductionResultCombinations] WHERE [ProductionNo] = @ProductionNo;
    DELETE FROM [dbo].[ProductionResultSN] WHERE [ProductionNo] = @ProductionNo;
    DELETE FROM [dbo].[ProductionResults] WHERE [ProductionNo] = @ProductionNo;
    DELETE FROM [dbo].[ProductionSN] WHERE [ProductionNo] = @ProductionNo;
    DELETE FROM [dbo].[Production] WHERE [ProductionNo] = @ProductionNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeletePurchaseRequisitionWithSP]
    @PRNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[PurchaseRequisitionDetails] WHERE [PurchaseRequisitionNo] = @PRNo;
    DELETE FROM [dbo].[PurchaseRequisitions] WHERE [PurchaseRequisitionNo] = @PRNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeletePurchaseReturnWithSP]
    @PurchaseReturnNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[PurchaseReturnDetailCombinations] WHERE [PurchaseReturnNo] = @PurchaseReturnNo;
    DELETE FROM [dbo].[PurchaseReturnDetails] WHERE [PurchaseReturnNo] = @PurchaseReturnNo;
    DELETE FROM [dbo].[PurchaseReturnSN] WHERE [PurchaseReturnNo] = @PurchaseReturnNo;
    DELETE FROM [dbo].[PurchaseReturns] WHERE [PurchaseReturnNo] = @PurchaseReturnNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeletePurchaseWithSP]
    @PurchaseNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[PurchaseDetailCombinations] WHERE [PurchaseNo] = @PurchaseNo;
    DELETE FROM [dbo].[PurchaseDetails] WHERE [PurchaseNo] = @PurchaseNo;
    DELETE FROM [dbo].[PurchaseDownPayments] WHERE [PurchaseNo] = @PurchaseNo;
    DELETE FROM [dbo].[PurchaseExpenses] WHERE [PurchaseNo] = @PurchaseNo;
    DELETE FROM [dbo].[PurchaseInstallments] WHERE [PurchaseNo] = @PurchaseNo;
    DELETE FROM [dbo].[PurchaseSN] WHERE [PurchaseNo] = @PurchaseNo;
    DELETE FROM [dbo].[PurchaseVouchers] WHERE [PurchaseNo] = @PurchaseNo;
    DELETE FROM [dbo].[Purchases] WHERE [PurchaseNo] = @PurchaseNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteReceiving2WithSP]
    @ReceivingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[Receivings2] WHERE [ReceivingNo] = @ReceivingNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteReceivingWithSP]
    @ReceivingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[ReceivingDetailCombinations] WHERE [ReceivingNo] = @ReceivingNo;
    DELETE FROM [dbo].[ReceivingDetails] WHERE [ReceivingNo] = @ReceivingNo;
    DELETE FROM [dbo].[ReceivingDetails2] WHERE [ReceivingNo] = @ReceivingNo;
    DELETE FROM [dbo].[ReceivingSN] WHERE [ReceivingNo] = @ReceivingNo;
    DELETE FROM [dbo].[Receivings] WHERE [ReceivingNo] = @ReceivingNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteRIWithSP]
    @RINo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[ReceivedItemDetailCombinations] WHERE [ReceiptNo] = @RINo;
    DELETE FROM [dbo].[ReceivedItemDetails] WHERE [ReceiptNo] = @RINo;
    DELETE FROM [dbo].[ReceivedItemSN] WHERE [ReceiptNo] = @RINo;
    DELETE FROM [dbo].[ReceivedItems] WHERE [ReceiptNo] = @RINo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteRoleWithSP]
    @ListRoleNo VarChar(MAX) = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Roles] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ',')) FOR XML RAW('Roles'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[RoleAccountAuthorizations] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleAccountType] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleAccountVerifications] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleAccounts] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleAdvanceReports] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleBranches] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleCategory] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleChat] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleCustomModules] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleCustomOtherModules] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleCustomReports] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleCustomerTypes] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleCustomers] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleKitchenCategories] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleModules] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleOtherModules] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleOtherSettings] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleProducts] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleReminders] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleReportCategories] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleReports] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleSMS] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleSupplierTypes] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[RoleSuppliers] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    DELETE FROM [dbo].[Roles] WHERE [RoleNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListRoleNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteSalesQuoatationWithSP]
    @SalesQuotationNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[SalesQuotationDetails] WHERE [SalesQuotationNo] = @SalesQuotationNo;
    DELETE FROM [dbo].[SalesQuotations] WHERE [SalesQuotationNo] = @SalesQuotationNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteSalesReturnWithSP]
    @SalesReturnNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[SalesReturnDetailCombinations] WHERE [SalesReturnNo] = @SalesReturnNo;
    DELETE FROM [dbo].[SalesReturnDetails] WHERE [SalesReturnNo] = @SalesReturnNo;
    DELETE FROM [dbo].[SalesReturnSN] WHERE [SalesReturnNo] = @SalesReturnNo;
    DELETE FROM [dbo].[SalesReturns] WHERE [SalesReturnNo] = @SalesReturnNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteSalesWithSP]
    @SalesNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @AutoCalcPoin Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[SalesDetailCombinations] WHERE [SalesNo] = @SalesNo;
    DELETE FROM [dbo].[SalesDetailVouchers] WHERE [SalesNo] = @SalesNo;
    DELETE FROM [dbo].[SalesDetails] WHERE [SalesNo] = @SalesNo;
    DELETE FROM [dbo].[SalesDownPayments] WHERE [SalesNo] = @SalesNo;
    DELETE FROM [dbo].[SalesGuest] WHERE [SalesNo] = @SalesNo;
    DELETE FROM [dbo].[SalesInformation] WHERE [SalesNo] = @SalesNo;
    DELETE FROM [dbo].[SalesInstallments] WHERE [SalesNo] = @SalesNo;
    DELETE FROM [dbo].[SalesPayments] WHERE [SalesNo] = @SalesNo;
    DELETE FROM [dbo].[SalesSN] WHERE [SalesNo] = @SalesNo;
    DELETE FROM [dbo].[Sales] WHERE [SalesNo] = @SalesNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteShipping2WithSP]
    @ShippingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[Shippings2] WHERE [ShippingNo] = @ShippingNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteShippingWithSP]
    @ShippingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[ShippingDetailCombinations] WHERE [ShippingNo] = @ShippingNo;
    DELETE FROM [dbo].[ShippingDetails] WHERE [ShippingNo] = @ShippingNo;
    DELETE FROM [dbo].[ShippingDetails2] WHERE [ShippingNo] = @ShippingNo;
    DELETE FROM [dbo].[ShippingSN] WHERE [ShippingNo] = @ShippingNo;
    DELETE FROM [dbo].[Shippings] WHERE [ShippingNo] = @ShippingNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteSOWithSP]
    @SalesOrderNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[SalesOrderDetailCombinations] WHERE [SalesOrderNo] = @SalesOrderNo;
    DELETE FROM [dbo].[SalesOrderDetails] WHERE [SalesOrderNo] = @SalesOrderNo;
    DELETE FROM [dbo].[SalesOrderDetailsInherit] WHERE [SalesOrderNo] = @SalesOrderNo;
    DELETE FROM [dbo].[SalesOrderSN] WHERE [SalesOrderNo] = @SalesOrderNo;
    DELETE FROM [dbo].[SalesOrder] WHERE [SalesOrderNo] = @SalesOrderNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteSupplierDPWithSP]
    @SupplierDPNO Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[SupplierDownPayments] WHERE [SupplierDownPaymentNo] = @SupplierDPNO;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteSupplierPaymentWithSP]
    @SupplierPaymentNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[SupplierPaymentDP] WHERE [SupplierPaymentNo] = @SupplierPaymentNo;
    DELETE FROM [dbo].[SupplierPaymentDetails] WHERE [SupplierPaymentNo] = @SupplierPaymentNo;
    DELETE FROM [dbo].[SupplierPaymentDiscounts] WHERE [SupplierPaymentNo] = @SupplierPaymentNo;
    DELETE FROM [dbo].[SupplierPayments] WHERE [SupplierPaymentNo] = @SupplierPaymentNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteWarehouseTransferWithSP]
    @WareHouseTransferNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[WarehouseTransferDetailCombinations] WHERE [WarehouseTransferNo] = @WareHouseTransferNo;
    DELETE FROM [dbo].[WarehouseTransferDetails] WHERE [WarehouseTransferNo] = @WareHouseTransferNo;
    DELETE FROM [dbo].[WarehouseTransferSN] WHERE [WarehouseTransferNo] = @WareHouseTransferNo;
    DELETE FROM [dbo].[WarehouseTransfers] WHERE [WarehouseTransferNo] = @WareHouseTransferNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[DeleteWorkOrderWithSP]
    @WorkOrderNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[WorkOrderCost] WHERE [WorkOrderNo] = @WorkOrderNo;
    DELETE FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderNo] = @WorkOrderNo;
    DELETE FROM [dbo].[WorkOrderMaterials] WHERE [WorkOrderNo] = @WorkOrderNo;
    DELETE FROM [dbo].[WorkOrders] WHERE [WorkOrderNo] = @WorkOrderNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[GETOldObjectXMLSP]
    @RefNo VarChar(100) = NULL,
    @SourceNo TinyInt = NULL,
    @XMLResult Xml = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    IF @SourceNo = 1 SET @XMLResult = (SELECT * FROM [dbo].[Adjustment] WHERE [AdjustmentNo] = @RefNo FOR XML RAW('Adjustment'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 2 SET @XMLResult = (SELECT * FROM [dbo].[Adjustment] WHERE [AdjustmentNo] = @RefNo FOR XML RAW('Adjustment'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 3 SET @XMLResult = (SELECT * FROM [dbo].[Purchases] WHERE [PurchaseNo] = @RefNo FOR XML RAW('Purchases'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 4 SET @XMLResult = (SELECT * FROM [dbo].[Sales] WHERE [SalesNo] = @RefNo FOR XML RAW('Sales'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 5 SET @XMLResult = (SELECT * FROM [dbo].[PurchaseReturns] WHERE [PurchaseReturnNo] = @RefNo FOR XML RAW('PurchaseReturns'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 6 SET @XMLResult = (SELECT * FROM [dbo].[SalesReturns] WHERE [SalesReturnNo] = @RefNo FOR XML RAW('SalesReturns'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 7 SET @XMLResult = (SELECT * FROM [dbo].[JournalVouchers] WHERE [JournalVoucherNo] = @RefNo FOR XML RAW('JournalVouchers'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 8 SET @XMLResult = (SELECT * FROM [dbo].[OtherPayments] WHERE [OtherPaymentNo] = @RefNo FOR XML RAW('OtherPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 9 SET @XMLResult = (SELECT * FROM [dbo].[OtherDeposit] WHERE [OtherDepositNo] = @RefNo FOR XML RAW('OtherDeposit'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 10 SET @XMLResult = (SELECT * FROM [dbo].[SupplierPayments] WHERE [SupplierPaymentNo] = @RefNo FOR XML RAW('SupplierPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 11 SET @XMLResult = (SELECT * FROM [dbo].[CustomerPayments] WHERE [CustomerPaymentNo] = @RefNo FOR XML RAW('CustomerPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 12 SET @XMLResult = (SELECT * FROM [dbo].[ReceivedItems] WHERE [ReceiptNo] = @RefNo FOR XML RAW('ReceivedItems'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 13 SET @XMLResult = (SELECT * FROM [dbo].[SupplierDownPayments] WHERE [SupplierDownPaymentNo] = @RefNo FOR XML RAW('SupplierDownPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 14 SET @XMLResult = (SELECT * FROM [dbo].[CustomerDownPayments] WHERE [CustomerDownPaymentNo] = @RefNo FOR XML RAW('CustomerDownPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 15 SET @XMLResult = (SELECT * FROM [dbo].[DeliveryOrders] WHERE [DeliveryOrderNo] = @RefNo FOR XML RAW('DeliveryOrders'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 16 SET @XMLResult = (SELECT * FROM [dbo].[FixedAssets] WHERE [FixedAssetNo] = @RefNo FOR XML RAW('FixedAssets'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 17 SET @XMLResult = (SELECT * FROM [dbo].[Recurrings] WHERE [RecurringNo] = @RefNo FOR XML RAW('Recurrings'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 18 SET @XMLResult = (SELECT * FROM [dbo].[ItemTransferIn] WHERE [ItemTransferInNo] = @RefNo FOR XML RAW('ItemTransferIn'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 19 SET @XMLResult = (SELECT * FROM [dbo].[ItemTransferOut] WHERE [ItemTransferOutNo] = @RefNo FOR XML RAW('ItemTransferOut'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 20 SET @XMLResult = (SELECT * FROM [dbo].[Production] WHERE [ProductionNo] = @RefNo FOR XML RAW('Production'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 21 SET @XMLResult = (SELECT * FROM [dbo].[MaterialReleases] WHERE [MaterialReleaseNo] = @RefNo FOR XML RAW('MaterialReleases'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 22 SET @XMLResult = (SELECT * FROM [dbo].[MaterialResults] WHERE [MaterialResultNo] = @RefNo FOR XML RAW('MaterialResults'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 24 SET @XMLResult = (SELECT * FROM [dbo].[LotterySchedules] WHERE [No] = @RefNo FOR XML RAW('LotterySchedules'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 25 SET @XMLResult = (SELECT * FROM [dbo].[Tickets] WHERE [TicketNo] = @RefNo FOR XML RAW('Tickets'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 27 SET @XMLResult = (SELECT * FROM [dbo].[SalesQuotations] WHERE [SalesQuotationNo] = @RefNo FOR XML RAW('SalesQuotations'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 28 SET @XMLResult = (SELECT * FROM [dbo].[SalesOrder] WHERE [SalesOrderNo] = @RefNo FOR XML RAW('SalesOrder'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 29 SET @XMLResult = (SELECT * FROM [dbo].[Shippings] WHERE [ShippingNo] = @RefNo FOR XML RAW('Shippings'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 30 SET @XMLResult = (SELECT * FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] = @RefNo FOR XML RAW('ServiceWorkOrders'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 31 SET @XMLResult = (SELECT * FROM [dbo].[TechnicianFieldReports] WHERE [TechnicianFieldReportNo] = @RefNo FOR XML RAW('TechnicianFieldReports'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 32 SET @XMLResult = (SELECT * FROM [dbo].[PurchaseOrder] WHERE [PurchaseOrderNo] = @RefNo FOR XML RAW('PurchaseOrder'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 33 SET @XMLResult = (SELECT * FROM [dbo].[ServiceWorkOrderConfirmations] WHERE [ServiceWorkOrderStatusConfirmationNo] = @RefNo FOR XML RAW('ServiceWorkOrderConfirmations'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 34 SET @XMLResult = (SELECT * FROM [dbo].[POSSales] WHERE [SalesNo] = @RefNo FOR XML RAW('POSSales'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 35 SET @XMLResult = (SELECT * FROM [dbo].[Products] WHERE [ProductNo] = @RefNo FOR XML RAW('Products'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 36 SET @XMLResult = (SELECT * FROM [dbo].[Suppliers] WHERE [SupplierNo] = @RefNo FOR XML RAW('Suppliers'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 37 SET @XMLResult = (SELECT * FROM [dbo].[Customers] WHERE [CustomerNo] = @RefNo FOR XML RAW('Customers'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 38 SET @XMLResult = (SELECT * FROM [dbo].[Products] WHERE [ProductNo] = @RefNo FOR XML RAW('Products'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 39 SET @XMLResult = (SELECT * FROM [dbo].[Products] WHERE [ProductNo] = @RefNo FOR XML RAW('Products'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 41 SET @XMLResult = (SELECT * FROM [dbo].[AdvanceReports] WHERE [AdvanceReportNo] = @RefNo FOR XML RAW('AdvanceReports'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 42 SET @XMLResult = (SELECT * FROM [dbo].[ChangeSN] WHERE [ChangeSNNo] = @RefNo FOR XML RAW('ChangeSN'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 43 SET @XMLResult = (SELECT * FROM [dbo].[CheckIn] WHERE [No] = @RefNo FOR XML RAW('CheckIn'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 44 SET @XMLResult = (SELECT * FROM [dbo].[LotteryWinners] WHERE [LotteryWinnerNo] = @RefNo FOR XML RAW('LotteryWinners'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 45 SET @XMLResult = (SELECT * FROM [dbo].[Lottery] WHERE [LotteryNo] = @RefNo FOR XML RAW('Lottery'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 46 SET @XMLResult = (SELECT * FROM [dbo].[TableReservations] WHERE [TableReservationNo] = @RefNo FOR XML RAW('TableReservations'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 47 SET @XMLResult = (SELECT * FROM [dbo].[SalesmanAttendences] WHERE [No] = @RefNo FOR XML RAW('SalesmanAttendences'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 48 SET @XMLResult = (SELECT * FROM [dbo].[Queue] WHERE [QueueNo] = @RefNo FOR XML RAW('Queue'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 49 SET @XMLResult = (SELECT * FROM [dbo].[RejectReasons] WHERE [RejectReasonNo] = @RefNo FOR XML RAW('RejectReasons'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 51 SET @XMLResult = (SELECT * FROM [dbo].[Salesman] WHERE [SalesmanNo] = @RefNo FOR XML RAW('Salesman'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 52 SET @XMLResult = (SELECT * FROM [dbo].[Attributes] WHERE [AttributeNo] = @RefNo FOR XML RAW('Attributes'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 53 SET @XMLResult = (SELECT * FROM [dbo].[FixedAssetTypes] WHERE [FixedAssetTypeNo] = @RefNo FOR XML RAW('FixedAssetTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 54 SET @XMLResult = (SELECT * FROM [dbo].[Budgets] WHERE [BudgetNo] = @RefNo FOR XML RAW('Budgets'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 55 SET @XMLResult = (SELECT * FROM [dbo].[Collectors] WHERE [CollectorNo] = @RefNo FOR XML RAW('Collectors'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 56 SET @XMLResult = (SELECT * FROM [dbo].[HistoryPoint] WHERE [HistoryPointNo] = @RefNo FOR XML RAW('HistoryPoint'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 57 SET @XMLResult = (SELECT * FROM [dbo].[SalesTeams] WHERE [SalesTeamNo] = @RefNo FOR XML RAW('SalesTeams'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 58 SET @XMLResult = (SELECT * FROM [dbo].[Warehouses] WHERE [WarehouseNo] = @RefNo FOR XML RAW('Warehouses'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 59 SET @XMLResult = (SELECT * FROM [dbo].[Taxs] WHERE [TaxNo] = @RefNo FOR XML RAW('Taxs'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 60 SET @XMLResult = (SELECT * FROM [dbo].[Terms] WHERE [TermNo] = @RefNo FOR XML RAW('Terms'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 61 SET @XMLResult = (SELECT * FROM [dbo].[Shipments] WHERE [ShipmentNo] = @RefNo FOR XML RAW('Shipments'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 62 SET @XMLResult = (SELECT * FROM [dbo].[CustomerTypes] WHERE [CustomerTypeNo] = @RefNo FOR XML RAW('CustomerTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 63 SET @XMLResult = (SELECT * FROM [dbo].[TransactionPointTypes] WHERE [TransactionPointTypeNo] = @RefNo FOR XML RAW('TransactionPointTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 64 SET @XMLResult = (SELECT * FROM [dbo].[PaymentMethods] WHERE [PaymentMethodNo] = @RefNo FOR XML RAW('PaymentMethods'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 65 SET @XMLResult = (SELECT * FROM [dbo].[SupplierTypes] WHERE [SupplierTypeNo] = @RefNo FOR XML RAW('SupplierTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 66 SET @XMLResult = (SELECT * FROM [dbo].[ProspectiveCustomers] WHERE [ProspectiveCustomerNo] = @RefNo FOR XML RAW('ProspectiveCustomers'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 67 SET @XMLResult = (SELECT * FROM [dbo].[Contacts] WHERE [ContactNo] = @RefNo FOR XML RAW('Contacts'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 68 SET @XMLResult = (SELECT * FROM [dbo].[Groups] WHERE [GroupNo] = @RefNo FOR XML RAW('Groups'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 69 SET @XMLResult = (SELECT * FROM [dbo].[CostCenters] WHERE [CostCenterNo] = @RefNo FOR XML RAW('CostCenters'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 70 SET @XMLResult = (SELECT * FROM [dbo].[Currency] WHERE [CurrencyNo] = @RefNo FOR XML RAW('Currency'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 71 SET @XMLResult = (SELECT * FROM [dbo].[TicketDepartments] WHERE [TicketDepartmentNo] = @RefNo FOR XML RAW('TicketDepartments'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 72 SET @XMLResult = (SELECT * FROM [dbo].[VoucherTypes] WHERE [VoucherTypeNo] = @RefNo FOR XML RAW('VoucherTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 73 SET @XMLResult = (SELECT * FROM [dbo].[TicketCategories] WHERE [TicketCategoryNo] = @RefNo FOR XML RAW('TicketCategories'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 74 SET @XMLResult = (SELECT * FROM [dbo].[Categories] WHERE [CategoryNo] = @RefNo FOR XML RAW('Categories'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 75 SET @XMLResult = (SELECT * FROM [dbo].[ConvertionCost] WHERE [ConvertionCostNo] = @RefNo FOR XML RAW('ConvertionCost'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 76 SET @XMLResult = (SELECT * FROM [dbo].[ProductionDepartments] WHERE [ProductionDepartmentNo] = @RefNo FOR XML RAW('ProductionDepartments'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 77 SET @XMLResult = (SELECT * FROM [dbo].[WorkOrders] WHERE [WorkOrderNo] = @RefNo FOR XML RAW('WorkOrders'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 78 SET @XMLResult = (SELECT * FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] = @RefNo FOR XML RAW('BillOfMaterials'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 79 SET @XMLResult = (SELECT * FROM [dbo].[Products] WHERE [ProductNo] = @RefNo FOR XML RAW('Products'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 80 SET @XMLResult = (SELECT * FROM [dbo].[SalesPriceSchedules] WHERE [No] = @RefNo FOR XML RAW('SalesPriceSchedules'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 81 SET @XMLResult = (SELECT * FROM [dbo].[PurchasePriceSchedules] WHERE [No] = @RefNo FOR XML RAW('PurchasePriceSchedules'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 82 SET @XMLResult = (SELECT * FROM [dbo].[Accounts] WHERE [AccountNo] = @RefNo FOR XML RAW('Accounts'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 83 SET @XMLResult = (SELECT * FROM [dbo].[Shippings2] WHERE [ShippingNo] = @RefNo FOR XML RAW('Shippings2'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 84 SET @XMLResult = (SELECT * FROM [dbo].[Receivings] WHERE [ReceivingNo] = @RefNo FOR XML RAW('Receivings'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 85 SET @XMLResult = (SELECT * FROM [dbo].[Receivings2] WHERE [ReceivingNo] = @RefNo FOR XML RAW('Receivings2'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 86 SET @XMLResult = (SELECT * FROM [dbo].[WarehouseTransfers] WHERE [WarehouseTransferNo] = @RefNo FOR XML RAW('WarehouseTransfers'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 88 SET @XMLResult = (SELECT * FROM [dbo].[Printers] WHERE [PrinterNo] = @RefNo FOR XML RAW('Printers'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 89 SET @XMLResult = (SELECT * FROM [dbo].[Prizes] WHERE [PrizeNo] = @RefNo FOR XML RAW('Prizes'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 90 SET @XMLResult = (SELECT * FROM [dbo].[SalesVouchers] WHERE [SalesVoucherNo] = @RefNo FOR XML RAW('SalesVouchers'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 91 SET @XMLResult = (SELECT * FROM [dbo].[Users] WHERE [UserName] = @RefNo FOR XML RAW('Users'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 92 SET @XMLResult = (SELECT * FROM [dbo].[Roles] WHERE [RoleNo] = @RefNo FOR XML RAW('Roles'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 93 SET @XMLResult = (SELECT * FROM [dbo].[ProductSerialNumber] WHERE [ProductSerialNumberNo] = @RefNo FOR XML RAW('ProductSerialNumber'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 94 SET @XMLResult = (SELECT * FROM [dbo].[PurchaseRequisitions] WHERE [PurchaseRequisitionNo] = @RefNo FOR XML RAW('PurchaseRequisitions'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 95 SET @XMLResult = (SELECT * FROM [dbo].[RoomReservations] WHERE [RoomReservationNo] = @RefNo FOR XML RAW('RoomReservations'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 96 SET @XMLResult = (SELECT * FROM [dbo].[Promo] WHERE [PromoNo] = @RefNo FOR XML RAW('Promo'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 97 SET @XMLResult = (SELECT * FROM [dbo].[Rooms] WHERE [RoomNo] = @RefNo FOR XML RAW('Rooms'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 98 SET @XMLResult = (SELECT * FROM [dbo].[Loker] WHERE [LokerNo] = @RefNo FOR XML RAW('Loker'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 99 SET @XMLResult = (SELECT * FROM [dbo].[Feedbacks] WHERE [FeedbackNo] = @RefNo FOR XML RAW('Feedbacks'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 100 SET @XMLResult = (SELECT * FROM [dbo].[Area] WHERE [AreaNo] = @RefNo FOR XML RAW('Area'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 101 SET @XMLResult = (SELECT * FROM [dbo].[Templates] WHERE [TemplateID] = @RefNo FOR XML RAW('Templates'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 102 SET @XMLResult = (SELECT * FROM [dbo].[Regions] WHERE [RegionNo] = @RefNo FOR XML RAW('Regions'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 103 SET @XMLResult = (SELECT * FROM [dbo].[Branches] WHERE [BranchNo] = @RefNo FOR XML RAW('Branches'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 104 SET @XMLResult = (SELECT * FROM [dbo].[Countries] WHERE [CountryNo] = @RefNo FOR XML RAW('Countries'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 105 SET @XMLResult = (SELECT * FROM [dbo].[Provinces] WHERE [ProvinceNo] = @RefNo FOR XML RAW('Provinces'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 106 SET @XMLResult = (SELECT * FROM [dbo].[Cities] WHERE [CityNo] = @RefNo FOR XML RAW('Cities'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 107 SET @XMLResult = (SELECT * FROM [dbo].[QueueDepartments] WHERE [QueueDepartmentNo] = @RefNo FOR XML RAW('QueueDepartments'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 108 SET @XMLResult = (SELECT * FROM [dbo].[RoomStatus] WHERE [RoomStatusNo] = @RefNo FOR XML RAW('RoomStatus'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 110 SET @XMLResult = (SELECT * FROM [dbo].[TherapystStatus] WHERE [TherapystStatusNo] = @RefNo FOR XML RAW('TherapystStatus'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 111 SET @XMLResult = (SELECT * FROM [dbo].[TableStatus] WHERE [TableStatusNo] = @RefNo FOR XML RAW('TableStatus'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 112 SET @XMLResult = (SELECT * FROM [dbo].[Technicians] WHERE [TechnicianNo] = @RefNo FOR XML RAW('Technicians'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 113 SET @XMLResult = (SELECT * FROM [dbo].[TechnicianTypes] WHERE [TechnicianTypeNo] = @RefNo FOR XML RAW('TechnicianTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 114 SET @XMLResult = (SELECT * FROM [dbo].[Brands] WHERE [BrandNo] = @RefNo FOR XML RAW('Brands'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 115 SET @XMLResult = (SELECT * FROM [dbo].[POSRequestInfo] WHERE [POSRequestInfoNo] = @RefNo FOR XML RAW('POSRequestInfo'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 116 SET @XMLResult = (SELECT * FROM [dbo].[ServiceHistory] WHERE [ServiceHistoryNo] = @RefNo FOR XML RAW('ServiceHistory'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 117 SET @XMLResult = (SELECT * FROM [dbo].[Therapysts] WHERE [TherapystNo] = @RefNo FOR XML RAW('Therapysts'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 118 SET @XMLResult = (SELECT * FROM [dbo].[Tables] WHERE [TableNo] = @RefNo FOR XML RAW('Tables'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 119 SET @XMLResult = (SELECT * FROM [dbo].[News] WHERE [NewsNo] = @RefNo FOR XML RAW('News'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 120 SET @XMLResult = (SELECT * FROM [dbo].[JournalTemplate] WHERE [JournalTemplateNo] = @RefNo FOR XML RAW('JournalTemplate'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 121 SET @XMLResult = (SELECT * FROM [dbo].[EFaktur] WHERE [SPTNo] = @RefNo FOR XML RAW('EFaktur'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 122 SET @XMLResult = (SELECT * FROM [dbo].[SPT] WHERE [SPTNo] = @RefNo FOR XML RAW('SPT'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 123 SET @XMLResult = (SELECT * FROM [dbo].[TicketFavourites] WHERE [No] = @RefNo FOR XML RAW('TicketFavourites'), BINARY BASE64, TYPE, ROOT('Root'));
    IF @SourceNo = 124 SET @XMLResult = (SELECT * FROM [dbo].[JobTypes] WHERE [JobTypeNo] = @RefNo FOR XML RAW('JobTypes'), BINARY BASE64, TYPE, ROOT('Root'));
END
GO

CREATE OR ALTER PROCEDURE [dbo].[InsertUserLog]
    @ActionNo Int = NULL,
    @UserName VarChar(50) = NULL,
    @RefNo VarChar(50) = NULL,
    @ID VarChar(250) = NULL,
    @SourceNo SmallInt = NULL,
    @ModuleName VarChar(MAX) = NULL,
    @VerifiedUser VarChar(100) = NULL,
    @OldObject Xml = NULL
AS
BEGIN
    SET NOCOUNT ON;
    INSERT INTO [dbo].[UserLogs] ([UserName], [LogTime], [ActionNo], [SourceNo], [ActionValue], [Description], [RefNo], [OldObject])
    VALUES (@UserName, GETDATE(), @ActionNo, @SourceNo, @ID,
        CASE @ActionNo WHEN 3 THEN 'Insert ' WHEN 4 THEN 'Update ' WHEN 5 THEN 'Delete ' ELSE '' END + ISNULL(@ModuleName, '')
            + ISNULL(' dengan No ' + @RefNo, '') + ISNULL(' dan ID ' + @ID, '')
            + ISNULL(' Verifikasi oleh ' + @VerifiedUser + ' ' + ISNULL(@ModuleName, ''), ''),
        @RefNo, @OldObject);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteAccountWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Accounts] WHERE [AccountNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Accounts'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[AccountHistories] WHERE [AccountNo] IN (SELECT [AccountNo] FROM [dbo].[Accounts] WHERE [AccountNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Accounts] WHERE [AccountNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteAdjustment]
    @AdjNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UpdatedDetailProductNo VarChar(MAX) = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Adjustment] WHERE [AdjustmentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@AdjNo, ',')) FOR XML RAW('Adjustment'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[AdjustmentDetailCombinations] WHERE [AdjustmentNo] IN (SELECT [AdjustmentNo] FROM [dbo].[Adjustment] WHERE [AdjustmentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@AdjNo, ',')));
    DELETE FROM [dbo].[AdjustmentDetailVouchers] WHERE [AdjustmentNo] IN (SELECT [AdjustmentNo] FROM [dbo].[Adjustment] WHERE [AdjustmentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@AdjNo, ',')));
    DELETE FROM [dbo].[AdjustmentDetails] WHERE [AdjustmentNo] IN (SELECT [AdjustmentNo] FROM [dbo].[Adjustment] WHERE [AdjustmentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@AdjNo, ',')));
    DELETE FROM [dbo].[AdjustmentSN] WHERE [AdjustmentNo] IN (SELECT [AdjustmentNo] FROM [dbo].[Adjustment] WHERE [AdjustmentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@AdjNo, ',')));
    DELETE FROM [dbo].[Adjustment] WHERE [AdjustmentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@AdjNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteAreaWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Area] WHERE CAST([AreaNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Area'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Area] WHERE CAST([AreaNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteAttributeWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Attributes] WHERE CAST([AttributeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Attributes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[AttributeDetails] WHERE [AttributeNo] IN (SELECT [AttributeNo] FROM [dbo].[Attributes] WHERE CAST([AttributeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Attributes] WHERE CAST([AttributeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteBillOfMaterialWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('BillOfMaterials'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[BillOfMaterialCost] WHERE [BillOfMaterialNo] IN (SELECT [BillOfMaterialNo] FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[BillOfMaterialDetails] WHERE [BillOfMaterialNo] IN (SELECT [BillOfMaterialNo] FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteBranchWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Branches] WHERE CAST([BranchNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Branches'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Branches] WHERE CAST([BranchNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteBrandWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Brands] WHERE CAST([BrandNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Brands'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Brands] WHERE CAST([BrandNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteBudgetWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Budgets] WHERE [BudgetNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Budgets'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[BudgetDetails] WHERE [BudgetNo] IN (SELECT [BudgetNo] FROM [dbo].[Budgets] WHERE [BudgetNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[BudgetPeriods] WHERE [BudgetNo] IN (SELECT [BudgetNo] FROM [dbo].[Budgets] WHERE [BudgetNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Budgets] WHERE [BudgetNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteCategoryWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Categories] WHERE CAST([CategoryNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Categories'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[CategoryLanguages] WHERE [CategoryNo] IN (SELECT [CategoryNo] FROM [dbo].[Categories] WHERE CAST([CategoryNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Categories] WHERE CAST([CategoryNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteChangeSNWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[ChangeSN] WHERE [ChangeSNNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('ChangeSN'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ChangeSNDetail] WHERE [ChangeSNNo] IN (SELECT [ChangeSNNo] FROM [dbo].[ChangeSN] WHERE [ChangeSNNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ChangeSN] WHERE [ChangeSNNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteCityWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Cities] WHERE CAST([CityNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Cities'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Cities] WHERE CAST([CityNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteCollectorWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Collectors] WHERE [CollectorNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Collectors'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Collectors] WHERE [CollectorNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteContactWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Contacts] WHERE CAST([ContactNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Contacts'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ContactGroups] WHERE [ContactNo] IN (SELECT [ContactNo] FROM [dbo].[Contacts] WHERE CAST([ContactNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Contacts] WHERE CAST([ContactNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteConvertionCostWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[ConvertionCost] WHERE [ConvertionCostNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('ConvertionCost'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ConvertionCost] WHERE [ConvertionCostNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteCostCenterWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[CostCenters] WHERE CAST([CostCenterNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('CostCenters'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[CostCenters] WHERE CAST([CostCenterNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteCountryWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Countries] WHERE CAST([CountryNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Countries'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Countries] WHERE CAST([CountryNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteCurrencyWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Currency] WHERE CAST([CurrencyNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Currency'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Currency] WHERE CAST([CurrencyNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteCustomerDPWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[CustomerDownPayments] WHERE [CustomerDownPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('CustomerDownPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[CustomerDownPayments] WHERE [CustomerDownPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteCustomerPaymentWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[CustomerPayments] WHERE [CustomerPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('CustomerPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[CustomerPaymentDP] WHERE [CustomerPaymentNo] IN (SELECT [CustomerPaymentNo] FROM [dbo].[CustomerPayments] WHERE [CustomerPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[CustomerPaymentDetails] WHERE [CustomerPaymentNo] IN (SELECT [CustomerPaymentNo] FROM [dbo].[CustomerPayments] WHERE [CustomerPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[CustomerPaymentDiscounts] WHERE [CustomerPaymentNo] IN (SELECT [CustomerPaymentNo] FROM [dbo].[CustomerPayments] WHERE [CustomerPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[CustomerPayments] WHERE [CustomerPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteCustomerTypeWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[CustomerTypes] WHERE CAST([CustomerTypeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('CustomerTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[CustomerTypes] WHERE CAST([CustomerTypeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteCustomerWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @IsMembershipSystem Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Customers] WHERE [CustomerNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Customers'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[CustomerDetails] WHERE [CustomerNo] IN (SELECT [CustomerNo] FROM [dbo].[Customers] WHERE [CustomerNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[CustomerFingers] WHERE [CustomerNo] IN (SELECT [CustomerNo] FROM [dbo].[Customers] WHERE [CustomerNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[CustomerLogs] WHERE [CustomerNo] IN (SELECT [CustomerNo] FROM [dbo].[Customers] WHERE [CustomerNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[CustomerWallets] WHERE [CustomerNo] IN (SELECT [CustomerNo] FROM [dbo].[Customers] WHERE [CustomerNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Customers] WHERE [CustomerNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteDOWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[DeliveryOrders] WHERE ([DeliveryOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [DeliveryOrderID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))) FOR XML RAW('DeliveryOrders'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[DeliveryOrderDetailCombinations] WHERE [DeliveryOrderNo] IN (SELECT [DeliveryOrderNo] FROM [dbo].[DeliveryOrders] WHERE ([DeliveryOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [DeliveryOrderID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[DeliveryOrderDetails] WHERE [DeliveryOrderNo] IN (SELECT [DeliveryOrderNo] FROM [dbo].[DeliveryOrders] WHERE ([DeliveryOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [DeliveryOrderID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[DeliveryOrderSN] WHERE [DeliveryOrderNo] IN (SELECT [DeliveryOrderNo] FROM [dbo].[DeliveryOrders] WHERE ([DeliveryOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [DeliveryOrderID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[DeliveryOrders] WHERE ([DeliveryOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [DeliveryOrderID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteEFakturWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[EFaktur] WHERE ([SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [SPTID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))) FOR XML RAW('EFaktur'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[EFakturPajakKeluar] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[EFaktur] WHERE ([SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [SPTID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[EFakturPajakMasuk] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[EFaktur] WHERE ([SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [SPTID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[EFaktur] WHERE ([SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [SPTID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteFeedbackWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Feedbacks] WHERE CAST([FeedbackNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Feedbacks'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Feedbacks] WHERE CAST([FeedbackNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteFixedAssetTypeWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[FixedAssetTypes] WHERE CAST([FixedAssetTypeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('FixedAssetTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[FixedAssetTypes] WHERE CAST([FixedAssetTypeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteFixedAssetWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[FixedAssets] WHERE ([FixedAssetNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [FixedAssetID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))) FOR XML RAW('FixedAssets'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[FixedAssetDetails] WHERE [FixedAssetNo] IN (SELECT [FixedAssetNo] FROM [dbo].[FixedAssets] WHERE ([FixedAssetNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [FixedAssetID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[FixedAssets] WHERE ([FixedAssetNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [FixedAssetID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteGroupWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Groups] WHERE CAST([GroupNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Groups'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Groups] WHERE CAST([GroupNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteHistoryPointWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[HistoryPoint] WHERE CAST([HistoryPointNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('HistoryPoint'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[HistoryPoint] WHERE CAST([HistoryPointNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteItemTransferInWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[ItemTransferIn] WHERE [ItemTransferInNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('ItemTransferIn'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ItemTransferInDetailCombinations] WHERE [ItemTransferInNo] IN (SELECT [ItemTransferInNo] FROM [dbo].[ItemTransferIn] WHERE [ItemTransferInNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ItemTransferInDetails] WHERE [ItemTransferInNo] IN (SELECT [ItemTransferInNo] FROM [dbo].[ItemTransferIn] WHERE [ItemTransferInNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ItemTransferInSN] WHERE [ItemTransferInNo] IN (SELECT [ItemTransferInNo] FROM [dbo].[ItemTransferIn] WHERE [ItemTransferInNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ItemTransferIn] WHERE [ItemTransferInNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteItemTransferOutWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[ItemTransferOut] WHERE [ItemTransferOutNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('ItemTransferOut'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ItemTransferOutDetailCombinations] WHERE [ItemTransferOutNo] IN (SELECT [ItemTransferOutNo] FROM [dbo].[ItemTransferOut] WHERE [ItemTransferOutNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ItemTransferOutDetails] WHERE [ItemTransferOutNo] IN (SELECT [ItemTransferOutNo] FROM [dbo].[ItemTransferOut] WHERE [ItemTransferOutNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ItemTransferOutSN] WHERE [ItemTransferOutNo] IN (SELECT [ItemTransferOutNo] FROM [dbo].[ItemTransferOut] WHERE [ItemTransferOutNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ItemTransferOut] WHERE [ItemTransferOutNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteJobTypeWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    DELETE FROM [dbo].[JobTypes] WHERE CAST([JobTypeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteJournalTemplateWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[JournalTemplate] WHERE CAST([JournalTemplateNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('JournalTemplate'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[JournalTemplateDetails] WHERE [JournalTemplateNo] IN (SELECT [JournalTemplateNo] FROM [dbo].[JournalTemplate] WHERE CAST([JournalTemplateNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[JournalTemplate] WHERE CAST([JournalTemplateNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteJournalVoucherWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[JournalVouchers] WHERE [JournalVoucherNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('JournalVouchers'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[JournalVoucherDetails] WHERE [JournalVoucherNo] IN (SELECT [JournalVoucherNo] FROM [dbo].[JournalVouchers] WHERE [JournalVoucherNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[JournalVoucherImages] WHERE [JournalVoucherNo] IN (SELECT [JournalVoucherNo] FROM [dbo].[JournalVouchers] WHERE [JournalVoucherNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[JournalVouchers] WHERE [JournalVoucherNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteLokerStatusWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[LokerStatus] WHERE CAST([LokerStatusNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('LokerStatus'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[LokerStatus] WHERE CAST([LokerStatusNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteLokerWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Loker] WHERE CAST([LokerNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Loker'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Loker] WHERE CAST([LokerNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteLotteryScheduleWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[LotterySchedules] WHERE CAST([No] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('LotterySchedules'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[LotterySchedules] WHERE CAST([No] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteMaterialRelease]
    @MaterialReleaseNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[MaterialReleases] WHERE [MaterialReleaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@MaterialReleaseNo, ',')) FOR XML RAW('MaterialReleases'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[MaterialReleaseDetailCombinations] WHERE [MaterialReleaseNo] IN (SELECT [MaterialReleaseNo] FROM [dbo].[MaterialReleases] WHERE [MaterialReleaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@MaterialReleaseNo, ',')));
    DELETE FROM [dbo].[MaterialReleaseDetails] WHERE [MaterialReleaseNo] IN (SELECT [MaterialReleaseNo] FROM [dbo].[MaterialReleases] WHERE [MaterialReleaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@MaterialReleaseNo, ',')));
    DELETE FROM [dbo].[MaterialReleaseSN] WHERE [MaterialReleaseNo] IN (SELECT [MaterialReleaseNo] FROM [dbo].[MaterialReleases] WHERE [MaterialReleaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@MaterialReleaseNo, ',')));
    DELETE FROM [dbo].[MaterialReleases] WHERE [MaterialReleaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@MaterialReleaseNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteMaterialResult]
    @MaterialResultNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[MaterialResults] WHERE [MaterialResultNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@MaterialResultNo, ',')) FOR XML RAW('MaterialResults'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[MaterialResultDetailCombinations] WHERE [MaterialResultNo] IN (SELECT [MaterialResultNo] FROM [dbo].[MaterialResults] WHERE [MaterialResultNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@MaterialResultNo, ',')));
    DELETE FROM [dbo].[MaterialResultDetails] WHERE [MaterialResultNo] IN (SELECT [MaterialResultNo] FROM [dbo].[MaterialResults] WHERE [MaterialResultNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@MaterialResultNo, ',')));
    DELETE FROM [dbo].[MaterialResultSN] WHERE [MaterialResultNo] IN (SELECT [MaterialResultNo] FROM [dbo].[MaterialResults] WHERE [MaterialResultNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@MaterialResultNo, ',')));
    DELETE FROM [dbo].[MaterialResults] WHERE [MaterialResultNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@MaterialResultNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteNewsWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[News] WHERE CAST([NewsNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('News'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[NewsDetails] WHERE [NewsNo] IN (SELECT [NewsNo] FROM [dbo].[News] WHERE CAST([NewsNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[NewsSourceDetail] WHERE [NewsNo] IN (SELECT [NewsNo] FROM [dbo].[News] WHERE CAST([NewsNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[News] WHERE CAST([NewsNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteOtherDepositWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[OtherDeposit] WHERE [OtherDepositNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('OtherDeposit'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[OtherDepositDetails] WHERE [OtherDepositNo] IN (SELECT [OtherDepositNo] FROM [dbo].[OtherDeposit] WHERE [OtherDepositNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[OtherDepositImages] WHERE [OtherDepositNo] IN (SELECT [OtherDepositNo] FROM [dbo].[OtherDeposit] WHERE [OtherDepositNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[OtherDeposit] WHERE [OtherDepositNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteOtherPaymentWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[OtherPayments] WHERE ([OtherPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [OtherPaymentID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))) FOR XML RAW('OtherPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[OtherPaymentDetails] WHERE [OtherPaymentNo] IN (SELECT [OtherPaymentNo] FROM [dbo].[OtherPayments] WHERE ([OtherPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [OtherPaymentID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[OtherPaymentImages] WHERE [OtherPaymentNo] IN (SELECT [OtherPaymentNo] FROM [dbo].[OtherPayments] WHERE ([OtherPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [OtherPaymentID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[OtherPayments] WHERE ([OtherPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [OtherPaymentID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeletePaymentMethodeWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[PaymentMethods] WHERE CAST([PaymentMethodNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('PaymentMethods'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PaymentMethodDiscountCategories] WHERE [PaymentMethodNo] IN (SELECT [PaymentMethodNo] FROM [dbo].[PaymentMethods] WHERE CAST([PaymentMethodNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[PaymentMethods] WHERE CAST([PaymentMethodNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeletePOWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[PurchaseOrder] WHERE [PurchaseOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('PurchaseOrder'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PurchaseOrderDetailCombinations] WHERE [PurchaseOrderNo] IN (SELECT [PurchaseOrderNo] FROM [dbo].[PurchaseOrder] WHERE [PurchaseOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[PurchaseOrderDetails] WHERE [PurchaseOrderNo] IN (SELECT [PurchaseOrderNo] FROM [dbo].[PurchaseOrder] WHERE [PurchaseOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[PurchaseOrderSN] WHERE [PurchaseOrderNo] IN (SELECT [PurchaseOrderNo] FROM [dbo].[PurchaseOrder] WHERE [PurchaseOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[PurchaseOrder] WHERE [PurchaseOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeletePrinterWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Printers] WHERE CAST([PrinterNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Printers'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Printers] WHERE CAST([PrinterNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeletePrizeWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Prizes] WHERE CAST([PrizeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Prizes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Prizes] WHERE CAST([PrizeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteProductiomDepartmentWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[ProductionDepartments] WHERE CAST([ProductionDepartmentNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('ProductionDepartments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ProductionDepartments] WHERE CAST([ProductionDepartmentNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteProduction]
    @ProductionNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @Iscommit Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Production] WHERE [ProductionNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ProductionNo, ',')) FOR XML RAW('Production'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ProductionDetailCombinations] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE [ProductionNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ProductionNo, ',')));
    DELETE FROM [dbo].[ProductionDetails] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE [ProductionNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ProductionNo, ',')));
    DELETE FROM [dbo].[ProductionExpenses] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE [ProductionNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ProductionNo, ',')));
    DELETE FROM [dbo].[ProductionResultAccounts] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE [ProductionNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ProductionNo, ',')));
    DELETE FROM [dbo].[ProductionResultCombinations] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE [ProductionNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ProductionNo, ',')));
    DELETE FROM [dbo].[ProductionResultSN] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE [ProductionNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ProductionNo, ',')));
    DELETE FROM [dbo].[ProductionResults] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE [ProductionNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ProductionNo, ',')));
    DELETE FROM [dbo].[ProductionSN] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE [ProductionNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ProductionNo, ',')));
    DELETE FROM [dbo].[Production] WHERE [ProductionNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ProductionNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteProductSerialNumberWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[ProductSerialNumber] WHERE ([ProductSerialNumberNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [ProductSerialNumberID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))) FOR XML RAW('ProductSerialNumber'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ProductSerialNumberDetails] WHERE [ProductSerialNumberNo] IN (SELECT [ProductSerialNumberNo] FROM [dbo].[ProductSerialNumber] WHERE ([ProductSerialNumberNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [ProductSerialNumberID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[ProductSerialNumberWarehouse] WHERE [ProductSerialNumberNo] IN (SELECT [ProductSerialNumberNo] FROM [dbo].[ProductSerialNumber] WHERE ([ProductSerialNumberNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [ProductSerialNumberID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[ProductSerialNumber] WHERE ([ProductSerialNumberNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [ProductSerialNumberID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteProductWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Products'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ProductCombinationDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ProductCombinationHistories] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ProductCombinations] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ProductCustomerTypes] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ProductLanguages] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ProductPhotos] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeletePromoWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Promo] WHERE CAST([PromoNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Promo'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PromoDetails] WHERE [PromoNo] IN (SELECT [PromoNo] FROM [dbo].[Promo] WHERE CAST([PromoNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Promo] WHERE CAST([PromoNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteProspectiveCustomerWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[ProspectiveCustomers] WHERE CAST([ProspectiveCustomerNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('ProspectiveCustomers'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ProspectiveCustomers] WHERE CAST([ProspectiveCustomerNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteProvinceWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Provinces] WHERE CAST([ProvinceNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Provinces'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Provinces] WHERE CAST([ProvinceNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeletePurchase]
    @PurchaseNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Purchases] WHERE [PurchaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@PurchaseNo, ',')) FOR XML RAW('Purchases'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PurchaseDetailCombinations] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE [PurchaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@PurchaseNo, ',')));
    DELETE FROM [dbo].[PurchaseDetails] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE [PurchaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@PurchaseNo, ',')));
    DELETE FROM [dbo].[PurchaseDownPayments] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE [PurchaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@PurchaseNo, ',')));
    DELETE FROM [dbo].[PurchaseExpenses] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE [PurchaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@PurchaseNo, ',')));
    DELETE FROM [dbo].[PurchaseInstallments] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE [PurchaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@PurchaseNo, ',')));
    DELETE FROM [dbo].[PurchaseSN] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE [PurchaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@PurchaseNo, ',')));
    DELETE FROM [dbo].[PurchaseVouchers] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE [PurchaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@PurchaseNo, ',')));
    DELETE FROM [dbo].[Purchases] WHERE [PurchaseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@PurchaseNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeletePurchasePriceScheduleWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[PurchasePriceSchedules] WHERE CAST([No] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('PurchasePriceSchedules'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PurchasePriceSchedules] WHERE CAST([No] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeletePurchaseRequisitionWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[PurchaseRequisitions] WHERE [PurchaseRequisitionNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('PurchaseRequisitions'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PurchaseRequisitionDetails] WHERE [PurchaseRequisitionNo] IN (SELECT [PurchaseRequisitionNo] FROM [dbo].[PurchaseRequisitions] WHERE [PurchaseRequisitionNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[PurchaseRequisitions] WHERE [PurchaseRequisitionNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeletePurchaseReturnWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[PurchaseReturns] WHERE [PurchaseReturnNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('PurchaseReturns'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PurchaseReturnDetailCombinations] WHERE [PurchaseReturnNo] IN (SELECT [PurchaseReturnNo] FROM [dbo].[PurchaseReturns] WHERE [PurchaseReturnNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[PurchaseReturnDetails] WHERE [PurchaseReturnNo] IN (SELECT [PurchaseReturnNo] FROM [dbo].[PurchaseReturns] WHERE [PurchaseReturnNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[PurchaseReturnSN] WHERE [PurchaseReturnNo] IN (SELECT [PurchaseReturnNo] FROM [dbo].[PurchaseReturns] WHERE [PurchaseReturnNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[PurchaseReturns] WHERE [PurchaseReturnNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteQueueDepartmentWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[QueueDepartments] WHERE CAST([QueueDepartmentNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('QueueDepartments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[QueueDepartments] WHERE CAST([QueueDepartmentNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteQueueWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Queue] WHERE CAST([QueueNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Queue'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Queue] WHERE CAST([QueueNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteReceiving2WithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Receivings2] WHERE [ReceivingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Receivings2'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Receivings2] WHERE [ReceivingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteReceivingWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Receivings] WHERE [ReceivingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Receivings'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ReceivingDetailCombinations] WHERE [ReceivingNo] IN (SELECT [ReceivingNo] FROM [dbo].[Receivings] WHERE [ReceivingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ReceivingDetails] WHERE [ReceivingNo] IN (SELECT [ReceivingNo] FROM [dbo].[Receivings] WHERE [ReceivingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ReceivingDetails2] WHERE [ReceivingNo] IN (SELECT [ReceivingNo] FROM [dbo].[Receivings] WHERE [ReceivingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ReceivingSN] WHERE [ReceivingNo] IN (SELECT [ReceivingNo] FROM [dbo].[Receivings] WHERE [ReceivingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Receivings] WHERE [ReceivingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteRecurringWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Recurrings] WHERE [RecurringNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Recurrings'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[RecurringDetails] WHERE [RecurringNo] IN (SELECT [RecurringNo] FROM [dbo].[Recurrings] WHERE [RecurringNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Recurrings] WHERE [RecurringNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteRegionWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Regions] WHERE (CAST([RegionNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [RegionID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))) FOR XML RAW('Regions'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Regions] WHERE (CAST([RegionNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [RegionID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteRejectReasonWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[RejectReasons] WHERE CAST([RejectReasonNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('RejectReasons'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[RejectReasons] WHERE CAST([RejectReasonNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteRequestInfoWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[POSRequestInfo] WHERE CAST([POSRequestInfoNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('POSRequestInfo'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[POSRequestInfo] WHERE CAST([POSRequestInfoNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteRIWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[ReceivedItems] WHERE [ReceiptNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('ReceivedItems'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ReceivedItemDetailCombinations] WHERE [ReceiptNo] IN (SELECT [ReceiptNo] FROM [dbo].[ReceivedItems] WHERE [ReceiptNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ReceivedItemDetails] WHERE [ReceiptNo] IN (SELECT [ReceiptNo] FROM [dbo].[ReceivedItems] WHERE [ReceiptNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ReceivedItemSN] WHERE [ReceiptNo] IN (SELECT [ReceiptNo] FROM [dbo].[ReceivedItems] WHERE [ReceiptNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ReceivedItems] WHERE [ReceiptNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteRoomReservationWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[RoomReservations] WHERE CAST([RoomReservationNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('RoomReservations'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[RoomReservations] WHERE CAST([RoomReservationNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteRoomStatusWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[RoomStatus] WHERE CAST([RoomStatusNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('RoomStatus'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[RoomStatus] WHERE CAST([RoomStatusNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteRoomWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Rooms] WHERE CAST([RoomNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Rooms'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[RoomAdditionalPriceLevels] WHERE [RoomNo] IN (SELECT [RoomNo] FROM [dbo].[Rooms] WHERE CAST([RoomNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[RoomCleaningHistories] WHERE [RoomNo] IN (SELECT [RoomNo] FROM [dbo].[Rooms] WHERE CAST([RoomNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Rooms] WHERE CAST([RoomNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSales]
    @SalesNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @AutoCalcPoin Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Sales] WHERE [SalesNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@SalesNo, ',')) FOR XML RAW('Sales'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesDetailCombinations] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE [SalesNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@SalesNo, ',')));
    DELETE FROM [dbo].[SalesDetailVouchers] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE [SalesNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@SalesNo, ',')));
    DELETE FROM [dbo].[SalesDetails] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE [SalesNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@SalesNo, ',')));
    DELETE FROM [dbo].[SalesDownPayments] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE [SalesNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@SalesNo, ',')));
    DELETE FROM [dbo].[SalesGuest] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE [SalesNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@SalesNo, ',')));
    DELETE FROM [dbo].[SalesInformation] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE [SalesNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@SalesNo, ',')));
    DELETE FROM [dbo].[SalesInstallments] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE [SalesNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@SalesNo, ',')));
    DELETE FROM [dbo].[SalesPayments] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE [SalesNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@SalesNo, ',')));
    DELETE FROM [dbo].[SalesSN] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE [SalesNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@SalesNo, ',')));
    DELETE FROM [dbo].[Sales] WHERE [SalesNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@SalesNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSalesmanAttendanceWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[SalesmanAttendences] WHERE CAST([No] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('SalesmanAttendences'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesmanAttendences] WHERE CAST([No] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSalesmanWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Salesman] WHERE [SalesmanNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Salesman'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Salesman] WHERE [SalesmanNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSalesPriceScheduleWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[SalesPriceSchedules] WHERE CAST([No] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('SalesPriceSchedules'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesPriceSchedules] WHERE CAST([No] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSalesQuotationWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[SalesQuotations] WHERE ([SalesQuotationNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [SalesQuotationID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))) FOR XML RAW('SalesQuotations'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesQuotationDetails] WHERE [SalesQuotationNo] IN (SELECT [SalesQuotationNo] FROM [dbo].[SalesQuotations] WHERE ([SalesQuotationNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [SalesQuotationID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[SalesQuotations] WHERE ([SalesQuotationNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [SalesQuotationID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSalesReturnWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UpdatedDet VarChar(MAX) = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[SalesReturns] WHERE [SalesReturnNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('SalesReturns'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesReturnDetailCombinations] WHERE [SalesReturnNo] IN (SELECT [SalesReturnNo] FROM [dbo].[SalesReturns] WHERE [SalesReturnNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SalesReturnDetails] WHERE [SalesReturnNo] IN (SELECT [SalesReturnNo] FROM [dbo].[SalesReturns] WHERE [SalesReturnNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SalesReturnSN] WHERE [SalesReturnNo] IN (SELECT [SalesReturnNo] FROM [dbo].[SalesReturns] WHERE [SalesReturnNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SalesReturns] WHERE [SalesReturnNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSalesTeamWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[SalesTeams] WHERE CAST([SalesTeamNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('SalesTeams'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesTeams] WHERE CAST([SalesTeamNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSalesVoucherWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[SalesVouchers] WHERE [SalesVoucherNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('SalesVouchers'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesVoucherDetails] WHERE [SalesVoucherNo] IN (SELECT [SalesVoucherNo] FROM [dbo].[SalesVouchers] WHERE [SalesVoucherNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SalesVouchers] WHERE [SalesVoucherNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteServiceHistoryWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[ServiceHistory] WHERE [ServiceHistoryNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('ServiceHistory'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ServiceHistoryDetails] WHERE [ServiceHistoryNo] IN (SELECT [ServiceHistoryNo] FROM [dbo].[ServiceHistory] WHERE [ServiceHistoryNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ServiceHistory] WHERE [ServiceHistoryNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteServiceWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Services] WHERE [ServiceNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Services'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Services] WHERE [ServiceNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteServiceWorkOrderWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('ServiceWorkOrders'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ServiceWorkOrderCalling] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ServiceWorkOrderComments] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ServiceWorkOrderConfirmations] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ServiceWorkOrderDetails] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ServiceWorkOrderFiles] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ServiceWorkOrderItemCombinations] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ServiceWorkOrderItemDetails] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ServiceWorkOrderItemSN] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ServiceWorkOrderReminders] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ServiceWorkOrderTechnicians] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteShipmentWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Shipments] WHERE CAST([ShipmentNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Shipments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Shipments] WHERE CAST([ShipmentNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteShipping2WithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Shippings2] WHERE ([ShippingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [ShippingID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))) FOR XML RAW('Shippings2'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Shippings2] WHERE ([ShippingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [ShippingID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteShippingWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Shippings] WHERE ([ShippingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [ShippingID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))) FOR XML RAW('Shippings'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ShippingDetailCombinations] WHERE [ShippingNo] IN (SELECT [ShippingNo] FROM [dbo].[Shippings] WHERE ([ShippingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [ShippingID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[ShippingDetails] WHERE [ShippingNo] IN (SELECT [ShippingNo] FROM [dbo].[Shippings] WHERE ([ShippingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [ShippingID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[ShippingDetails2] WHERE [ShippingNo] IN (SELECT [ShippingNo] FROM [dbo].[Shippings] WHERE ([ShippingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [ShippingID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[ShippingSN] WHERE [ShippingNo] IN (SELECT [ShippingNo] FROM [dbo].[Shippings] WHERE ([ShippingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [ShippingID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[Shippings] WHERE ([ShippingNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [ShippingID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSOWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[SalesOrder] WHERE ([SalesOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [SalesOrderID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))) FOR XML RAW('SalesOrder'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesOrderDetailCombinations] WHERE [SalesOrderNo] IN (SELECT [SalesOrderNo] FROM [dbo].[SalesOrder] WHERE ([SalesOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [SalesOrderID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[SalesOrderDetails] WHERE [SalesOrderNo] IN (SELECT [SalesOrderNo] FROM [dbo].[SalesOrder] WHERE ([SalesOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [SalesOrderID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[SalesOrderDetailsInherit] WHERE [SalesOrderNo] IN (SELECT [SalesOrderNo] FROM [dbo].[SalesOrder] WHERE ([SalesOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [SalesOrderID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[SalesOrderSN] WHERE [SalesOrderNo] IN (SELECT [SalesOrderNo] FROM [dbo].[SalesOrder] WHERE ([SalesOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [SalesOrderID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','))));
    DELETE FROM [dbo].[SalesOrder] WHERE ([SalesOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) OR [SalesOrderID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSPTTahunanWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('SPT'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SPT1771] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT1771I] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT1771IAccount] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT1771IDetail] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT1771II] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT1771IIAccount] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT1771III] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT1771IVBagianA] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT1771IVBagianB] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT1771VBagianA] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT1771VBagianB] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT1771VIBagianA] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT1771VIBagianB] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT1771VIBagianC] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPTAktivaTetap] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPTBatasanPenghasilanKenaPajak] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPTKoreksiFiskal] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPTP1771Detail] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SPT] WHERE [SPTNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSupplierDPWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[SupplierDownPayments] WHERE [SupplierDownPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('SupplierDownPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SupplierDownPayments] WHERE [SupplierDownPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSupplierPaymentWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[SupplierPayments] WHERE [SupplierPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('SupplierPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SupplierPaymentDP] WHERE [SupplierPaymentNo] IN (SELECT [SupplierPaymentNo] FROM [dbo].[SupplierPayments] WHERE [SupplierPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SupplierPaymentDetails] WHERE [SupplierPaymentNo] IN (SELECT [SupplierPaymentNo] FROM [dbo].[SupplierPayments] WHERE [SupplierPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SupplierPaymentDiscounts] WHERE [SupplierPaymentNo] IN (SELECT [SupplierPaymentNo] FROM [dbo].[SupplierPayments] WHERE [SupplierPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[SupplierPayments] WHERE [SupplierPaymentNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSupplierTypeWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[SupplierTypes] WHERE CAST([SupplierTypeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('SupplierTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SupplierTypes] WHERE CAST([SupplierTypeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteSupplierWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Suppliers] WHERE [SupplierNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Suppliers'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SupplierBanks] WHERE [SupplierNo] IN (SELECT [SupplierNo] FROM [dbo].[Suppliers] WHERE [SupplierNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Suppliers] WHERE [SupplierNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTableReservationWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[TableReservations] WHERE CAST([TableReservationNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('TableReservations'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TableReservations] WHERE CAST([TableReservationNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTableStatusWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[TableStatus] WHERE CAST([TableStatusNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('TableStatus'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TableStatus] WHERE CAST([TableStatusNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTableWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Tables] WHERE CAST([TableNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Tables'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Tables] WHERE CAST([TableNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTaxWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Taxs] WHERE CAST([TaxNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Taxs'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Taxs] WHERE CAST([TaxNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTechnicianFieldReportWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[TechnicianFieldReports] WHERE CAST([TechnicianFieldReportNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('TechnicianFieldReports'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TechnicianFieldReports] WHERE CAST([TechnicianFieldReportNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTechnicianTypeWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[TechnicianTypes] WHERE CAST([TechnicianTypeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('TechnicianTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TechnicianTypes] WHERE CAST([TechnicianTypeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTechnicianWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Technicians] WHERE [TechnicianNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Technicians'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Technicians] WHERE [TechnicianNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTemplateWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Templates] WHERE CAST([TemplateID] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Templates'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Templates] WHERE CAST([TemplateID] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTermWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Terms] WHERE CAST([TermNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Terms'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Terms] WHERE CAST([TermNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTherapistWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Therapysts] WHERE CAST([TherapystNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Therapysts'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Therapysts] WHERE CAST([TherapystNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTherapystStatusWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[TherapystStatus] WHERE CAST([TherapystStatusNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('TherapystStatus'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TherapystStatus] WHERE CAST([TherapystStatusNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTicketCategoryWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[TicketCategories] WHERE CAST([TicketCategoryNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('TicketCategories'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TicketCategories] WHERE CAST([TicketCategoryNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTicketDepartmentWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[TicketDepartments] WHERE CAST([TicketDepartmentNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('TicketDepartments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TicketDepartmentDetails] WHERE [TicketDepartmentNo] IN (SELECT [TicketDepartmentNo] FROM [dbo].[TicketDepartments] WHERE CAST([TicketDepartmentNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[TicketDepartments] WHERE CAST([TicketDepartmentNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTicketWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Tickets] WHERE [TicketNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Tickets'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TicketFavourites] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE [TicketNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[TicketFiles] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE [TicketNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[TicketFromDepartment] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE [TicketNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[TicketFromUser] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE [TicketNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[TicketReponses] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE [TicketNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[TicketResponseFiles] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE [TicketNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[TicketTo] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE [TicketNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Tickets] WHERE [TicketNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteTransactionPointTypeWihtSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[TransactionPointTypes] WHERE CAST([TransactionPointTypeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('TransactionPointTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TransactionPointTypes] WHERE CAST([TransactionPointTypeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteUserWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Users] WHERE [UserName] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Users'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[UserAttendances] WHERE [UserName] IN (SELECT [UserName] FROM [dbo].[Users] WHERE [UserName] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[UserFingers] WHERE [UserName] IN (SELECT [UserName] FROM [dbo].[Users] WHERE [UserName] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[UserLogs] WHERE [UserName] IN (SELECT [UserName] FROM [dbo].[Users] WHERE [UserName] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[UserSessions] WHERE [UserName] IN (SELECT [UserName] FROM [dbo].[Users] WHERE [UserName] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Users] WHERE [UserName] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteVoucherTypeWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[VoucherTypes] WHERE CAST([VoucherTypeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('VoucherTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[VoucherTypes] WHERE CAST([VoucherTypeNo] AS VarChar(100)) IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteVoucherWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Vouchers] WHERE [VoucherID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Vouchers'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Vouchers] WHERE [VoucherID] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteWarehouseTransferWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[WarehouseTransfers] WHERE [WarehouseTransferNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('WarehouseTransfers'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[WarehouseTransferDetailCombinations] WHERE [WarehouseTransferNo] IN (SELECT [WarehouseTransferNo] FROM [dbo].[WarehouseTransfers] WHERE [WarehouseTransferNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[WarehouseTransferDetails] WHERE [WarehouseTransferNo] IN (SELECT [WarehouseTransferNo] FROM [dbo].[WarehouseTransfers] WHERE [WarehouseTransferNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[WarehouseTransferSN] WHERE [WarehouseTransferNo] IN (SELECT [WarehouseTransferNo] FROM [dbo].[WarehouseTransfers] WHERE [WarehouseTransferNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[WarehouseTransfers] WHERE [WarehouseTransferNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteWarehouseWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[Warehouses] WHERE [WarehouseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('Warehouses'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[WarehouseItems] WHERE [WarehouseNo] IN (SELECT [WarehouseNo] FROM [dbo].[Warehouses] WHERE [WarehouseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[WarehouseItemsCombination] WHERE [WarehouseNo] IN (SELECT [WarehouseNo] FROM [dbo].[Warehouses] WHERE [WarehouseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[Warehouses] WHERE [WarehouseNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[MultiDeleteWorkOrderWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[WorkOrders] WHERE [WorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')) FOR XML RAW('WorkOrders'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[WorkOrderCost] WHERE [WorkOrderNo] IN (SELECT [WorkOrderNo] FROM [dbo].[WorkOrders] WHERE [WorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderNo] IN (SELECT [WorkOrderNo] FROM [dbo].[WorkOrders] WHERE [WorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[WorkOrderMaterials] WHERE [WorkOrderNo] IN (SELECT [WorkOrderNo] FROM [dbo].[WorkOrders] WHERE [WorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ',')));
    DELETE FROM [dbo].[WorkOrders] WHERE [WorkOrderNo] IN (SELECT LTRIM(RTRIM(value)) FROM STRING_SPLIT(@ListNo, ','));
    SET @SuccessCount = @@ROWCOUNT;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[ProductChecked]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT CAST(0 AS Bit) AS [IsChecked], [ProductID], [ProductNo], [ProductName] FROM [dbo].[Products];
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveAdjustmentWithSP]
    @AdjNo Char(10) = NULL,
    @QuickCalc Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[Adjustment] [AdjustmentNo] = @AdjNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveAdvanceReportWithSP]
    @No Int = NULL,
    @Name VarChar(100) = NULL,
    @XML Xml = NULL,
    @ID Int = NULL,
    @FileName Xml = NULL,
    @PivotFile Xml = NULL,
    @IsPivot Bit = NULL,
    @ChartType Int = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF EXISTS (SELECT 1 FROM [dbo].[AdvanceReports] WHERE [AdvanceReportNo] = @No)
        UPDATE [dbo].[AdvanceReports] SET [AdvanceReportName] = @Name, [AdvanceReportXML] = @XML, [QueryID] = @ID, [ReportFile] = @FileName,
            [PivotFile] = @PivotFile, [IsPivot] = @IsPivot, [ChartTypeNo] = @ChartType
        WHERE [AdvanceReportNo] = @No;
    ELSE
        INSERT INTO [dbo].[AdvanceReports] ([AdvanceReportNo], [AdvanceReportName], [AdvanceReportXML], [QueryID], [ReportFile], [IsPivot], [PivotFile], [ChartTypeNo], [IsShowChartLabel])
        VALUES (@No, @Name, @XML, @ID, @FileName, @IsPivot, @PivotFile, @ChartType, 0);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveChangeSNWithSP]
    @ChangeSNNo Char(10) = NULL,
    @IsChangeDate Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[ChangeSN] [ChangeSNNo] = @ChangeSNNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveCustomerDPWithSP]
    @CustomerDPNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[CustomerDownPayments] [CustomerDownPaymentNo] = @CustomerDPNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveDOWithSP]
    @DONo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[DeliveryOrders] [DeliveryOrderNo] = @DONo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveMaterialReleaseWithSP]
    @MaterialReleaseNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[MaterialReleases] [MaterialReleaseNo] = @MaterialReleaseNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveMaterialResultWithSP]
    @MaterialResultNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[MaterialResults] [MaterialResultNo] = @MaterialResultNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SavePurchaseRequisitionWithSP]
    @PRNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[PurchaseRequisitions] [PurchaseRequisitionNo] = @PRNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveReceiving2WithSP]
    @ReceivingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[Receivings2] [ReceivingNo] = @ReceivingNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveReceivingWithSP]
    @ReceivingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[Receivings] [ReceivingNo] = @ReceivingNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveRIWithSP]
    @RINo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[ReceivedItems] [ReceiptNo] = @RINo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveShipping2WithSP]
    @ShippingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[Shippings2] [ShippingNo] = @ShippingNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveShippingWithSP]
    @ShippingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[Shippings] [ShippingNo] = @ShippingNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveSupplierDPWithSP]
    @SupplierDPNO Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[SupplierDownPayments] [SupplierDownPaymentNo] = @SupplierDPNO in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveUserWithSP]
    @UserName VarChar(100) = NULL,
    @Password VarChar(200) = NULL,
    @RoleNo Int = NULL,
    @LoginTypeNo TinyInt = NULL,
    @IsSuspended Bit = NULL,
    @Pin VarChar(200) = NULL,
    @ExpiredDate Date = NULL,
    @UserSourceNo TinyInt = NULL,
    @UserRefNo VarChar(100) = NULL,
    @InitialCode VarChar(5) = NULL,
    @WarehouseNo Char(5) = NULL,
    @BranchNo Int = NULL,
    @UUID VarChar(50) = NULL,
    @RegID VarChar(MAX) = NULL,
    @Desktop Xml = NULL,
    @DesktopASP Xml = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF EXISTS (SELECT 1 FROM [dbo].[Users] WHERE [UserName] = @UserName)
        UPDATE [dbo].[Users] SET [Password] = @Password, [RoleNo] = @RoleNo, [LoginTypeNo] = @LoginTypeNo, [IsSuspended] = @IsSuspended,
            [Pin] = @Pin, [ExpiredDate] = @ExpiredDate, [UserSourceNo] = @UserSourceNo, [UserRefNo] = @UserRefNo, [InitialCode] = @InitialCode,
            [WarehouseNo] = @WarehouseNo, [BranchNo] = @BranchNo, [UUID] = @UUID, [RegID] = @RegID, [Desktop] = @Desktop, [DesktopASP] = @DesktopASP
        WHERE [UserName] = @UserName;
    ELSE
        INSERT INTO [dbo].[Users] ([UserName], [Password], [RoleNo], [LoginTypeNo], [IsSuspended], [Pin], [ExpiredDate], [UserSourceNo], [UserRefNo],
            [InitialCode], [WarehouseNo], [BranchNo], [UUID], [RegID], [Desktop], [DesktopASP])
        VALUES (@UserName, @Password, @RoleNo, @LoginTypeNo, @IsSuspended, @Pin, @ExpiredDate, @UserSourceNo, @UserRefNo,
            @InitialCode, @WarehouseNo, @BranchNo, @UUID, @RegID, @Desktop, @DesktopASP);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveWarehouseTransferWithSP]
    @WareHouseTransferNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[WarehouseTransfers] [WarehouseTransferNo] = @WareHouseTransferNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SaveWorkOrderWithSP]
    @WorkOrderNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[WorkOrders] [WorkOrderNo] = @WorkOrderNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[UpdateUserDesktop]
    @UserName VarChar(100) = NULL,
    @Password VarChar(200) = NULL,
    @RoleNo Int = NULL,
    @LoginTypeNo TinyInt = NULL,
    @IsSuspended Bit = NULL,
    @Pin VarChar(200) = NULL,
    @ExpiredDate Date = NULL,
    @UserSourceNo TinyInt = NULL,
    @UserRefNo VarChar(100) = NULL,
    @InitialCode VarChar(5) = NULL,
    @WarehouseNo Char(5) = NULL,
    @BranchNo Int = NULL,
    @UUID VarChar(50) = NULL,
    @RegID VarChar(MAX) = NULL,
    @Desktop Xml = NULL,
    @DesktopASP Xml = NULL
AS
BEGIN
    SET NOCOUNT ON;
    UPDATE [dbo].[Users] SET [Desktop] = @Desktop, [DesktopASP] = @DesktopASP WHERE [UserName] = @UserName;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[RecalcTempCOGS]
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @No BigInt;
    DECLARE TempRows CURSOR LOCAL FAST_FORWARD FOR
        SELECT t.[No] FROM [dbo].[TempCOGS] t INNER JOIN [dbo].[COGSAverage] c ON c.[No] = t.[No] ORDER BY t.[RefDate], t.[OrderNo];
    OPEN TempRows;
    FETCH NEXT FROM TempRows INTO @No;
    WHILE @@FETCH_STATUS = 0
    BEGIN
        EXEC [dbo].[CalculateAvgCOGS] @CurrentCOGSNo = @No, @DeletedCOGSNo = -1, @Kurs = 1;
        FETCH NEXT FROM TempRows INTO @No;
    END
    CLOSE TempRows;
    DEALLOCATE TempRows;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadAdjustment]
    @AdjustmentNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[Adjustment] WHERE [AdjustmentNo] = @AdjustmentNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[AdjustmentDetails] WHERE [AdjustmentNo] = @AdjustmentNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[AdjustmentDetails] WHERE [AdjustmentNo] = @AdjustmentNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[AdjustmentDetails] WHERE [AdjustmentNo] = @AdjustmentNo);
    SELECT * FROM [dbo].[AdjustmentDetails] WHERE [AdjustmentNo] = @AdjustmentNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[AdjustmentDetails] WHERE [AdjustmentNo] = @AdjustmentNo);
    SELECT * FROM [dbo].[VoucherInheritView] WHERE 1 = 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadBOM]
    @BOMNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] = @BOMNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] = @BOMNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] = @BOMNo);
    SELECT * FROM [dbo].[ConvertionCost] WHERE [ConvertionCostNo] IN (SELECT [ConvertionCostNo] FROM [dbo].[BillOfMaterialCost] WHERE [BillOfMaterialNo] = @BOMNo);
    SELECT * FROM [dbo].[BillOfMaterialCost] WHERE [BillOfMaterialNo] = @BOMNo;
    SELECT * FROM [dbo].[BillOfMaterialDetails] WHERE [BillOfMaterialNo] = @BOMNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadCutomerPayment]
    @CustomerPaymentNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[CustomerPayments] WHERE [CustomerPaymentNo] = @CustomerPaymentNo;
    SELECT * FROM [dbo].[CustomerDownPayments] WHERE [CustomerDownPaymentNo] IN (SELECT [CustomerDownPaymentNo] FROM [dbo].[CustomerPaymentDP] WHERE [CustomerPaymentNo] = @CustomerPaymentNo);
    SELECT * FROM [dbo].[SalesInstallments] WHERE [SalesInstallmentNo] IN (SELECT [SalesInstallmentNo] FROM [dbo].[CustomerPaymentDetails] WHERE [CustomerPaymentNo] = @CustomerPaymentNo);
    SELECT * FROM [dbo].[Sales] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[CustomerPaymentDetails] WHERE [CustomerPaymentNo] = @CustomerPaymentNo);
    SELECT * FROM [dbo].[SalesReturns] WHERE [SalesReturnNo] IN (SELECT [SalesReturnNo] FROM [dbo].[CustomerPaymentDetails] WHERE [CustomerPaymentNo] = @CustomerPaymentNo);
    SELECT * FROM [dbo].[CustomerPaymentDetails] WHERE [CustomerPaymentNo] = @CustomerPaymentNo;
    SELECT * FROM [dbo].[CustomerPaymentDP] WHERE [CustomerPaymentNo] = @CustomerPaymentNo;
    SELECT * FROM [dbo].[CustomerPaymentDiscounts] WHERE [CustomerPaymentNo] = @CustomerPaymentNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadDeliveryOrder]
    @DeliveryOrderNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[DeliveryOrders] WHERE [DeliveryOrderNo] = @DeliveryOrderNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[DeliveryOrderDetails] WHERE [DeliveryOrderNo] = @DeliveryOrderNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[DeliveryOrderDetails] WHERE [DeliveryOrderNo] = @DeliveryOrderNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[DeliveryOrderDetails] WHERE [DeliveryOrderNo] = @DeliveryOrderNo);
    SELECT * FROM [dbo].[DeliveryOrderDetails] WHERE [DeliveryOrderNo] = @DeliveryOrderNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[DeliveryOrderDetails] WHERE [DeliveryOrderNo] = @DeliveryOrderNo);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadMaterialRelease]
    @MaterialReleaseNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[MaterialReleases] WHERE [MaterialReleaseNo] = @MaterialReleaseNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[MaterialReleaseDetails] WHERE [MaterialReleaseNo] = @MaterialReleaseNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[MaterialReleaseDetails] WHERE [MaterialReleaseNo] = @MaterialReleaseNo);
    SELECT * FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderDetailNo] IN (SELECT [WorkOrderDetailNo] FROM [dbo].[MaterialReleaseDetails] WHERE [MaterialReleaseNo] = @MaterialReleaseNo);
    SELECT * FROM [dbo].[MaterialReleaseDetails] WHERE [MaterialReleaseNo] = @MaterialReleaseNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[MaterialReleaseDetails] WHERE [MaterialReleaseNo] = @MaterialReleaseNo);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadMaterialResult]
    @MaterialResultNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[MaterialResults] WHERE [MaterialResultNo] = @MaterialResultNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[MaterialResultDetails] WHERE [MaterialResultNo] = @MaterialResultNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[MaterialResultDetails] WHERE [MaterialResultNo] = @MaterialResultNo);
    SELECT * FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderDetailNo] IN (SELECT [WorkOrderDetailNo] FROM [dbo].[MaterialResultDetails] WHERE [MaterialResultNo] = @MaterialResultNo);
    SELECT * FROM [dbo].[MaterialResultDetails] WHERE [MaterialResultNo] = @MaterialResultNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[MaterialResultDetails] WHERE [MaterialResultNo] = @MaterialResultNo);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadPOSSales]
    @PossalesNo BigInt = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[POSSales] WHERE [SalesNo] = @PossalesNo;
    SELECT * FROM [dbo].[POSSalesGuest] WHERE 1 = 0;
    SELECT * FROM [dbo].[POSMultiPayments] WHERE [SalesNo] = @PossalesNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[POSSalesDetails] WHERE [SalesNo] = @PossalesNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[POSSalesDetails] WHERE [SalesNo] = @PossalesNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[POSSalesDetails] WHERE [SalesNo] = @PossalesNo);
    SELECT * FROM [dbo].[POSSalesDetails] WHERE [SalesNo] = @PossalesNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[POSSalesDetails] WHERE [SalesNo] = @PossalesNo);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadProduction]
    @ProductionNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[Production] WHERE [ProductionNo] = @ProductionNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[ProductionExpenses] WHERE [ProductionNo] = @ProductionNo;
    SELECT * FROM [dbo].[Accounts] WHERE [AccountNo] IN (SELECT [AccountNo] FROM [dbo].[ProductionExpenses] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[ProductionResultAccounts] WHERE [ProductionNo] = @ProductionNo;
    SELECT * FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo;
    SELECT * FROM [dbo].[ProductionResults] WHERE [ProductionNo] = @ProductionNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo UNION SELECT [ProductNo] FROM [dbo].[ProductionResults] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo UNION SELECT [ProductNo] FROM [dbo].[ProductionResults] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] IN (SELECT [BillOfMaterialNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[WorkOrders] WHERE 1 = 0;
    SELECT * FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderDetailNo] IN (SELECT [WorkOrderDetailNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadPurchase]
    @PurchaseNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[Purchases] WHERE [PurchaseNo] = @PurchaseNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseDetails] WHERE [PurchaseNo] = @PurchaseNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseDetails] WHERE [PurchaseNo] = @PurchaseNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseDetails] WHERE [PurchaseNo] = @PurchaseNo);
    SELECT * FROM [dbo].[PurchaseDetails] WHERE [PurchaseNo] = @PurchaseNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseDetails] WHERE [PurchaseNo] = @PurchaseNo);
    SELECT * FROM [dbo].[VoucherInheritView] WHERE 1 = 0;
    SELECT * FROM [dbo].[PurchaseDownPayments] WHERE [PurchaseNo] = @PurchaseNo;
    SELECT * FROM [dbo].[PurchaseInstallments] WHERE [PurchaseNo] = @PurchaseNo;
    SELECT * FROM [dbo].[SupplierDownPayments] WHERE [SupplierDownPaymentNo] IN (SELECT [SupplierDownPaymentNo] FROM [dbo].[PurchaseDownPayments] WHERE [PurchaseNo] = @PurchaseNo);
    SELECT * FROM [dbo].[PurchaseOrder] WHERE [PurchaseOrderNo] IN (SELECT [PurchaseOrderNo] FROM [dbo].[PurchaseDetails] WHERE [PurchaseNo] = @PurchaseNo);
    SELECT * FROM [dbo].[ReceivedItems] WHERE [ReceiptNo] IN (SELECT [ReceiptNo] FROM [dbo].[PurchaseDetails] WHERE [PurchaseNo] = @PurchaseNo);
    SELECT * FROM [dbo].[PurchaseExpenses] WHERE [PurchaseNo] = @PurchaseNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadPurchaseOrder]
    @PurchaseOrderNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[PurchaseOrder] WHERE [PurchaseOrderNo] = @PurchaseOrderNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseOrderDetails] WHERE [PurchaseOrderNo] = @PurchaseOrderNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseOrderDetails] WHERE [PurchaseOrderNo] = @PurchaseOrderNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseOrderDetails] WHERE [PurchaseOrderNo] = @PurchaseOrderNo);
    SELECT * FROM [dbo].[PurchaseOrderDetails] WHERE [PurchaseOrderNo] = @PurchaseOrderNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseOrderDetails] WHERE [PurchaseOrderNo] = @PurchaseOrderNo);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadPurchaseRequisition]
    @PurchaseRequisitionNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[PurchaseRequisitions] WHERE [PurchaseRequisitionNo] = @PurchaseRequisitionNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseRequisitionDetails] WHERE [PurchaseRequisitionNo] = @PurchaseRequisitionNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseRequisitionDetails] WHERE [PurchaseRequisitionNo] = @PurchaseRequisitionNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseRequisitionDetails] WHERE [PurchaseRequisitionNo] = @PurchaseRequisitionNo);
    SELECT * FROM [dbo].[PurchaseRequisitionDetails] WHERE [PurchaseRequisitionNo] = @PurchaseRequisitionNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadPurchaseReturn]
    @PurchaseReturnNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[PurchaseReturns] WHERE [PurchaseReturnNo] = @PurchaseReturnNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseReturnDetails] WHERE [PurchaseReturnNo] = @PurchaseReturnNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseReturnDetails] WHERE [PurchaseReturnNo] = @PurchaseReturnNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseReturnDetails] WHERE [PurchaseReturnNo] = @PurchaseReturnNo);
    SELECT * FROM [dbo].[PurchaseReturnDetails] WHERE [PurchaseReturnNo] = @PurchaseReturnNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[PurchaseReturnDetails] WHERE [PurchaseReturnNo] = @PurchaseReturnNo);
    SELECT * FROM [dbo].[VoucherInheritView] WHERE 1 = 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadReceivedItems]
    @ReceiptNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[ReceivedItems] WHERE [ReceiptNo] = @ReceiptNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ReceivedItemDetails] WHERE [ReceiptNo] = @ReceiptNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ReceivedItemDetails] WHERE [ReceiptNo] = @ReceiptNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ReceivedItemDetails] WHERE [ReceiptNo] = @ReceiptNo);
    SELECT * FROM [dbo].[ReceivedItemDetails] WHERE [ReceiptNo] = @ReceiptNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ReceivedItemDetails] WHERE [ReceiptNo] = @ReceiptNo);
    SELECT * FROM [dbo].[PurchaseSN] WHERE 1 = 0;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadReceiving2]
    @ReceivingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[Receivings2] WHERE [ReceivingNo] = @ReceivingNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ReceivingDetails2] WHERE [ReceivingNo] = @ReceivingNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ReceivingDetails2] WHERE [ReceivingNo] = @ReceivingNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ReceivingDetails2] WHERE [ReceivingNo] = @ReceivingNo);
    SELECT * FROM [dbo].[ReceivingDetails2] WHERE [ReceivingNo] = @ReceivingNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ReceivingDetails2] WHERE [ReceivingNo] = @ReceivingNo);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadSales]
    @SalesNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[Sales] WHERE [SalesNo] = @SalesNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesDetails] WHERE [SalesNo] = @SalesNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesDetails] WHERE [SalesNo] = @SalesNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesDetails] WHERE [SalesNo] = @SalesNo);
    SELECT * FROM [dbo].[SalesDetails] WHERE [SalesNo] = @SalesNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesDetails] WHERE [SalesNo] = @SalesNo);
    SELECT * FROM [dbo].[VoucherInheritView] WHERE 1 = 0;
    SELECT * FROM [dbo].[SalesDownPayments] WHERE [SalesNo] = @SalesNo;
    SELECT * FROM [dbo].[SalesInstallments] WHERE [SalesNo] = @SalesNo;
    SELECT * FROM [dbo].[CustomerDownPayments] WHERE [CustomerDownPaymentNo] IN (SELECT [CustomerDownPaymentNo] FROM [dbo].[SalesDownPayments] WHERE [SalesNo] = @SalesNo);
    SELECT * FROM [dbo].[SalesOrder] WHERE [SalesOrderNo] IN (SELECT [SalesOrderNo] FROM [dbo].[SalesDetails] WHERE [SalesNo] = @SalesNo);
    SELECT * FROM [dbo].[DeliveryOrders] WHERE [DeliveryOrderNo] IN (SELECT [DeliveryOrderNo] FROM [dbo].[SalesDetails] WHERE [SalesNo] = @SalesNo);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadSalesOrder]
    @SalesOrderNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[SalesOrder] WHERE [SalesOrderNo] = @SalesOrderNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesOrderDetails] WHERE [SalesOrderNo] = @SalesOrderNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesOrderDetails] WHERE [SalesOrderNo] = @SalesOrderNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesOrderDetails] WHERE [SalesOrderNo] = @SalesOrderNo);
    SELECT * FROM [dbo].[SalesOrderDetails] WHERE [SalesOrderNo] = @SalesOrderNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesOrderDetails] WHERE [SalesOrderNo] = @SalesOrderNo);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadSalesQuotation]
    @SalesQuotationNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[SalesQuotations] WHERE [SalesQuotationNo] = @SalesQuotationNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesQuotationDetails] WHERE [SalesQuotationNo] = @SalesQuotationNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesQuotationDetails] WHERE [SalesQuotationNo] = @SalesQuotationNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesQuotationDetails] WHERE [SalesQuotationNo] = @SalesQuotationNo);
    SELECT * FROM [dbo].[SalesQuotationDetails] WHERE [SalesQuotationNo] = @SalesQuotationNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadSalesReturn]
    @SalesReturnNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[SalesReturns] WHERE [SalesReturnNo] = @SalesReturnNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesReturnDetails] WHERE [SalesReturnNo] = @SalesReturnNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesReturnDetails] WHERE [SalesReturnNo] = @SalesReturnNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesReturnDetails] WHERE [SalesReturnNo] = @SalesReturnNo);
    SELECT * FROM [dbo].[SalesReturnDetails] WHERE [SalesReturnNo] = @SalesReturnNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[SalesReturnDetails] WHERE [SalesReturnNo] = @SalesReturnNo);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadServiceWorkOrder]
    @ServiceWorkOrderNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo);
    SELECT * FROM [dbo].[ServiceWorkOrderDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo;
    SELECT * FROM [dbo].[ServiceWorkOrderItemDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[ServiceWorkOrderDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[ServiceWorkOrderItemDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadShipping2]
    @ShippingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[Shippings2] WHERE [ShippingNo] = @ShippingNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ShippingDetails2] WHERE [ShippingNo] = @ShippingNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ShippingDetails2] WHERE [ShippingNo] = @ShippingNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ShippingDetails2] WHERE [ShippingNo] = @ShippingNo);
    SELECT * FROM [dbo].[ShippingDetails2] WHERE [ShippingNo] = @ShippingNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ShippingDetails2] WHERE [ShippingNo] = @ShippingNo);
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadSupplierPayment]
    @SupplierPaymentNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[SupplierPayments] WHERE [SupplierPaymentNo] = @SupplierPaymentNo;
    SELECT * FROM [dbo].[SupplierDownPayments] WHERE [SupplierDownPaymentNo] IN (SELECT [SupplierDownPaymentNo] FROM [dbo].[SupplierPaymentDP] WHERE [SupplierPaymentNo] = @SupplierPaymentNo);
    SELECT * FROM [dbo].[Purchases] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[SupplierPaymentDetails] WHERE [SupplierPaymentNo] = @SupplierPaymentNo);
    SELECT * FROM [dbo].[PurchaseReturns] WHERE [PurchaseReturnNo] IN (SELECT [PurchaseReturnNo] FROM [dbo].[SupplierPaymentDetails] WHERE [SupplierPaymentNo] = @SupplierPaymentNo);
    SELECT * FROM [dbo].[SupplierPaymentDetails] WHERE [SupplierPaymentNo] = @SupplierPaymentNo;
    SELECT * FROM [dbo].[SupplierPaymentDP] WHERE [SupplierPaymentNo] = @SupplierPaymentNo;
    SELECT * FROM [dbo].[SupplierPaymentDiscounts] WHERE [SupplierPaymentNo] = @SupplierPaymentNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLoadWorkOrder]
    @WorkOrderNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[WorkOrders] WHERE [WorkOrderNo] = @WorkOrderNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderNo] = @WorkOrderNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderNo] = @WorkOrderNo);
    SELECT * FROM [dbo].[ConvertionCost] WHERE [ConvertionCostNo] IN (SELECT [ConvertionCostNo] FROM [dbo].[WorkOrderCost] WHERE [WorkOrderNo] = @WorkOrderNo);
    SELECT * FROM [dbo].[BillOfMaterialDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderNo] = @WorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[WorkOrderMaterials] WHERE [WorkOrderNo] = @WorkOrderNo);
    SELECT * FROM [dbo].[BillOfMaterialCost] WHERE 1 = 0;
    SELECT * FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderNo] = @WorkOrderNo;
    SELECT * FROM [dbo].[WorkOrderCost] WHERE [WorkOrderNo] = @WorkOrderNo;
    SELECT * FROM [dbo].[WorkOrderMaterials] WHERE [WorkOrderNo] = @WorkOrderNo;
END
GO

CREATE OR ALTER PROCEDURE [dbo].[SPLogin]
    @Username VarChar(100) = NULL,
    @Password VarChar(200) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @RoleNo Int = (SELECT [RoleNo] FROM [dbo].[Users] WHERE [UserName] = @Username AND [Password] = @Password);
    SELECT * FROM [dbo].[Users] WHERE [UserName] = @Username AND [Password] = @Password;
    SELECT * FROM [dbo].[Roles] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleOtherSettings] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[CompanyProfile] WHERE @RoleNo IS NOT NULL;
    SELECT * FROM [dbo].[Modules] WHERE @RoleNo IS NOT NULL;
    SELECT * FROM [dbo].[OtherModules] WHERE @RoleNo IS NOT NULL;
    SELECT * FROM [dbo].[Settings] WHERE @RoleNo IS NOT NULL;
    SELECT * FROM [dbo].[CustomSettings] WHERE @RoleNo IS NOT NULL;
    SELECT * FROM [dbo].[CustomModules] WHERE @RoleNo IS NOT NULL;
    SELECT * FROM [dbo].[CustomOtherModules] WHERE @RoleNo IS NOT NULL;
    SELECT * FROM [dbo].[Accounts] WHERE @RoleNo IS NOT NULL;
    SELECT * FROM [dbo].[Reports] WHERE @RoleNo IS NOT NULL;
    SELECT * FROM [dbo].[CustomReports] WHERE @RoleNo IS NOT NULL;
    SELECT * FROM [dbo].[RoleCustomModules] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleCustomOtherModules] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleCustomReports] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleReports] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleReportCategories] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleModules] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleOtherModules] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleCustomers] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleCustomerTypes] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleSuppliers] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleSupplierTypes] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleProducts] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleCategory] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleChat] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleAccounts] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleAccountType] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleAccountAuthorizations] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleAccountVerifications] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleKitchenCategories] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleReminders] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[RoleAdvanceReports] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[InvoiceTemplates] WHERE @RoleNo IS NOT NULL;
    SELECT * FROM [dbo].[RoleBranches] WHERE [RoleNo] = @RoleNo;
    SELECT * FROM [dbo].[AllowedRoles] WHERE [RoleNo] = @RoleNo;
END
GO
