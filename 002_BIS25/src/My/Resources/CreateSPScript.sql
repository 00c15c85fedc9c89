-- Stored procedures that the code calls: the LINQ to SQL FunctionAttribute mappings of 001_ZENTAVIO (BisDataContext),
-- result sets in the order Query.SelectLoadDetailUsingSP reads them, and every name called with CommandType.StoredProcedure
-- (DBStoreProcedure), parameters as the callers pass them. Each procedure is dropped
-- first when it stands, so the sync runs can apply the script to an existing database; SQL Server 2008 syntax.

IF OBJECT_ID(N'[dbo].[CalculateAvgCOGS]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[CalculateAvgCOGS];
GO
CREATE PROCEDURE [dbo].[CalculateAvgCOGS]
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
                ELSE IF @PrevQtyLeft < 0 SET @COGS = @BasePrice;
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

IF OBJECT_ID(N'[dbo].[CalculateMaterialResult]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[CalculateMaterialResult];
GO
CREATE PROCEDURE [dbo].[CalculateMaterialResult]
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

IF OBJECT_ID(N'[dbo].[DeleteAdjustmentWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteAdjustmentWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteAdjustmentWithSP]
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

IF OBJECT_ID(N'[dbo].[DeleteBillOfMaterialWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteBillOfMaterialWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteBillOfMaterialWithSP]
    @BillOfMaterialNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[BillOfMaterialCost] WHERE [BillOfMaterialNo] = @BillOfMaterialNo;
    DELETE FROM [dbo].[BillOfMaterialDetails] WHERE [BillOfMaterialNo] = @BillOfMaterialNo;
    DELETE FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] = @BillOfMaterialNo;
END
GO

IF OBJECT_ID(N'[dbo].[DeleteChangeSNWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteChangeSNWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteChangeSNWithSP]
    @ChangeSNNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Each serial of the change takes the new ID of its latest other change, in SaveChangeSNWithSP's order, else the old ID
    -- of its first change: deleting its latest change gives it back the ID it had before that change.
    UPDATE [dbo].[ProductSerialNumber] SET [ProductSerialNumberID] = ISNULL(x.[NewProductSerialNumberID], x.[OldProductSerialNumberID])
    FROM [dbo].[ProductSerialNumber] JOIN (SELECT s.[ProductSerialNumberNo],
            (SELECT TOP 1 d.[NewProductSerialNumberID] FROM [dbo].[ChangeSNDetail] d JOIN [dbo].[ChangeSN] c ON c.[ChangeSNNo] = d.[ChangeSNNo]
             WHERE d.[ProductSerialNumberNo] = s.[ProductSerialNumberNo] AND d.[ChangeSNNo] <> @ChangeSNNo ORDER BY c.[ChangeSNDate] DESC, d.[OrderNo] DESC) AS [NewProductSerialNumberID],
            (SELECT TOP 1 d.[OldProductSerialNumberID] FROM [dbo].[ChangeSNDetail] d JOIN [dbo].[ChangeSN] c ON c.[ChangeSNNo] = d.[ChangeSNNo]
             WHERE d.[ProductSerialNumberNo] = s.[ProductSerialNumberNo] ORDER BY c.[ChangeSNDate], d.[OrderNo]) AS [OldProductSerialNumberID]
        FROM (SELECT DISTINCT [ProductSerialNumberNo] FROM [dbo].[ChangeSNDetail] WHERE [ChangeSNNo] = @ChangeSNNo) AS s) AS x
        ON x.[ProductSerialNumberNo] = [ProductSerialNumber].[ProductSerialNumberNo];
    DELETE FROM [dbo].[ChangeSNDetail] WHERE [ChangeSNNo] = @ChangeSNNo;
    DELETE FROM [dbo].[ChangeSN] WHERE [ChangeSNNo] = @ChangeSNNo;
END
GO

IF OBJECT_ID(N'[dbo].[DeleteCustomerDPWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteCustomerDPWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteCustomerDPWithSP]
    @CustomerDPNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[CustomerDownPayments] WHERE [CustomerDownPaymentNo] = @CustomerDPNo;
END
GO

IF OBJECT_ID(N'[dbo].[DeleteCustomerPaymentWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteCustomerPaymentWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteCustomerPaymentWithSP]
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

IF OBJECT_ID(N'[dbo].[DeleteDOWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteDOWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteDOWithSP]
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

IF OBJECT_ID(N'[dbo].[DeleteMaterialReleaseWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteMaterialReleaseWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteMaterialReleaseWithSP]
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

IF OBJECT_ID(N'[dbo].[DeleteMaterialResultWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteMaterialResultWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteMaterialResultWithSP]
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

IF OBJECT_ID(N'[dbo].[DeletePOWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeletePOWithSP];
GO
CREATE PROCEDURE [dbo].[DeletePOWithSP]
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

IF OBJECT_ID(N'[dbo].[DeleteProductionWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteProductionWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteProductionWithSP]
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

IF OBJECT_ID(N'[dbo].[DeletePurchaseRequisitionWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeletePurchaseRequisitionWithSP];
GO
CREATE PROCEDURE [dbo].[DeletePurchaseRequisitionWithSP]
    @PRNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[PurchaseRequisitionDetails] WHERE [PurchaseRequisitionNo] = @PRNo;
    DELETE FROM [dbo].[PurchaseRequisitions] WHERE [PurchaseRequisitionNo] = @PRNo;
END
GO

IF OBJECT_ID(N'[dbo].[DeletePurchaseReturnWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeletePurchaseReturnWithSP];
GO
CREATE PROCEDURE [dbo].[DeletePurchaseReturnWithSP]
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

IF OBJECT_ID(N'[dbo].[DeletePurchaseWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeletePurchaseWithSP];
GO
CREATE PROCEDURE [dbo].[DeletePurchaseWithSP]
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

IF OBJECT_ID(N'[dbo].[DeleteReceiving2WithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteReceiving2WithSP];
GO
CREATE PROCEDURE [dbo].[DeleteReceiving2WithSP]
    @ReceivingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    EXEC [dbo].[SaveReceiving2WithSP] @ReceivingNo, -1;
    DELETE FROM [dbo].[ReceivingDetailCombinations] WHERE [ReceivingNo] = @ReceivingNo;
    DELETE FROM [dbo].[ReceivingSN] WHERE [ReceivingNo] = @ReceivingNo;
    DELETE FROM [dbo].[ReceivingDetails2] WHERE [ReceivingNo] = @ReceivingNo;
    DELETE FROM [dbo].[Receivings2] WHERE [ReceivingNo] = @ReceivingNo;
END
GO

IF OBJECT_ID(N'[dbo].[DeleteReceivingWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteReceivingWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteReceivingWithSP]
    @ReceivingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    EXEC [dbo].[SaveReceivingWithSP] @ReceivingNo, -1;
    DELETE FROM [dbo].[ReceivingDetailCombinations] WHERE [ReceivingNo] = @ReceivingNo;
    DELETE FROM [dbo].[ReceivingDetails] WHERE [ReceivingNo] = @ReceivingNo;
    DELETE FROM [dbo].[ReceivingSN] WHERE [ReceivingNo] = @ReceivingNo;
    DELETE FROM [dbo].[Receivings] WHERE [ReceivingNo] = @ReceivingNo;
END
GO

IF OBJECT_ID(N'[dbo].[DeleteRIWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteRIWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteRIWithSP]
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

IF OBJECT_ID(N'[dbo].[DeleteRoleWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteRoleWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteRoleWithSP]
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
    -- With @IsCommit a list holding a role that users still hold is refused whole, with DeleteRole's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Role ' + [RoleName] + ' tidak bisa dihapus karena terdapat di menu User' + CHAR(13) + CHAR(10)
        FROM [dbo].[Roles] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0 AND [RoleNo] IN (SELECT [RoleNo] FROM [dbo].[Users]);
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Roles] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0 FOR XML RAW('Roles'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[AllowedRoles] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleAccountAuthorizations] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleAccountType] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleAccountVerifications] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleAccounts] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleAdvanceReports] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleBranches] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleCategory] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleChat] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleCustomModules] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleCustomOtherModules] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleCustomReports] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleCustomerTypes] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleCustomers] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleKitchenCategories] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleModules] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleOtherModules] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleOtherSettings] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleProducts] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleReminders] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleReportCategories] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleReports] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleSMS] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleSupplierTypes] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[RoleSuppliers] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    DELETE FROM [dbo].[Roles] WHERE CHARINDEX(',' + RTRIM(CAST([RoleNo] AS VarChar(100))) + ',', ',' + @ListRoleNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[DeleteSalesQuoatationWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteSalesQuoatationWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteSalesQuoatationWithSP]
    @SalesQuotationNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[SalesQuotationDetails] WHERE [SalesQuotationNo] = @SalesQuotationNo;
    DELETE FROM [dbo].[SalesQuotations] WHERE [SalesQuotationNo] = @SalesQuotationNo;
END
GO

IF OBJECT_ID(N'[dbo].[DeleteSalesReturnWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteSalesReturnWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteSalesReturnWithSP]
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

IF OBJECT_ID(N'[dbo].[DeleteSalesWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteSalesWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteSalesWithSP]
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

IF OBJECT_ID(N'[dbo].[DeleteShipping2WithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteShipping2WithSP];
GO
CREATE PROCEDURE [dbo].[DeleteShipping2WithSP]
    @ShippingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    EXEC [dbo].[SaveShipping2WithSP] @ShippingNo, -1;
    DELETE FROM [dbo].[ShippingDetailCombinations] WHERE [ShippingNo] = @ShippingNo;
    DELETE FROM [dbo].[ShippingSN] WHERE [ShippingNo] = @ShippingNo;
    DELETE FROM [dbo].[ShippingDetails2] WHERE [ShippingNo] = @ShippingNo;
    DELETE FROM [dbo].[Shippings2] WHERE [ShippingNo] = @ShippingNo;
END
GO

IF OBJECT_ID(N'[dbo].[DeleteShippingWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteShippingWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteShippingWithSP]
    @ShippingNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    EXEC [dbo].[SaveShippingWithSP] @ShippingNo, -1;
    DELETE FROM [dbo].[ShippingDetailCombinations] WHERE [ShippingNo] = @ShippingNo;
    DELETE FROM [dbo].[ShippingDetails] WHERE [ShippingNo] = @ShippingNo;
    DELETE FROM [dbo].[ShippingSN] WHERE [ShippingNo] = @ShippingNo;
    DELETE FROM [dbo].[Shippings] WHERE [ShippingNo] = @ShippingNo;
END
GO

IF OBJECT_ID(N'[dbo].[DeleteSOWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteSOWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteSOWithSP]
    @SalesOrderNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[SalesOrderDetailCombinations] WHERE [SalesOrderNo] = @SalesOrderNo;
    DELETE FROM [dbo].[SalesOrderDetails] WHERE [SalesOrderNo] = @SalesOrderNo;
    DELETE FROM [dbo].[SalesOrderSN] WHERE [SalesOrderNo] = @SalesOrderNo;
    DELETE FROM [dbo].[SalesOrder] WHERE [SalesOrderNo] = @SalesOrderNo;
END
GO

IF OBJECT_ID(N'[dbo].[DeleteSupplierDPWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteSupplierDPWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteSupplierDPWithSP]
    @SupplierDPNO Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    DELETE FROM [dbo].[SupplierDownPayments] WHERE [SupplierDownPaymentNo] = @SupplierDPNO;
END
GO

IF OBJECT_ID(N'[dbo].[DeleteSupplierPaymentWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteSupplierPaymentWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteSupplierPaymentWithSP]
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

IF OBJECT_ID(N'[dbo].[DeleteWarehouseTransferWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteWarehouseTransferWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteWarehouseTransferWithSP]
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

IF OBJECT_ID(N'[dbo].[DeleteWorkOrderWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[DeleteWorkOrderWithSP];
GO
CREATE PROCEDURE [dbo].[DeleteWorkOrderWithSP]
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

IF OBJECT_ID(N'[dbo].[EksportPOSWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[EksportPOSWithSP];
GO
CREATE PROCEDURE [dbo].[EksportPOSWithSP]
    @FromDate DateTime = NULL,
    @ToDate DateTime = NULL,
    @SalesNo VarChar(MAX) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.EksportPOSWithSP posts the POS sales chosen (all, dated @FromDate to @ToDate, or listed in @SalesNo) before it calls here (PostPOSSales: stock, cost rows, journal, closed).
END
GO

IF OBJECT_ID(N'[dbo].[GETOldObjectXMLSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[GETOldObjectXMLSP];
GO
CREATE PROCEDURE [dbo].[GETOldObjectXMLSP]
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

IF OBJECT_ID(N'[dbo].[InsertUserLog]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[InsertUserLog];
GO
CREATE PROCEDURE [dbo].[InsertUserLog]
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

IF OBJECT_ID(N'[dbo].[MultiDeleteAccountWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteAccountWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteAccountWithSP]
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
    -- With @IsCommit a list holding an account that DeleteAccount refuses (in the journal, a journal template or an SPT, or a
    -- parent) is refused whole, with its message for each. The journal stays: an edit deletes the account and saves it again.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [AccountName] + ' tidak bisa dihapus karena ' + [Reason] + CHAR(13) + CHAR(10)
        FROM (SELECT a.[AccountName], CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[AccountHistories] h WHERE h.[AccountNo] = a.[AccountNo]) THEN 'terdapat di history'
                WHEN EXISTS (SELECT 1 FROM [dbo].[JournalTemplateDetails] j WHERE j.[AccountNo] = a.[AccountNo]) THEN 'terdapat di Jurnal Template'
                WHEN EXISTS (SELECT 1 FROM [dbo].[SPT1771IAccount] s WHERE s.[AccountNo] = a.[AccountNo])
                    OR EXISTS (SELECT 1 FROM [dbo].[SPT1771IIAccount] s WHERE s.[AccountNo] = a.[AccountNo])
                    OR EXISTS (SELECT 1 FROM [dbo].[SPTKoreksiFiskal] s WHERE s.[AccountNo] = a.[AccountNo]) THEN 'terdapat di SPT'
                WHEN a.[TotalChild] > 0 THEN 'merupakan induk dari akun yang lain' END AS [Reason]
            FROM [dbo].[Accounts] a WHERE CHARINDEX(',' + RTRIM(CAST(a.[AccountNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Reason] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Accounts] WHERE CHARINDEX(',' + RTRIM(CAST([AccountNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Accounts'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteAccount takes back what SaveAccount gave: each parent loses a child, and its balance leaves the parent and
    -- every account above it (UpdateParentAccount).
    UPDATE [dbo].[Accounts] SET [TotalChild] = [Accounts].[TotalChild] - x.[Children]
    FROM [dbo].[Accounts] JOIN (SELECT [ParentAccountNo], COUNT(*) AS [Children] FROM [dbo].[Accounts]
        WHERE CHARINDEX(',' + RTRIM(CAST([AccountNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [ParentAccountNo] IS NOT NULL
        GROUP BY [ParentAccountNo]) AS x ON x.[ParentAccountNo] = [Accounts].[AccountNo];
    WITH [Above] ([AccountNo], [Amount]) AS (
        SELECT [ParentAccountNo], [Balance] FROM [dbo].[Accounts]
        WHERE CHARINDEX(',' + RTRIM(CAST([AccountNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [ParentAccountNo] IS NOT NULL AND [Balance] <> 0
        UNION ALL
        SELECT p.[ParentAccountNo], b.[Amount] FROM [Above] b JOIN [dbo].[Accounts] p ON p.[AccountNo] = b.[AccountNo] WHERE p.[ParentAccountNo] IS NOT NULL)
    UPDATE [dbo].[Accounts] SET [Balance] = [Accounts].[Balance] - x.[Amount]
    FROM [dbo].[Accounts] JOIN (SELECT [AccountNo], SUM([Amount]) AS [Amount] FROM [Above] GROUP BY [AccountNo]) AS x ON x.[AccountNo] = [Accounts].[AccountNo];
    DELETE FROM [dbo].[Accounts] WHERE CHARINDEX(',' + RTRIM(CAST([AccountNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteAdjustment]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteAdjustment];
GO
CREATE PROCEDURE [dbo].[MultiDeleteAdjustment]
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
    SET @XML = (SELECT * FROM [dbo].[Adjustment] WHERE CHARINDEX(',' + RTRIM(CAST([AdjustmentNo] AS VarChar(100))) + ',', ',' + @AdjNo + ',') > 0 FOR XML RAW('Adjustment'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[AdjustmentDetailCombinations] WHERE [AdjustmentNo] IN (SELECT [AdjustmentNo] FROM [dbo].[Adjustment] WHERE CHARINDEX(',' + RTRIM(CAST([AdjustmentNo] AS VarChar(100))) + ',', ',' + @AdjNo + ',') > 0);
    DELETE FROM [dbo].[AdjustmentDetailVouchers] WHERE [AdjustmentNo] IN (SELECT [AdjustmentNo] FROM [dbo].[Adjustment] WHERE CHARINDEX(',' + RTRIM(CAST([AdjustmentNo] AS VarChar(100))) + ',', ',' + @AdjNo + ',') > 0);
    DELETE FROM [dbo].[AdjustmentDetails] WHERE [AdjustmentNo] IN (SELECT [AdjustmentNo] FROM [dbo].[Adjustment] WHERE CHARINDEX(',' + RTRIM(CAST([AdjustmentNo] AS VarChar(100))) + ',', ',' + @AdjNo + ',') > 0);
    DELETE FROM [dbo].[AdjustmentSN] WHERE [AdjustmentNo] IN (SELECT [AdjustmentNo] FROM [dbo].[Adjustment] WHERE CHARINDEX(',' + RTRIM(CAST([AdjustmentNo] AS VarChar(100))) + ',', ',' + @AdjNo + ',') > 0);
    DELETE FROM [dbo].[Adjustment] WHERE CHARINDEX(',' + RTRIM(CAST([AdjustmentNo] AS VarChar(100))) + ',', ',' + @AdjNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteAreaWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteAreaWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteAreaWithSP]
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
    -- With @IsCommit a list holding a record that DeleteArea refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Tables] d WHERE d.[AreaNo] = a.[AreaNo]) THEN 'Area ' + ISNULL(a.[AreaName], '') + ' tidak bisa dihapus karena terdapat di menu tabel'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Roles] d WHERE d.[DefaultAreaNo] = a.[AreaNo]) THEN 'Area ' + ISNULL(a.[AreaName], '') + ' tidak bisa dihapus karena terdapat di menu role'
                END AS [Message]
            FROM [dbo].[Area] a WHERE CHARINDEX(',' + RTRIM(CAST([AreaNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Area] WHERE CHARINDEX(',' + RTRIM(CAST([AreaNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Area'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Area] WHERE CHARINDEX(',' + RTRIM(CAST([AreaNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteAttributeWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteAttributeWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteAttributeWithSP]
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
    -- With @IsCommit a list holding a record that DeleteAttribute refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[ProductCombinationDetails] d WHERE d.[AttributeNo] = a.[AttributeNo]) THEN 'Attribute ' + ISNULL(a.[AttributeName], '') + ' tidak bisa dihapus karena sudah terdapat di menu Barang Dan Jasa'
                END AS [Message]
            FROM [dbo].[Attributes] a WHERE CHARINDEX(',' + RTRIM(CAST([AttributeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Attributes] WHERE CHARINDEX(',' + RTRIM(CAST([AttributeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Attributes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[AttributeDetails] WHERE [AttributeNo] IN (SELECT [AttributeNo] FROM [dbo].[Attributes] WHERE CHARINDEX(',' + RTRIM(CAST([AttributeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[Attributes] WHERE CHARINDEX(',' + RTRIM(CAST([AttributeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteBillOfMaterialWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteBillOfMaterialWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteBillOfMaterialWithSP]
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
    -- With @IsCommit a list holding a bill that a production uses is refused whole, as DeleteBillOfMaterial refuses it (without
    -- a message of its own).
    IF @IsCommit = 1 AND EXISTS (SELECT 1 FROM [dbo].[ProductionDetails] WHERE [BillOfMaterialNo] IN (SELECT [BillOfMaterialNo] FROM [dbo].[BillOfMaterials] WHERE CHARINDEX(',' + RTRIM(CAST([BillOfMaterialNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0))
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[BillOfMaterials] WHERE CHARINDEX(',' + RTRIM(CAST([BillOfMaterialNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('BillOfMaterials'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[BillOfMaterialCost] WHERE [BillOfMaterialNo] IN (SELECT [BillOfMaterialNo] FROM [dbo].[BillOfMaterials] WHERE CHARINDEX(',' + RTRIM(CAST([BillOfMaterialNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[BillOfMaterialDetails] WHERE [BillOfMaterialNo] IN (SELECT [BillOfMaterialNo] FROM [dbo].[BillOfMaterials] WHERE CHARINDEX(',' + RTRIM(CAST([BillOfMaterialNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[BillOfMaterials] WHERE CHARINDEX(',' + RTRIM(CAST([BillOfMaterialNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteBranchWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteBranchWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteBranchWithSP]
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
    -- With @IsCommit a list holding a record that DeleteBranch refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[ImportAccountHistories] d WHERE d.[BranchNo] = a.[BranchNo]) THEN 'Cabang ' + ISNULL(a.[BranchName], '') + ' tidak bisa dihapus karena terdapat di menu Import Account History'
                END AS [Message]
            FROM [dbo].[Branches] a WHERE CHARINDEX(',' + RTRIM(CAST([BranchNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Branches] WHERE CHARINDEX(',' + RTRIM(CAST([BranchNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Branches'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Branches] WHERE CHARINDEX(',' + RTRIM(CAST([BranchNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteBrandWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteBrandWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteBrandWithSP]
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
    -- With @IsCommit a list holding a record that DeleteBrand refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Products] d WHERE d.[BrandNo] = a.[BrandNo]) THEN 'Brand ' + ISNULL(a.[BrandName], '') + ' tidak bisa dihapus karena terdapat di menu Product'
                END AS [Message]
            FROM [dbo].[Brands] a WHERE CHARINDEX(',' + RTRIM(CAST([BrandNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Brands] WHERE CHARINDEX(',' + RTRIM(CAST([BrandNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Brands'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Brands] WHERE CHARINDEX(',' + RTRIM(CAST([BrandNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteBudgetWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteBudgetWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteBudgetWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[Budgets] WHERE CHARINDEX(',' + RTRIM(CAST([BudgetNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Budgets'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[BudgetDetails] WHERE [BudgetNo] IN (SELECT [BudgetNo] FROM [dbo].[Budgets] WHERE CHARINDEX(',' + RTRIM(CAST([BudgetNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[BudgetPeriods] WHERE [BudgetNo] IN (SELECT [BudgetNo] FROM [dbo].[Budgets] WHERE CHARINDEX(',' + RTRIM(CAST([BudgetNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[Budgets] WHERE CHARINDEX(',' + RTRIM(CAST([BudgetNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteCategoryWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteCategoryWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteCategoryWithSP]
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
    -- With @IsCommit a list holding a record that DeleteCategory refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Products] d WHERE d.[CategoryNo] = a.[CategoryNo]) THEN 'Kategori ' + ISNULL(a.[CategoryName], '') + ' tidak bisa dihapus karena terdapat di menu produk'
                WHEN EXISTS (SELECT 1 FROM [dbo].[PaymentMethodDiscountCategories] d WHERE d.[CategoryNo] = a.[CategoryNo]) THEN 'Kategori ' + ISNULL(a.[CategoryName], '') + ' tidak bisa dihapus karena terdapat di menu kategori metode pembayaran'
                WHEN a.[TotalChild] > 0 THEN 'Kategori ' + ISNULL(a.[CategoryName], '') + ' tidak bisa dihapus karena merupakan induk kategori lainnya'
                END AS [Message]
            FROM [dbo].[Categories] a WHERE CHARINDEX(',' + RTRIM(CAST([CategoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Categories] WHERE CHARINDEX(',' + RTRIM(CAST([CategoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Categories'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[CategoryLanguages] WHERE [CategoryNo] IN (SELECT [CategoryNo] FROM [dbo].[Categories] WHERE CHARINDEX(',' + RTRIM(CAST([CategoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    -- As DeleteCategory: each parent loses a child.
    UPDATE [dbo].[Categories] SET [TotalChild] = [Categories].[TotalChild] - x.[Children]
    FROM [dbo].[Categories] JOIN (SELECT [ParentCategoryNo], COUNT(*) AS [Children] FROM [dbo].[Categories]
        WHERE CHARINDEX(',' + RTRIM(CAST([CategoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [ParentCategoryNo] IS NOT NULL GROUP BY [ParentCategoryNo]) AS x ON x.[ParentCategoryNo] = [Categories].[CategoryNo];
    DELETE FROM [dbo].[Categories] WHERE CHARINDEX(',' + RTRIM(CAST([CategoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteChangeSNWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteChangeSNWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteChangeSNWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[ChangeSN] WHERE CHARINDEX(',' + RTRIM(CAST([ChangeSNNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('ChangeSN'), BINARY BASE64, TYPE, ROOT('Root'));
    -- Each serial of the listed changes takes the new ID of its latest change not listed, else its first old ID, as in DeleteChangeSNWithSP.
    UPDATE [dbo].[ProductSerialNumber] SET [ProductSerialNumberID] = ISNULL(x.[NewProductSerialNumberID], x.[OldProductSerialNumberID])
    FROM [dbo].[ProductSerialNumber] JOIN (SELECT s.[ProductSerialNumberNo],
            (SELECT TOP 1 d.[NewProductSerialNumberID] FROM [dbo].[ChangeSNDetail] d JOIN [dbo].[ChangeSN] c ON c.[ChangeSNNo] = d.[ChangeSNNo]
             WHERE d.[ProductSerialNumberNo] = s.[ProductSerialNumberNo] AND CHARINDEX(',' + RTRIM(CAST(d.[ChangeSNNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') = 0 ORDER BY c.[ChangeSNDate] DESC, d.[OrderNo] DESC) AS [NewProductSerialNumberID],
            (SELECT TOP 1 d.[OldProductSerialNumberID] FROM [dbo].[ChangeSNDetail] d JOIN [dbo].[ChangeSN] c ON c.[ChangeSNNo] = d.[ChangeSNNo]
             WHERE d.[ProductSerialNumberNo] = s.[ProductSerialNumberNo] ORDER BY c.[ChangeSNDate], d.[OrderNo]) AS [OldProductSerialNumberID]
        FROM (SELECT DISTINCT [ProductSerialNumberNo] FROM [dbo].[ChangeSNDetail] WHERE CHARINDEX(',' + RTRIM(CAST([ChangeSNNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS s) AS x
        ON x.[ProductSerialNumberNo] = [ProductSerialNumber].[ProductSerialNumberNo];
    DELETE FROM [dbo].[ChangeSNDetail] WHERE [ChangeSNNo] IN (SELECT [ChangeSNNo] FROM [dbo].[ChangeSN] WHERE CHARINDEX(',' + RTRIM(CAST([ChangeSNNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ChangeSN] WHERE CHARINDEX(',' + RTRIM(CAST([ChangeSNNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteCityWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteCityWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteCityWithSP]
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
    -- With @IsCommit a list holding a record that DeleteCity refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Branches] d WHERE d.[CityNo] = a.[CityNo]) THEN 'Kota ' + ISNULL(a.[CityName], '') + ' tidak bisa dihapus karena terdapat di menu Cabang'
                END AS [Message]
            FROM [dbo].[Cities] a WHERE CHARINDEX(',' + RTRIM(CAST([CityNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Cities] WHERE CHARINDEX(',' + RTRIM(CAST([CityNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Cities'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Cities] WHERE CHARINDEX(',' + RTRIM(CAST([CityNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteCollectorWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteCollectorWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteCollectorWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @ContactSourceNo TinyInt = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    -- With @IsCommit a list holding a record that DeleteCollector refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[CustomerPayments] d WHERE d.[CollectorNo] = a.[CollectorNo]) THEN 'Kolektor ' + ISNULL(a.[CollectorName], '') + ' tidak bisa dihapus karena sudah terdapat di menu pelunasan'
                END AS [Message]
            FROM [dbo].[Collectors] a WHERE CHARINDEX(',' + RTRIM(CAST([CollectorNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Collectors] WHERE CHARINDEX(',' + RTRIM(CAST([CollectorNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Collectors'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteCollector: with @IsCommit the contacts of @ContactSourceNo and their groups go.
    IF @IsCommit = 1
    BEGIN
        DELETE FROM [dbo].[ContactGroups] WHERE [ContactNo] IN (SELECT [ContactNo] FROM [dbo].[Contacts] WHERE [ContactSourceNo] = @ContactSourceNo AND [RefNo] IN (SELECT [CollectorNo] FROM [dbo].[Collectors] WHERE CHARINDEX(',' + RTRIM(CAST([CollectorNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
        DELETE FROM [dbo].[Contacts] WHERE [ContactSourceNo] = @ContactSourceNo AND [RefNo] IN (SELECT [CollectorNo] FROM [dbo].[Collectors] WHERE CHARINDEX(',' + RTRIM(CAST([CollectorNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    END
    DELETE FROM [dbo].[Collectors] WHERE CHARINDEX(',' + RTRIM(CAST([CollectorNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteContactWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteContactWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteContactWithSP]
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
    -- With @IsCommit each contact is held to DeleteContact's rules; a list holding one it refuses is refused whole, and
    -- @ErrorText gives the single delete's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Supplier ' + [ContactName] + ' tidak bisa dihapus karena terdapat di menu ' + [Reason] + CHAR(13) + CHAR(10)
        FROM (SELECT c.[ContactName], CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Suppliers] d WHERE d.[SupplierNo] = c.[RefNo]) THEN 'supplier'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Customers] d WHERE d.[CustomerNo] = c.[RefNo]) THEN 'pelanggan'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Salesman] d WHERE d.[SalesmanNo] = c.[RefNo]) THEN 'salesman'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Collectors] d WHERE d.[CollectorNo] = c.[RefNo]) THEN 'kolektor' END AS [Reason]
            FROM [dbo].[Contacts] c WHERE CHARINDEX(',' + RTRIM(CAST(c.[ContactNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Reason] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Contacts] WHERE CHARINDEX(',' + RTRIM(CAST([ContactNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Contacts'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ContactGroups] WHERE [ContactNo] IN (SELECT [ContactNo] FROM [dbo].[Contacts] WHERE CHARINDEX(',' + RTRIM(CAST([ContactNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[Contacts] WHERE CHARINDEX(',' + RTRIM(CAST([ContactNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteConvertionCostWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteConvertionCostWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteConvertionCostWithSP]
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
    -- With @IsCommit each conversion cost is held to DeleteConvertionCost's rules; a list holding one it refuses is refused whole, and
    -- @ErrorText gives the single delete's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Convertion Cost ' + [ConvertionCostID] + ' tidak bisa dihapus karena terdapat di ' + [Reason] + CHAR(13) + CHAR(10)
        FROM (SELECT c.[ConvertionCostID], CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[BillOfMaterialCost] d WHERE d.[ConvertionCostNo] = c.[ConvertionCostNo]) THEN 'BOM'
                WHEN EXISTS (SELECT 1 FROM [dbo].[WorkOrderCost] d WHERE d.[ConvertionCostNo] = c.[ConvertionCostNo]) THEN 'WO' END AS [Reason]
            FROM [dbo].[ConvertionCost] c WHERE CHARINDEX(',' + RTRIM(CAST(c.[ConvertionCostNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Reason] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[ConvertionCost] WHERE CHARINDEX(',' + RTRIM(CAST([ConvertionCostNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('ConvertionCost'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ConvertionCost] WHERE CHARINDEX(',' + RTRIM(CAST([ConvertionCostNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteCostCenterWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteCostCenterWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteCostCenterWithSP]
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
    -- With @IsCommit a list holding a record that DeleteCostCenter refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[AccountHistories] d WHERE d.[CostCenterNo] = a.[CostCenterNo]) THEN 'Cost Center ' + ISNULL(a.[CostCenterName], '') + ' tidak bisa dihapus karena terdapat di menu account history'
                END AS [Message]
            FROM [dbo].[CostCenters] a WHERE CHARINDEX(',' + RTRIM(CAST([CostCenterNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[CostCenters] WHERE CHARINDEX(',' + RTRIM(CAST([CostCenterNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('CostCenters'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[CostCenters] WHERE CHARINDEX(',' + RTRIM(CAST([CostCenterNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteCountryWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteCountryWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteCountryWithSP]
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
    -- With @IsCommit a list holding a record that DeleteCountry refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Branches] d WHERE d.[CountryNo] = a.[CountryNo]) THEN 'Negara ' + ISNULL(a.[CountryName], '') + ' tidak bisa dihapus karena terdapat di menu Cabang'
                END AS [Message]
            FROM [dbo].[Countries] a WHERE CHARINDEX(',' + RTRIM(CAST([CountryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Countries] WHERE CHARINDEX(',' + RTRIM(CAST([CountryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Countries'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Countries] WHERE CHARINDEX(',' + RTRIM(CAST([CountryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteCurrencyWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteCurrencyWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteCurrencyWithSP]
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
    -- With @IsCommit a list holding a record that DeleteCurrency refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Suppliers] d WHERE d.[CurrencyNo] = a.[CurrencyNo]) THEN 'Mata uang ' + ISNULL(a.[CurrencyName], '') + ' tidak bisa dihapus karena terdapat di menu supplier'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Customers] d WHERE d.[CurrencyNo] = a.[CurrencyNo]) THEN 'Mata uang ' + ISNULL(a.[CurrencyName], '') + ' tidak bisa dihapus karena terdapat di menu pelanggan'
                END AS [Message]
            FROM [dbo].[Currency] a WHERE CHARINDEX(',' + RTRIM(CAST([CurrencyNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Currency] WHERE CHARINDEX(',' + RTRIM(CAST([CurrencyNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Currency'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Currency] WHERE CHARINDEX(',' + RTRIM(CAST([CurrencyNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteCustomerDPWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteCustomerDPWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteCustomerDPWithSP]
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
    -- With @IsCommit each down payment is held to DeleteCustomerDPWithSP's rules; a list holding one it refuses is refused whole, and
    -- @ErrorText gives the single delete's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'DP ' + [CustomerDownPaymentID] + ' tidak bisa dihapus karena ' + [Reason] + CHAR(13) + CHAR(10)
        FROM (SELECT d.[CustomerDownPaymentID], CASE
                WHEN d.[ReconciledDate] IS NOT NULL THEN 'sudah di rekonsiliasi'
                WHEN d.[IsChequeVoid] = 0 AND d.[DPLeft] <> d.[TotalDP] THEN 'sudah digunakan' END AS [Reason]
            FROM [dbo].[CustomerDownPayments] d WHERE CHARINDEX(',' + RTRIM(CAST(d.[CustomerDownPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Reason] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[CustomerDownPayments] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerDownPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('CustomerDownPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[CustomerDownPayments] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerDownPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteCustomerPaymentWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteCustomerPaymentWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteCustomerPaymentWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[CustomerPayments] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('CustomerPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[CustomerPaymentDP] WHERE [CustomerPaymentNo] IN (SELECT [CustomerPaymentNo] FROM [dbo].[CustomerPayments] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[CustomerPaymentDetails] WHERE [CustomerPaymentNo] IN (SELECT [CustomerPaymentNo] FROM [dbo].[CustomerPayments] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[CustomerPaymentDiscounts] WHERE [CustomerPaymentNo] IN (SELECT [CustomerPaymentNo] FROM [dbo].[CustomerPayments] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[CustomerPayments] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteCustomerTypeWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteCustomerTypeWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteCustomerTypeWithSP]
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
    -- With @IsCommit a list holding a record that DeleteCustomerType refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Customers] d WHERE d.[CustomerTypeNo] = a.[CustomerTypeNo]) THEN 'Customer ' + ISNULL(a.[CustomerTypeName], '') + ' tidak bisa dihapus karena terdapat di menu Tipe Pelanggan'
                END AS [Message]
            FROM [dbo].[CustomerTypes] a WHERE CHARINDEX(',' + RTRIM(CAST([CustomerTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[CustomerTypes] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('CustomerTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[CustomerTypes] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteCustomerWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteCustomerWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteCustomerWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @IsMembershipSystem Bit = NULL,
    @ContactSourceNo TinyInt = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    -- With @IsCommit each customer is held to DeleteCustomer's rules; a list holding one it refuses is refused whole, and
    -- @ErrorText gives the single delete's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Pelanggan ' + [CustomerName] + ' tidak bisa dihapus karena ' + [Reason] + CHAR(13) + CHAR(10)
        FROM (SELECT c.[CustomerName], CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Sales] d WHERE d.[CustomerNo] = c.[CustomerNo]) THEN 'terdapat di menu penjualan'
                WHEN EXISTS (SELECT 1 FROM [dbo].[POSSales] d WHERE d.[CustomerNo] = c.[CustomerNo]) THEN 'terdapat di menu POS Sales'
                WHEN EXISTS (SELECT 1 FROM [dbo].[DeliveryOrders] d WHERE d.[CustomerNo] = c.[CustomerNo]) THEN 'terdapat di menu DO'
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesOrder] d WHERE d.[CustomerNo] = c.[CustomerNo]) THEN 'terdapat di menu SO'
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesReturns] d WHERE d.[CustomerNo] = c.[CustomerNo]) THEN 'terdapat di retur jual'
                WHEN EXISTS (SELECT 1 FROM [dbo].[CustomerPayments] d WHERE d.[CustomerNo] = c.[CustomerNo]) THEN 'terdapat di menu pelunasan'
                WHEN EXISTS (SELECT 1 FROM [dbo].[CustomerDownPayments] d WHERE d.[CustomerNo] = c.[CustomerNo]) THEN 'terdapat di menu DP' END AS [Reason]
            FROM [dbo].[Customers] c WHERE CHARINDEX(',' + RTRIM(CAST(c.[CustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Reason] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Customers] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Customers'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteCustomer: the details and custom column values go, the fingers with @IsMembershipSystem; with @IsCommit the
    -- fingers, log, point history and contact list (the contacts of @ContactSourceNo and their groups) go too. Wallets stay.
    DELETE FROM [dbo].[CustomerDetails] WHERE [CustomerNo] IN (SELECT [CustomerNo] FROM [dbo].[Customers] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ColumnReferencesValues] WHERE [RefNo] IN (SELECT [CustomerNo] FROM [dbo].[Customers] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    IF @IsMembershipSystem = 1
        DELETE FROM [dbo].[CustomerFingers] WHERE [CustomerNo] IN (SELECT [CustomerNo] FROM [dbo].[Customers] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    IF @IsCommit = 1
    BEGIN
        DELETE FROM [dbo].[CustomerFingers] WHERE [CustomerNo] IN (SELECT [CustomerNo] FROM [dbo].[Customers] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
        DELETE FROM [dbo].[CustomerLogs] WHERE [CustomerNo] IN (SELECT [CustomerNo] FROM [dbo].[Customers] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
        DELETE FROM [dbo].[HistoryPoint] WHERE [CustomerNo] IN (SELECT [CustomerNo] FROM [dbo].[Customers] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
        DELETE FROM [dbo].[ContactGroups] WHERE [ContactNo] IN (SELECT [ContactNo] FROM [dbo].[Contacts] WHERE [ContactSourceNo] = @ContactSourceNo AND [RefNo] IN (SELECT [CustomerNo] FROM [dbo].[Customers] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
        DELETE FROM [dbo].[Contacts] WHERE [ContactSourceNo] = @ContactSourceNo AND [RefNo] IN (SELECT [CustomerNo] FROM [dbo].[Customers] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    END
    DELETE FROM [dbo].[Customers] WHERE CHARINDEX(',' + RTRIM(CAST([CustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteDOWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteDOWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteDOWithSP]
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
    -- With @IsCommit each delivery order is held to DeleteDOWithSP's rules; a list holding one it refuses is refused whole, and
    -- @ErrorText gives the single delete's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'DO ' + [DeliveryOrderID] + ' tidak bisa dihapus karena terdapat di menu ' + [Reason] + CHAR(13) + CHAR(10)
        FROM (SELECT o.[DeliveryOrderID], CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesDetails] d WHERE d.[DeliveryOrderNo] = o.[DeliveryOrderNo]) THEN 'Penjualan'
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesReturnDetails] d WHERE d.[DeliveryOrderNo] = o.[DeliveryOrderNo]) THEN 'Retur jual' END AS [Reason]
            FROM [dbo].[DeliveryOrders] o WHERE (CHARINDEX(',' + RTRIM(CAST(o.[DeliveryOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST(o.[DeliveryOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0)) AS x
        WHERE [Reason] IS NOT NULL;
    -- With @IsCommit a list holding a delivery order validated by another user is refused whole too, with DeleteDOWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Data sudah divalidasi' + CHAR(13) + CHAR(10)
        FROM [dbo].[DeliveryOrders] WHERE (CHARINDEX(',' + RTRIM(CAST([DeliveryOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([DeliveryOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AND [HasValidate] = 1 AND ISNULL([ValidateBy], '') <> @UserName;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[DeliveryOrders] WHERE (CHARINDEX(',' + RTRIM(CAST([DeliveryOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([DeliveryOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) FOR XML RAW('DeliveryOrders'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[DeliveryOrderDetailCombinations] WHERE [DeliveryOrderNo] IN (SELECT [DeliveryOrderNo] FROM [dbo].[DeliveryOrders] WHERE (CHARINDEX(',' + RTRIM(CAST([DeliveryOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([DeliveryOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[DeliveryOrderDetails] WHERE [DeliveryOrderNo] IN (SELECT [DeliveryOrderNo] FROM [dbo].[DeliveryOrders] WHERE (CHARINDEX(',' + RTRIM(CAST([DeliveryOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([DeliveryOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[DeliveryOrderSN] WHERE [DeliveryOrderNo] IN (SELECT [DeliveryOrderNo] FROM [dbo].[DeliveryOrders] WHERE (CHARINDEX(',' + RTRIM(CAST([DeliveryOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([DeliveryOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[DeliveryOrders] WHERE (CHARINDEX(',' + RTRIM(CAST([DeliveryOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([DeliveryOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteEFakturWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteEFakturWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteEFakturWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[EFaktur] WHERE (CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SPTID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) FOR XML RAW('EFaktur'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[EFakturPajakKeluar] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[EFaktur] WHERE (CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SPTID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[EFakturPajakMasuk] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[EFaktur] WHERE (CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SPTID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[EFaktur] WHERE (CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SPTID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteFeedbackWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteFeedbackWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteFeedbackWithSP]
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
    -- With @IsCommit a list holding a record that DeleteFeedback refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[POSFeedbacks] d WHERE d.[FeedbackNo] = a.[FeedbackNo]) THEN 'Feedback ' + ISNULL(a.[FeedbackName], '') + ' tidak bisa dihapus karena terdapat di menu POS Feedback'
                END AS [Message]
            FROM [dbo].[Feedbacks] a WHERE CHARINDEX(',' + RTRIM(CAST([FeedbackNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Feedbacks] WHERE CHARINDEX(',' + RTRIM(CAST([FeedbackNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Feedbacks'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Feedbacks] WHERE CHARINDEX(',' + RTRIM(CAST([FeedbackNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteFixedAssetTypeWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteFixedAssetTypeWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteFixedAssetTypeWithSP]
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
    -- With @IsCommit a list holding an asset type that assets name is refused whole, with DeleteFixedAssetType's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Jenis Asset ' + [FixedAssetTypeName] + ' tidak bisa dihapus karena sudah terdapat di menu asset' + CHAR(13) + CHAR(10)
        FROM [dbo].[FixedAssetTypes] WHERE CHARINDEX(',' + RTRIM(CAST([FixedAssetTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [FixedAssetTypeNo] IN (SELECT [FixedAssetTypeNo] FROM [dbo].[FixedAssets]);
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[FixedAssetTypes] WHERE CHARINDEX(',' + RTRIM(CAST([FixedAssetTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('FixedAssetTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[FixedAssetTypes] WHERE CHARINDEX(',' + RTRIM(CAST([FixedAssetTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteFixedAssetWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteFixedAssetWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteFixedAssetWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[FixedAssets] WHERE (CHARINDEX(',' + RTRIM(CAST([FixedAssetNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([FixedAssetID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) FOR XML RAW('FixedAssets'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[FixedAssetDetails] WHERE [FixedAssetNo] IN (SELECT [FixedAssetNo] FROM [dbo].[FixedAssets] WHERE (CHARINDEX(',' + RTRIM(CAST([FixedAssetNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([FixedAssetID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[FixedAssets] WHERE (CHARINDEX(',' + RTRIM(CAST([FixedAssetNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([FixedAssetID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteGroupWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteGroupWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteGroupWithSP]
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
    -- With @IsCommit a list holding a group that contacts are in is refused whole, with DeleteGroup's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Grup ' + [GroupName] + ' tidak bisa dihapus karena terdapat di menu contact' + CHAR(13) + CHAR(10)
        FROM [dbo].[Groups] WHERE CHARINDEX(',' + RTRIM(CAST([GroupNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [GroupNo] IN (SELECT [GroupNo] FROM [dbo].[ContactGroups]);
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Groups] WHERE CHARINDEX(',' + RTRIM(CAST([GroupNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Groups'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Groups] WHERE CHARINDEX(',' + RTRIM(CAST([GroupNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteHistoryPointWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteHistoryPointWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteHistoryPointWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[HistoryPoint] WHERE CHARINDEX(',' + RTRIM(CAST([HistoryPointNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('HistoryPoint'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteHistoryPoint: each entry's points leave its customer's TotalPoint, where SaveHistoryPoint put them.
    UPDATE [dbo].[Customers] SET [TotalPoint] = [Customers].[TotalPoint] - x.[Point]
    FROM [dbo].[Customers] JOIN (SELECT [CustomerNo], SUM([Point]) AS [Point] FROM [dbo].[HistoryPoint]
        WHERE CHARINDEX(',' + RTRIM(CAST([HistoryPointNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 GROUP BY [CustomerNo]) AS x ON x.[CustomerNo] = [Customers].[CustomerNo];
    DELETE FROM [dbo].[HistoryPoint] WHERE CHARINDEX(',' + RTRIM(CAST([HistoryPointNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteItemTransferInWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteItemTransferInWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteItemTransferInWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[ItemTransferIn] WHERE CHARINDEX(',' + RTRIM(CAST([ItemTransferInNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('ItemTransferIn'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ItemTransferInDetailCombinations] WHERE [ItemTransferInNo] IN (SELECT [ItemTransferInNo] FROM [dbo].[ItemTransferIn] WHERE CHARINDEX(',' + RTRIM(CAST([ItemTransferInNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ItemTransferInDetails] WHERE [ItemTransferInNo] IN (SELECT [ItemTransferInNo] FROM [dbo].[ItemTransferIn] WHERE CHARINDEX(',' + RTRIM(CAST([ItemTransferInNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ItemTransferInSN] WHERE [ItemTransferInNo] IN (SELECT [ItemTransferInNo] FROM [dbo].[ItemTransferIn] WHERE CHARINDEX(',' + RTRIM(CAST([ItemTransferInNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ItemTransferIn] WHERE CHARINDEX(',' + RTRIM(CAST([ItemTransferInNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteItemTransferOutWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteItemTransferOutWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteItemTransferOutWithSP]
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
    -- With @IsCommit a list holding a transfer out that an item transfer in takes is refused whole, with DeleteItemTransferOut's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [ItemTransferOutID] + ' tidak bisa dihapus karena sudah terdapat di menu barang masuk' + CHAR(13) + CHAR(10)
        FROM [dbo].[ItemTransferOut] WHERE CHARINDEX(',' + RTRIM(CAST([ItemTransferOutNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [ItemTransferOutNo] IN (SELECT [ItemTransferOutNo] FROM [dbo].[ItemTransferInDetails]);
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[ItemTransferOut] WHERE CHARINDEX(',' + RTRIM(CAST([ItemTransferOutNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('ItemTransferOut'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ItemTransferOutDetailCombinations] WHERE [ItemTransferOutNo] IN (SELECT [ItemTransferOutNo] FROM [dbo].[ItemTransferOut] WHERE CHARINDEX(',' + RTRIM(CAST([ItemTransferOutNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ItemTransferOutDetails] WHERE [ItemTransferOutNo] IN (SELECT [ItemTransferOutNo] FROM [dbo].[ItemTransferOut] WHERE CHARINDEX(',' + RTRIM(CAST([ItemTransferOutNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ItemTransferOutSN] WHERE [ItemTransferOutNo] IN (SELECT [ItemTransferOutNo] FROM [dbo].[ItemTransferOut] WHERE CHARINDEX(',' + RTRIM(CAST([ItemTransferOutNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ItemTransferOut] WHERE CHARINDEX(',' + RTRIM(CAST([ItemTransferOutNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteJobTypeWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteJobTypeWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteJobTypeWithSP]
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
    DELETE FROM [dbo].[JobTypes] WHERE CHARINDEX(',' + RTRIM(CAST([JobTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteJournalTemplateWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteJournalTemplateWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteJournalTemplateWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[JournalTemplate] WHERE CHARINDEX(',' + RTRIM(CAST([JournalTemplateNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('JournalTemplate'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[JournalTemplateDetails] WHERE [JournalTemplateNo] IN (SELECT [JournalTemplateNo] FROM [dbo].[JournalTemplate] WHERE CHARINDEX(',' + RTRIM(CAST([JournalTemplateNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[JournalTemplate] WHERE CHARINDEX(',' + RTRIM(CAST([JournalTemplateNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteJournalVoucherWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteJournalVoucherWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteJournalVoucherWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[JournalVouchers] WHERE CHARINDEX(',' + RTRIM(CAST([JournalVoucherNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('JournalVouchers'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[JournalVoucherDetails] WHERE [JournalVoucherNo] IN (SELECT [JournalVoucherNo] FROM [dbo].[JournalVouchers] WHERE CHARINDEX(',' + RTRIM(CAST([JournalVoucherNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[JournalVoucherImages] WHERE [JournalVoucherNo] IN (SELECT [JournalVoucherNo] FROM [dbo].[JournalVouchers] WHERE CHARINDEX(',' + RTRIM(CAST([JournalVoucherNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[JournalVouchers] WHERE CHARINDEX(',' + RTRIM(CAST([JournalVoucherNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteLokerStatusWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteLokerStatusWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteLokerStatusWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[LokerStatus] WHERE CHARINDEX(',' + RTRIM(CAST([LokerStatusNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('LokerStatus'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[LokerStatus] WHERE CHARINDEX(',' + RTRIM(CAST([LokerStatusNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteLokerWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteLokerWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteLokerWithSP]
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
    -- With @IsCommit a list holding a record that DeleteLoker refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[POSSales] d WHERE d.[LokerNo] = a.[LokerNo]) THEN 'Loker ' + ISNULL(a.[LokerName], '') + ' tidak bisa dihapus karena terdapat di menu POS Penjualan'
                END AS [Message]
            FROM [dbo].[Loker] a WHERE CHARINDEX(',' + RTRIM(CAST([LokerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Loker] WHERE CHARINDEX(',' + RTRIM(CAST([LokerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Loker'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Loker] WHERE CHARINDEX(',' + RTRIM(CAST([LokerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteLotteryScheduleWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteLotteryScheduleWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteLotteryScheduleWithSP]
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
    -- With @IsCommit a list holding a record that DeleteLotterySchedule refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Lottery] d WHERE d.[LotteryScheduleNo] = a.[No]) THEN 'Jadwal Undian ' + ISNULL(CAST(a.[No] AS VarChar(100)), '') + ' tidak bisa dihapus karena terdapat di menu Undian'
                END AS [Message]
            FROM [dbo].[LotterySchedules] a WHERE CHARINDEX(',' + RTRIM(CAST([No] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[LotterySchedules] WHERE CHARINDEX(',' + RTRIM(CAST([No] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('LotterySchedules'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[LotterySchedules] WHERE CHARINDEX(',' + RTRIM(CAST([No] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteMaterialRelease]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteMaterialRelease];
GO
CREATE PROCEDURE [dbo].[MultiDeleteMaterialRelease]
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
    -- With @IsCommit a list holding a release whose work order has a material result is refused whole, with
    -- DeleteMaterialRelease's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Material Release ' + [MaterialReleaseID] + ' tidak bisa dihapus karena terdapat di Material Result' + CHAR(13) + CHAR(10)
        FROM [dbo].[MaterialReleases] WHERE CHARINDEX(',' + RTRIM(CAST([MaterialReleaseNo] AS VarChar(100))) + ',', ',' + @MaterialReleaseNo + ',') > 0 AND [WorkOrderNo] IN (SELECT [WorkOrderNo] FROM [dbo].[MaterialResults]);
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[MaterialReleases] WHERE CHARINDEX(',' + RTRIM(CAST([MaterialReleaseNo] AS VarChar(100))) + ',', ',' + @MaterialReleaseNo + ',') > 0 FOR XML RAW('MaterialReleases'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[MaterialReleaseDetailCombinations] WHERE [MaterialReleaseNo] IN (SELECT [MaterialReleaseNo] FROM [dbo].[MaterialReleases] WHERE CHARINDEX(',' + RTRIM(CAST([MaterialReleaseNo] AS VarChar(100))) + ',', ',' + @MaterialReleaseNo + ',') > 0);
    DELETE FROM [dbo].[MaterialReleaseDetails] WHERE [MaterialReleaseNo] IN (SELECT [MaterialReleaseNo] FROM [dbo].[MaterialReleases] WHERE CHARINDEX(',' + RTRIM(CAST([MaterialReleaseNo] AS VarChar(100))) + ',', ',' + @MaterialReleaseNo + ',') > 0);
    DELETE FROM [dbo].[MaterialReleaseSN] WHERE [MaterialReleaseNo] IN (SELECT [MaterialReleaseNo] FROM [dbo].[MaterialReleases] WHERE CHARINDEX(',' + RTRIM(CAST([MaterialReleaseNo] AS VarChar(100))) + ',', ',' + @MaterialReleaseNo + ',') > 0);
    DELETE FROM [dbo].[MaterialReleases] WHERE CHARINDEX(',' + RTRIM(CAST([MaterialReleaseNo] AS VarChar(100))) + ',', ',' + @MaterialReleaseNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteMaterialResult]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteMaterialResult];
GO
CREATE PROCEDURE [dbo].[MultiDeleteMaterialResult]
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
    SET @XML = (SELECT * FROM [dbo].[MaterialResults] WHERE CHARINDEX(',' + RTRIM(CAST([MaterialResultNo] AS VarChar(100))) + ',', ',' + @MaterialResultNo + ',') > 0 FOR XML RAW('MaterialResults'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[MaterialResultDetailCombinations] WHERE [MaterialResultNo] IN (SELECT [MaterialResultNo] FROM [dbo].[MaterialResults] WHERE CHARINDEX(',' + RTRIM(CAST([MaterialResultNo] AS VarChar(100))) + ',', ',' + @MaterialResultNo + ',') > 0);
    DELETE FROM [dbo].[MaterialResultDetails] WHERE [MaterialResultNo] IN (SELECT [MaterialResultNo] FROM [dbo].[MaterialResults] WHERE CHARINDEX(',' + RTRIM(CAST([MaterialResultNo] AS VarChar(100))) + ',', ',' + @MaterialResultNo + ',') > 0);
    DELETE FROM [dbo].[MaterialResultSN] WHERE [MaterialResultNo] IN (SELECT [MaterialResultNo] FROM [dbo].[MaterialResults] WHERE CHARINDEX(',' + RTRIM(CAST([MaterialResultNo] AS VarChar(100))) + ',', ',' + @MaterialResultNo + ',') > 0);
    DELETE FROM [dbo].[MaterialResults] WHERE CHARINDEX(',' + RTRIM(CAST([MaterialResultNo] AS VarChar(100))) + ',', ',' + @MaterialResultNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteNewsWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteNewsWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteNewsWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[News] WHERE CHARINDEX(',' + RTRIM(CAST([NewsNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('News'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[NewsDetails] WHERE [NewsNo] IN (SELECT [NewsNo] FROM [dbo].[News] WHERE CHARINDEX(',' + RTRIM(CAST([NewsNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[NewsSourceDetail] WHERE [NewsNo] IN (SELECT [NewsNo] FROM [dbo].[News] WHERE CHARINDEX(',' + RTRIM(CAST([NewsNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[News] WHERE CHARINDEX(',' + RTRIM(CAST([NewsNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteOtherDepositWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteOtherDepositWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteOtherDepositWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[OtherDeposit] WHERE CHARINDEX(',' + RTRIM(CAST([OtherDepositNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('OtherDeposit'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[OtherDepositDetails] WHERE [OtherDepositNo] IN (SELECT [OtherDepositNo] FROM [dbo].[OtherDeposit] WHERE CHARINDEX(',' + RTRIM(CAST([OtherDepositNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[OtherDepositImages] WHERE [OtherDepositNo] IN (SELECT [OtherDepositNo] FROM [dbo].[OtherDeposit] WHERE CHARINDEX(',' + RTRIM(CAST([OtherDepositNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[OtherDeposit] WHERE CHARINDEX(',' + RTRIM(CAST([OtherDepositNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteOtherPaymentWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteOtherPaymentWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteOtherPaymentWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[OtherPayments] WHERE (CHARINDEX(',' + RTRIM(CAST([OtherPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([OtherPaymentID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) FOR XML RAW('OtherPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[OtherPaymentDetails] WHERE [OtherPaymentNo] IN (SELECT [OtherPaymentNo] FROM [dbo].[OtherPayments] WHERE (CHARINDEX(',' + RTRIM(CAST([OtherPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([OtherPaymentID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[OtherPaymentImages] WHERE [OtherPaymentNo] IN (SELECT [OtherPaymentNo] FROM [dbo].[OtherPayments] WHERE (CHARINDEX(',' + RTRIM(CAST([OtherPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([OtherPaymentID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[OtherPayments] WHERE (CHARINDEX(',' + RTRIM(CAST([OtherPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([OtherPaymentID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeletePaymentMethodeWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeletePaymentMethodeWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeletePaymentMethodeWithSP]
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
    -- With @IsCommit a list holding a record that DeletePaymentMethode refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[POSSales] d WHERE d.[PaymentMethodNo] = a.[PaymentMethodNo]) THEN 'Metode Pembayaran ' + ISNULL(a.[PaymentMethodName], '') + ' tidak bisa dihapus karena terdapat di menu POS Sales'
                WHEN EXISTS (SELECT 1 FROM [dbo].[POSMultiPayments] d WHERE d.[PaymentMethodNo] = a.[PaymentMethodNo]) THEN 'Metode Pembayaran ' + ISNULL(a.[PaymentMethodName], '') + ' tidak bisa dihapus karena terdapat di menu POS Sales'
                END AS [Message]
            FROM [dbo].[PaymentMethods] a WHERE CHARINDEX(',' + RTRIM(CAST([PaymentMethodNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[PaymentMethods] WHERE CHARINDEX(',' + RTRIM(CAST([PaymentMethodNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('PaymentMethods'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PaymentMethodDiscountCategories] WHERE [PaymentMethodNo] IN (SELECT [PaymentMethodNo] FROM [dbo].[PaymentMethods] WHERE CHARINDEX(',' + RTRIM(CAST([PaymentMethodNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[PaymentMethods] WHERE CHARINDEX(',' + RTRIM(CAST([PaymentMethodNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeletePOWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeletePOWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeletePOWithSP]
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
    -- With @IsCommit each purchase order is held to DeletePOWithSP's rules; a list holding one it refuses is refused whole, and
    -- @ErrorText gives the single delete's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [PurchaseOrderID] + ' tidak bisa dihapus karena sudah terdapat di menu ' + [Reason] + CHAR(13) + CHAR(10)
        FROM (SELECT o.[PurchaseOrderID], CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[ReceivedItemDetails] d WHERE d.[PurchaseOrderNo] = o.[PurchaseOrderNo]) THEN 'Penerimaan Barang'
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseDetails] d WHERE d.[PurchaseOrderNo] = o.[PurchaseOrderNo]) THEN 'Pembeliaan' END AS [Reason]
            FROM [dbo].[PurchaseOrder] o WHERE CHARINDEX(',' + RTRIM(CAST(o.[PurchaseOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Reason] IS NOT NULL;
    -- With @IsCommit a list holding a purchase order validated by another user is refused whole too, with DeletePOWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [PurchaseOrderID] + ' tidak bisa disimpan dihapus sudah divalidasi' + CHAR(13) + CHAR(10)
        FROM [dbo].[PurchaseOrder] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [HasValidate] = 1 AND ISNULL([ValidateBy], '') <> @UserName;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[PurchaseOrder] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('PurchaseOrder'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PurchaseOrderDetailCombinations] WHERE [PurchaseOrderNo] IN (SELECT [PurchaseOrderNo] FROM [dbo].[PurchaseOrder] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[PurchaseOrderDetails] WHERE [PurchaseOrderNo] IN (SELECT [PurchaseOrderNo] FROM [dbo].[PurchaseOrder] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[PurchaseOrderSN] WHERE [PurchaseOrderNo] IN (SELECT [PurchaseOrderNo] FROM [dbo].[PurchaseOrder] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[PurchaseOrder] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeletePrinterWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeletePrinterWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeletePrinterWithSP]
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
    -- With @IsCommit a list holding a printer that categories still point at is refused whole, with DeletePrinter's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Printer ' + CAST(a.[PrinterNo] AS VarChar(100)) + ' tidak bisa dihapus karena Terdapat di Category ' + CHAR(13) + CHAR(10)
        FROM [dbo].[Printers] a WHERE CHARINDEX(',' + RTRIM(CAST(a.[PrinterNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0
        AND EXISTS (SELECT 1 FROM [dbo].[Categories] d WHERE d.[PrinterNo] = a.[PrinterNo]);
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Printers] WHERE CHARINDEX(',' + RTRIM(CAST([PrinterNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Printers'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Printers] WHERE CHARINDEX(',' + RTRIM(CAST([PrinterNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeletePrizeWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeletePrizeWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeletePrizeWithSP]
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
    -- With @IsCommit a list holding a record that DeletePrize refuses is refused whole, as DeletePrize refuses it (without
    -- a message of its own).
    IF @IsCommit = 1 AND EXISTS (SELECT 1 FROM [dbo].[Prizes] a WHERE (CHARINDEX(',' + RTRIM(CAST([PrizeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AND (EXISTS (SELECT 1 FROM [dbo].[LotteryWinners] d WHERE d.[PrizeNo] = a.[PrizeNo])))
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Prizes] WHERE CHARINDEX(',' + RTRIM(CAST([PrizeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Prizes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Prizes] WHERE CHARINDEX(',' + RTRIM(CAST([PrizeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteProductiomDepartmentWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteProductiomDepartmentWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteProductiomDepartmentWithSP]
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
    -- With @IsCommit a list holding a record that DeleteProductiomDepartment refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[WorkOrders] d WHERE d.[ProductionDepartmentNo] = a.[ProductionDepartmentNo]) THEN 'Production Department ' + ISNULL(a.[ProductionDepartmentName], '') + ' tidak bisa dihapus karena terdapat di WO'
                END AS [Message]
            FROM [dbo].[ProductionDepartments] a WHERE CHARINDEX(',' + RTRIM(CAST([ProductionDepartmentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[ProductionDepartments] WHERE CHARINDEX(',' + RTRIM(CAST([ProductionDepartmentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('ProductionDepartments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ProductionDepartments] WHERE CHARINDEX(',' + RTRIM(CAST([ProductionDepartmentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteProduction]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteProduction];
GO
CREATE PROCEDURE [dbo].[MultiDeleteProduction]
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
    SET @XML = (SELECT * FROM [dbo].[Production] WHERE CHARINDEX(',' + RTRIM(CAST([ProductionNo] AS VarChar(100))) + ',', ',' + @ProductionNo + ',') > 0 FOR XML RAW('Production'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ProductionDetailCombinations] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE CHARINDEX(',' + RTRIM(CAST([ProductionNo] AS VarChar(100))) + ',', ',' + @ProductionNo + ',') > 0);
    DELETE FROM [dbo].[ProductionDetails] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE CHARINDEX(',' + RTRIM(CAST([ProductionNo] AS VarChar(100))) + ',', ',' + @ProductionNo + ',') > 0);
    DELETE FROM [dbo].[ProductionExpenses] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE CHARINDEX(',' + RTRIM(CAST([ProductionNo] AS VarChar(100))) + ',', ',' + @ProductionNo + ',') > 0);
    DELETE FROM [dbo].[ProductionResultAccounts] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE CHARINDEX(',' + RTRIM(CAST([ProductionNo] AS VarChar(100))) + ',', ',' + @ProductionNo + ',') > 0);
    DELETE FROM [dbo].[ProductionResultCombinations] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE CHARINDEX(',' + RTRIM(CAST([ProductionNo] AS VarChar(100))) + ',', ',' + @ProductionNo + ',') > 0);
    DELETE FROM [dbo].[ProductionResultSN] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE CHARINDEX(',' + RTRIM(CAST([ProductionNo] AS VarChar(100))) + ',', ',' + @ProductionNo + ',') > 0);
    DELETE FROM [dbo].[ProductionResults] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE CHARINDEX(',' + RTRIM(CAST([ProductionNo] AS VarChar(100))) + ',', ',' + @ProductionNo + ',') > 0);
    DELETE FROM [dbo].[ProductionSN] WHERE [ProductionNo] IN (SELECT [ProductionNo] FROM [dbo].[Production] WHERE CHARINDEX(',' + RTRIM(CAST([ProductionNo] AS VarChar(100))) + ',', ',' + @ProductionNo + ',') > 0);
    DELETE FROM [dbo].[Production] WHERE CHARINDEX(',' + RTRIM(CAST([ProductionNo] AS VarChar(100))) + ',', ',' + @ProductionNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteProductSerialNumberWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteProductSerialNumberWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteProductSerialNumberWithSP]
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
    -- With @IsCommit a list holding a record that DeleteProductSerialNumber refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[AdjustmentSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Penyesuaian'
                WHEN EXISTS (SELECT 1 FROM [dbo].[DeliveryOrderSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Delivery Order'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ItemTransferInSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Kiriman Masuk'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ItemTransferOutSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Kiriman Keluar '
                WHEN EXISTS (SELECT 1 FROM [dbo].[POSSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu POS '
                WHEN EXISTS (SELECT 1 FROM [dbo].[ProductionResultSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Produksi '
                WHEN EXISTS (SELECT 1 FROM [dbo].[ProductionSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Produksi '
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseOrderSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu PO '
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseReturnSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Retur Beli '
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Pembelian '
                WHEN EXISTS (SELECT 1 FROM [dbo].[ReceivedItemSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Penerimaan Barang '
                WHEN EXISTS (SELECT 1 FROM [dbo].[ReceivingSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Barang Masuk '
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesOrderSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu SO '
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesReturnSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Retur Jual '
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Penjualan'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ShippingSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Shipping'
                WHEN EXISTS (SELECT 1 FROM [dbo].[WarehouseTransferSN] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Mutasi '
                WHEN EXISTS (SELECT 1 FROM [dbo].[ChangeSNDetail] d WHERE d.[ProductSerialNumberNo] = a.[ProductSerialNumberNo]) THEN 'Product Serial Number ' + ISNULL(a.[ProductSerialNumberID], '') + ' Tidak Dapat dihapus Karena Terdapat di menu Perubahaan SN'
                END AS [Message]
            FROM [dbo].[ProductSerialNumber] a WHERE (CHARINDEX(',' + RTRIM(CAST([ProductSerialNumberNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ProductSerialNumberID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0)) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[ProductSerialNumber] WHERE (CHARINDEX(',' + RTRIM(CAST([ProductSerialNumberNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ProductSerialNumberID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) FOR XML RAW('ProductSerialNumber'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteProductSerialNumber: the serial's warehouse rows go only with @IsCommit (an edit deletes the serial and saves
    -- it again); its detail rows stay.
    IF @IsCommit = 1
        DELETE FROM [dbo].[ProductSerialNumberWarehouse] WHERE [ProductSerialNumberNo] IN (SELECT [ProductSerialNumberNo] FROM [dbo].[ProductSerialNumber] WHERE (CHARINDEX(',' + RTRIM(CAST([ProductSerialNumberNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ProductSerialNumberID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[ProductSerialNumber] WHERE (CHARINDEX(',' + RTRIM(CAST([ProductSerialNumberNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ProductSerialNumberID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteProductWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteProductWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteProductWithSP]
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
    -- With @IsCommit each product is held to DeleteProduct's rules; a list holding one it refuses is refused whole, and
    -- @ErrorText gives the single delete's message for each; a product in a WO's materials, which DeleteProduct
    -- refuses without a message, is given the WO one.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [ProductName] + ' tidak bisa dihapus karena ' + [Reason] + CHAR(13) + CHAR(10)
        FROM (SELECT p.[ProductName], CASE
                WHEN p.[TotalChild] > 0 THEN 'Memiliki Sub'
                WHEN EXISTS (SELECT 1 FROM [dbo].[POSSalesDetails] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di POS Sales'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ProductDetails] d WHERE d.[ItemNo] = p.[ProductNo]) THEN 'terdapat di produk grup'
                WHEN EXISTS (SELECT 1 FROM [dbo].[WarehouseTransferDetails] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di mutasi'
                WHEN EXISTS (SELECT 1 FROM [dbo].[COGSAverage] d WHERE d.[ProductNo] = p.[ProductNo])
                    OR EXISTS (SELECT 1 FROM [dbo].[COGSFIFO] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di transaksi'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ShippingDetails] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di menu shipping'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ReceivingDetails] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di receiving'
                WHEN EXISTS (SELECT 1 FROM [dbo].[WorkOrderDetails] d WHERE d.[ProductNo] = p.[ProductNo])
                    OR EXISTS (SELECT 1 FROM [dbo].[WorkOrderMaterials] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di WO'
                WHEN EXISTS (SELECT 1 FROM [dbo].[MaterialReleaseDetails] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di menu material release'
                WHEN EXISTS (SELECT 1 FROM [dbo].[MaterialResultDetails] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di material result'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ItemTransferInDetails] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di barang masuk'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ItemTransferOutDetails] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di barang keluar'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ProductionDetails] d WHERE d.[ProductNo] = p.[ProductNo])
                    OR EXISTS (SELECT 1 FROM [dbo].[ProductionResults] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di produksi'
                WHEN EXISTS (SELECT 1 FROM [dbo].[BillOfMaterials] d WHERE d.[ProductNo] = p.[ProductNo])
                    OR EXISTS (SELECT 1 FROM [dbo].[BillOfMaterialDetails] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di BOM'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ProductSerialNumber] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di SN'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Tickets] d WHERE d.[ProductNo] = p.[ProductNo]) THEN 'terdapat di Ticket' END AS [Reason]
            FROM [dbo].[Products] p WHERE CHARINDEX(',' + RTRIM(CAST(p.[ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Reason] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Products] WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Products'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteProduct: each parent loses the child SaveProduct gave it; the combination history stays (an edit deletes the
    -- product and saves it again), the warehouse rows go only with @IsCommit.
    UPDATE [dbo].[Products] SET [TotalChild] = [Products].[TotalChild] - x.[Children]
    FROM [dbo].[Products] JOIN (SELECT [ParentProductNo], COUNT([ProductNo]) AS [Children] FROM [dbo].[Products]
        WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [ParentProductNo] IS NOT NULL GROUP BY [ParentProductNo]) AS x ON x.[ParentProductNo] = [Products].[ProductNo];
    DELETE FROM [dbo].[ProductCombinationDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ProductCombinations] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ProductCustomerTypes] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ProductLanguages] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ProductPhotos] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SalesPriceLevels] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ColumnReferencesValues] WHERE [RefNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    IF @IsCommit = 1
    BEGIN
        DELETE FROM [dbo].[WarehouseItems] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
        DELETE FROM [dbo].[WarehouseItemsCombination] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[Products] WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    END
    DELETE FROM [dbo].[Products] WHERE CHARINDEX(',' + RTRIM(CAST([ProductNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeletePromoWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeletePromoWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeletePromoWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[Promo] WHERE CHARINDEX(',' + RTRIM(CAST([PromoNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Promo'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PromoDetails] WHERE [PromoNo] IN (SELECT [PromoNo] FROM [dbo].[Promo] WHERE CHARINDEX(',' + RTRIM(CAST([PromoNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[Promo] WHERE CHARINDEX(',' + RTRIM(CAST([PromoNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteProspectiveCustomerWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteProspectiveCustomerWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteProspectiveCustomerWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @ContactSourceNo TinyInt = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    -- With @IsCommit a list holding a prospective customer that salesman attendances name is refused whole, with DeleteProspectiveCustomer's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Prospective Pelanggan ' + [ProspectiveCustomerName] + ' tidak bisa dihapus karena terdapat di menu Salesman Attendance' + CHAR(13) + CHAR(10)
        FROM [dbo].[ProspectiveCustomers] WHERE CHARINDEX(',' + RTRIM(CAST([ProspectiveCustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [ProspectiveCustomerNo] IN (SELECT [ProspectiveCustomerNo] FROM [dbo].[SalesmanAttendences]);
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[ProspectiveCustomers] WHERE CHARINDEX(',' + RTRIM(CAST([ProspectiveCustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('ProspectiveCustomers'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteProspectiveCustomer: with @IsCommit the contacts of @ContactSourceNo and their groups go.
    IF @IsCommit = 1
    BEGIN
        DELETE FROM [dbo].[ContactGroups] WHERE [ContactNo] IN (SELECT [ContactNo] FROM [dbo].[Contacts] WHERE [ContactSourceNo] = @ContactSourceNo AND [RefNo] IN (SELECT CAST([ProspectiveCustomerNo] AS VarChar(100)) FROM [dbo].[ProspectiveCustomers] WHERE CHARINDEX(',' + RTRIM(CAST([ProspectiveCustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
        DELETE FROM [dbo].[Contacts] WHERE [ContactSourceNo] = @ContactSourceNo AND [RefNo] IN (SELECT CAST([ProspectiveCustomerNo] AS VarChar(100)) FROM [dbo].[ProspectiveCustomers] WHERE CHARINDEX(',' + RTRIM(CAST([ProspectiveCustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    END
    DELETE FROM [dbo].[ProspectiveCustomers] WHERE CHARINDEX(',' + RTRIM(CAST([ProspectiveCustomerNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteProvinceWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteProvinceWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteProvinceWithSP]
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
    -- With @IsCommit a list holding a record that DeleteProvince refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Branches] d WHERE d.[ProvinceNo] = a.[ProvinceNo]) THEN 'Provinsi ' + ISNULL(a.[ProvinceName], '') + ' tidak bisa dihapus karena terdapat di Cabang'
                END AS [Message]
            FROM [dbo].[Provinces] a WHERE CHARINDEX(',' + RTRIM(CAST([ProvinceNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Provinces] WHERE CHARINDEX(',' + RTRIM(CAST([ProvinceNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Provinces'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Provinces] WHERE CHARINDEX(',' + RTRIM(CAST([ProvinceNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeletePurchase]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeletePurchase];
GO
CREATE PROCEDURE [dbo].[MultiDeletePurchase]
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
    -- With @IsCommit each purchase is held to DeletePurchaseWithSP's rules; a list holding one it refuses is refused whole, and
    -- @ErrorText gives the single delete's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Pembelian ' + RTRIM([PurchaseID]) + ' tidak bisa dihapus karena ' + [Reason] + CHAR(13) + CHAR(10)
        FROM (SELECT b.[PurchaseID], CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseReturnDetails] r WHERE r.[PurchaseNo] = b.[PurchaseNo]) THEN 'terdapat di Retur Pembelian'
                WHEN EXISTS (SELECT 1 FROM [dbo].[SupplierPaymentDetails] p WHERE p.[PurchaseNo] = b.[PurchaseNo]) THEN 'terdapat di Pelunasan Supplier'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ReceivingDetails] d WHERE d.[PurchaseNo] = b.[PurchaseNo])
                    OR EXISTS (SELECT 1 FROM [dbo].[ReceivingDetails2] d WHERE d.[PurchaseNo] = b.[PurchaseNo]) THEN 'terdapat di Barang Masuk'
                WHEN b.[TotalInstallment] > 1 AND ISNULL((SELECT SUM(i.[MustPay]) FROM [dbo].[PurchaseInstallments] i WHERE i.[PurchaseNo] = b.[PurchaseNo]), 0) <> b.[GrandTotal]
                    THEN 'Cicilan Belum Habis' END AS [Reason]
            FROM [dbo].[Purchases] b WHERE CHARINDEX(',' + RTRIM(CAST(b.[PurchaseNo] AS VarChar(100))) + ',', ',' + @PurchaseNo + ',') > 0) AS x
        WHERE [Reason] IS NOT NULL;
    -- With @IsCommit a list holding a purchase validated by another user is refused whole too, with DeletePurchaseWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Data sudah divalidasi' + CHAR(13) + CHAR(10)
        FROM [dbo].[Purchases] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseNo] AS VarChar(100))) + ',', ',' + @PurchaseNo + ',') > 0 AND [HasValidate] = 1 AND ISNULL([ValidateBy], '') <> @UserName;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Purchases] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseNo] AS VarChar(100))) + ',', ',' + @PurchaseNo + ',') > 0 FOR XML RAW('Purchases'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PurchaseDetailCombinations] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseNo] AS VarChar(100))) + ',', ',' + @PurchaseNo + ',') > 0);
    DELETE FROM [dbo].[PurchaseDetails] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseNo] AS VarChar(100))) + ',', ',' + @PurchaseNo + ',') > 0);
    DELETE FROM [dbo].[PurchaseDownPayments] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseNo] AS VarChar(100))) + ',', ',' + @PurchaseNo + ',') > 0);
    DELETE FROM [dbo].[PurchaseExpenses] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseNo] AS VarChar(100))) + ',', ',' + @PurchaseNo + ',') > 0);
    DELETE FROM [dbo].[PurchaseInstallments] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseNo] AS VarChar(100))) + ',', ',' + @PurchaseNo + ',') > 0);
    DELETE FROM [dbo].[PurchaseSN] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseNo] AS VarChar(100))) + ',', ',' + @PurchaseNo + ',') > 0);
    DELETE FROM [dbo].[PurchaseVouchers] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[Purchases] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseNo] AS VarChar(100))) + ',', ',' + @PurchaseNo + ',') > 0);
    DELETE FROM [dbo].[Purchases] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseNo] AS VarChar(100))) + ',', ',' + @PurchaseNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeletePurchasePriceScheduleWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeletePurchasePriceScheduleWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeletePurchasePriceScheduleWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[PurchasePriceSchedules] WHERE CHARINDEX(',' + RTRIM(CAST([No] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('PurchasePriceSchedules'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PurchasePriceSchedules] WHERE CHARINDEX(',' + RTRIM(CAST([No] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeletePurchaseRequisitionWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeletePurchaseRequisitionWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeletePurchaseRequisitionWithSP]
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
    -- With @IsCommit a list holding a requisition that a PO takes is refused whole, with DeletePurchaseRequisitionWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Permintaan Pembelian ' + [PurchaseRequisitionID] + ' tidak bisa dihapus karena terdapat di PO' + CHAR(13) + CHAR(10)
        FROM [dbo].[PurchaseRequisitions] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseRequisitionNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [PurchaseRequisitionNo] IN (SELECT [PurchaseRequisitionNo] FROM [dbo].[PurchaseOrderDetails]);
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[PurchaseRequisitions] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseRequisitionNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('PurchaseRequisitions'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PurchaseRequisitionDetails] WHERE [PurchaseRequisitionNo] IN (SELECT [PurchaseRequisitionNo] FROM [dbo].[PurchaseRequisitions] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseRequisitionNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[PurchaseRequisitions] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseRequisitionNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeletePurchaseReturnWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeletePurchaseReturnWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeletePurchaseReturnWithSP]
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
    -- With @IsCommit a list holding a purchase return that a supplier payment takes is refused whole, with DeletePurchaseReturnWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Retur Pembelian ' + [PurchaseReturnID] + ' tidak bisa dihapus karena terdapat di Pelunasan Supplier' + CHAR(13) + CHAR(10)
        FROM [dbo].[PurchaseReturns] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [PurchaseReturnNo] IN (SELECT [PurchaseReturnNo] FROM [dbo].[SupplierPaymentDetails]);
    -- With @IsCommit a list holding a purchase return validated by another user is refused whole too, with DeletePurchaseReturnWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Data sudah divalidasi' + CHAR(13) + CHAR(10)
        FROM [dbo].[PurchaseReturns] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [HasValidate] = 1 AND ISNULL([ValidateBy], '') <> @UserName;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[PurchaseReturns] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('PurchaseReturns'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[PurchaseReturnDetailCombinations] WHERE [PurchaseReturnNo] IN (SELECT [PurchaseReturnNo] FROM [dbo].[PurchaseReturns] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[PurchaseReturnDetails] WHERE [PurchaseReturnNo] IN (SELECT [PurchaseReturnNo] FROM [dbo].[PurchaseReturns] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[PurchaseReturnSN] WHERE [PurchaseReturnNo] IN (SELECT [PurchaseReturnNo] FROM [dbo].[PurchaseReturns] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[PurchaseReturns] WHERE CHARINDEX(',' + RTRIM(CAST([PurchaseReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteQueueDepartmentWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteQueueDepartmentWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteQueueDepartmentWithSP]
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
    -- With @IsCommit a list holding a record that DeleteQueueDepartment refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Queue] d WHERE d.[QueueDepartmentNo] = a.[QueueDepartmentNo]) THEN 'Antrian Department ' + ISNULL(a.[QueueDepartmentName], '') + ' tidak bisa dihapus karena terdapat di Antrian'
                END AS [Message]
            FROM [dbo].[QueueDepartments] a WHERE CHARINDEX(',' + RTRIM(CAST([QueueDepartmentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[QueueDepartments] WHERE CHARINDEX(',' + RTRIM(CAST([QueueDepartmentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('QueueDepartments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[QueueDepartments] WHERE CHARINDEX(',' + RTRIM(CAST([QueueDepartmentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteQueueWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteQueueWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteQueueWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[Queue] WHERE CHARINDEX(',' + RTRIM(CAST([QueueNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Queue'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Queue] WHERE CHARINDEX(',' + RTRIM(CAST([QueueNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteReceiving2WithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteReceiving2WithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteReceiving2WithSP]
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
    SET @XML = (SELECT * FROM [dbo].[Receivings2] WHERE CHARINDEX(',' + RTRIM(CAST([ReceivingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Receivings2'), BINARY BASE64, TYPE, ROOT('Root'));
    DECLARE @Nos VarChar(MAX) = '';
    SELECT @Nos = @Nos + RTRIM([ReceivingNo]) + ',' FROM [dbo].[Receivings2] WHERE CHARINDEX(',' + RTRIM(CAST([ReceivingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    EXEC [dbo].[SaveReceiving2WithSP] @Nos, -1;
    DELETE FROM [dbo].[ReceivingDetailCombinations] WHERE [ReceivingNo] IN (SELECT [ReceivingNo] FROM [dbo].[Receivings2] WHERE CHARINDEX(',' + RTRIM(CAST([ReceivingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ReceivingSN] WHERE [ReceivingNo] IN (SELECT [ReceivingNo] FROM [dbo].[Receivings2] WHERE CHARINDEX(',' + RTRIM(CAST([ReceivingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ReceivingDetails2] WHERE [ReceivingNo] IN (SELECT [ReceivingNo] FROM [dbo].[Receivings2] WHERE CHARINDEX(',' + RTRIM(CAST([ReceivingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[Receivings2] WHERE CHARINDEX(',' + RTRIM(CAST([ReceivingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteReceivingWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteReceivingWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteReceivingWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[Receivings] WHERE CHARINDEX(',' + RTRIM(CAST([ReceivingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Receivings'), BINARY BASE64, TYPE, ROOT('Root'));
    DECLARE @Nos VarChar(MAX) = '';
    SELECT @Nos = @Nos + RTRIM([ReceivingNo]) + ',' FROM [dbo].[Receivings] WHERE CHARINDEX(',' + RTRIM(CAST([ReceivingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    EXEC [dbo].[SaveReceivingWithSP] @Nos, -1;
    DELETE FROM [dbo].[ReceivingDetailCombinations] WHERE [ReceivingNo] IN (SELECT [ReceivingNo] FROM [dbo].[Receivings] WHERE CHARINDEX(',' + RTRIM(CAST([ReceivingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ReceivingDetails] WHERE [ReceivingNo] IN (SELECT [ReceivingNo] FROM [dbo].[Receivings] WHERE CHARINDEX(',' + RTRIM(CAST([ReceivingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ReceivingSN] WHERE [ReceivingNo] IN (SELECT [ReceivingNo] FROM [dbo].[Receivings] WHERE CHARINDEX(',' + RTRIM(CAST([ReceivingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[Receivings] WHERE CHARINDEX(',' + RTRIM(CAST([ReceivingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteRecurringWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteRecurringWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteRecurringWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[Recurrings] WHERE CHARINDEX(',' + RTRIM(CAST([RecurringNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Recurrings'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[RecurringDetails] WHERE [RecurringNo] IN (SELECT [RecurringNo] FROM [dbo].[Recurrings] WHERE CHARINDEX(',' + RTRIM(CAST([RecurringNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[Recurrings] WHERE CHARINDEX(',' + RTRIM(CAST([RecurringNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteRegionWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteRegionWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteRegionWithSP]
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
    -- With @IsCommit a list holding a record that DeleteRegion refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Customers] d WHERE d.[RegionNo] = a.[RegionNo]) THEN 'Wilayah ' + ISNULL(a.[RegionName], '') + ' tidak bisa dihapus karena terdapat di menu Pelanggan'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ProspectiveCustomers] d WHERE d.[RegionNo] = a.[RegionNo]) THEN 'Wilayah ' + ISNULL(a.[RegionName], '') + ' tidak bisa dihapus karena terdapat di menu Prospective Pelanggan'
                END AS [Message]
            FROM [dbo].[Regions] a WHERE (CHARINDEX(',' + RTRIM(CAST([RegionNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([RegionID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0)) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Regions] WHERE (CHARINDEX(',' + RTRIM(CAST([RegionNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([RegionID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) FOR XML RAW('Regions'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Regions] WHERE (CHARINDEX(',' + RTRIM(CAST([RegionNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([RegionID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteRejectReasonWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteRejectReasonWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteRejectReasonWithSP]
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
    -- With @IsCommit a list holding a reject reason that salesman attendances name is refused whole, with DeleteRejectReason's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Reject Reason ' + [RejectReasonName] + ' tidak bisa dihapus karena terdapat di menu Salesman Attendance' + CHAR(13) + CHAR(10)
        FROM [dbo].[RejectReasons] WHERE CHARINDEX(',' + RTRIM(CAST([RejectReasonNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [RejectReasonNo] IN (SELECT [RejectReasonNo] FROM [dbo].[SalesmanAttendences]);
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[RejectReasons] WHERE CHARINDEX(',' + RTRIM(CAST([RejectReasonNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('RejectReasons'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[RejectReasons] WHERE CHARINDEX(',' + RTRIM(CAST([RejectReasonNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteRequestInfoWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteRequestInfoWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteRequestInfoWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[POSRequestInfo] WHERE CHARINDEX(',' + RTRIM(CAST([POSRequestInfoNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('POSRequestInfo'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[POSRequestInfo] WHERE CHARINDEX(',' + RTRIM(CAST([POSRequestInfoNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteRIWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteRIWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteRIWithSP]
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
    -- With @IsCommit each receipt is held to DeleteRIWithSP's rules; a list holding one it refuses is refused whole, and
    -- @ErrorText gives the single delete's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Penerimaan Barang ' + [ReceiptID] + ' tidak bisa dihapus karena terdapat di menu ' + [Reason] + CHAR(13) + CHAR(10)
        FROM (SELECT r.[ReceiptID], CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseDetails] d WHERE d.[ReceiptNo] = r.[ReceiptNo]) THEN 'Pembelian'
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseReturnDetails] d WHERE d.[ReceiptNo] = r.[ReceiptNo]) THEN 'Retur Pembelian' END AS [Reason]
            FROM [dbo].[ReceivedItems] r WHERE CHARINDEX(',' + RTRIM(CAST(r.[ReceiptNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Reason] IS NOT NULL;
    -- With @IsCommit a list holding a receipt validated by another user is refused whole too, with DeleteRIWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Data sudah divalidasi' + CHAR(13) + CHAR(10)
        FROM [dbo].[ReceivedItems] WHERE CHARINDEX(',' + RTRIM(CAST([ReceiptNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [HasValidate] = 1 AND ISNULL([ValidateBy], '') <> @UserName;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[ReceivedItems] WHERE CHARINDEX(',' + RTRIM(CAST([ReceiptNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('ReceivedItems'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[ReceivedItemDetailCombinations] WHERE [ReceiptNo] IN (SELECT [ReceiptNo] FROM [dbo].[ReceivedItems] WHERE CHARINDEX(',' + RTRIM(CAST([ReceiptNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ReceivedItemDetails] WHERE [ReceiptNo] IN (SELECT [ReceiptNo] FROM [dbo].[ReceivedItems] WHERE CHARINDEX(',' + RTRIM(CAST([ReceiptNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ReceivedItemSN] WHERE [ReceiptNo] IN (SELECT [ReceiptNo] FROM [dbo].[ReceivedItems] WHERE CHARINDEX(',' + RTRIM(CAST([ReceiptNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ReceivedItems] WHERE CHARINDEX(',' + RTRIM(CAST([ReceiptNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteRoomReservationWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteRoomReservationWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteRoomReservationWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[RoomReservations] WHERE CHARINDEX(',' + RTRIM(CAST([RoomReservationNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('RoomReservations'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[RoomReservations] WHERE CHARINDEX(',' + RTRIM(CAST([RoomReservationNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteRoomStatusWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteRoomStatusWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteRoomStatusWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[RoomStatus] WHERE CHARINDEX(',' + RTRIM(CAST([RoomStatusNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('RoomStatus'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[RoomStatus] WHERE CHARINDEX(',' + RTRIM(CAST([RoomStatusNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteRoomWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteRoomWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteRoomWithSP]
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
    -- With @IsCommit a list holding a record that DeleteRoom refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[POSSales] d WHERE d.[RoomNo] = a.[RoomNo]) THEN 'Ruangan ' + ISNULL(a.[RoomName], '') + ' tidak bisa dihapus karena terdapat di menu POS Sales'
                END AS [Message]
            FROM [dbo].[Rooms] a WHERE CHARINDEX(',' + RTRIM(CAST([RoomNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Rooms] WHERE CHARINDEX(',' + RTRIM(CAST([RoomNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Rooms'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteRoom: the price levels go, the cleaning history stays.
    DELETE FROM [dbo].[RoomAdditionalPriceLevels] WHERE [RoomNo] IN (SELECT [RoomNo] FROM [dbo].[Rooms] WHERE CHARINDEX(',' + RTRIM(CAST([RoomNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[Rooms] WHERE CHARINDEX(',' + RTRIM(CAST([RoomNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSales]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSales];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSales]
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
    -- With @IsCommit each sale is held to DeleteSalesWithSP's rules; a list holding one it refuses is refused whole, and
    -- @ErrorText gives the single delete's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Penjualan ' + RTRIM([SalesID]) + ' tidak bisa dihapus karena ' + [Reason] + CHAR(13) + CHAR(10)
        FROM (SELECT s.[SalesID], CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesReturnDetails] r WHERE r.[SalesNo] = s.[SalesNo]) THEN 'terdapat di menu Retur Penjualan'
                WHEN EXISTS (SELECT 1 FROM [dbo].[CustomerPaymentDetails] p WHERE p.[SalesNo] = s.[SalesNo]) THEN 'terdapat di menu Pelunasan Customer'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ShippingDetails] d WHERE d.[SalesNo] = s.[SalesNo])
                    OR EXISTS (SELECT 1 FROM [dbo].[ShippingDetails2] d WHERE d.[SalesNo] = s.[SalesNo]) THEN 'terdapat di menu Shipping'
                WHEN s.[TotalInstallment] > 1 AND ISNULL((SELECT SUM(i.[MustPay]) FROM [dbo].[SalesInstallments] i WHERE i.[SalesNo] = s.[SalesNo]), 0) <> s.[GrandTotal]
                    THEN 'Cicilan Penjualan Belum Habis'
                WHEN s.[RecurringSalesNo] IS NOT NULL THEN 'Penjualan Dalam Cicilan' END AS [Reason]
            FROM [dbo].[Sales] s WHERE CHARINDEX(',' + RTRIM(CAST(s.[SalesNo] AS VarChar(100))) + ',', ',' + @SalesNo + ',') > 0) AS x
        WHERE [Reason] IS NOT NULL;
    -- With @IsCommit a list holding a sale validated by another user is refused whole too, with DeleteSalesWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Data sudah divalidasi' + CHAR(13) + CHAR(10)
        FROM [dbo].[Sales] WHERE CHARINDEX(',' + RTRIM(CAST([SalesNo] AS VarChar(100))) + ',', ',' + @SalesNo + ',') > 0 AND [HasValidate] = 1 AND ISNULL([ValidateBy], '') <> @UserName;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Sales] WHERE CHARINDEX(',' + RTRIM(CAST([SalesNo] AS VarChar(100))) + ',', ',' + @SalesNo + ',') > 0 FOR XML RAW('Sales'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesDetailCombinations] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE CHARINDEX(',' + RTRIM(CAST([SalesNo] AS VarChar(100))) + ',', ',' + @SalesNo + ',') > 0);
    DELETE FROM [dbo].[SalesDetailVouchers] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE CHARINDEX(',' + RTRIM(CAST([SalesNo] AS VarChar(100))) + ',', ',' + @SalesNo + ',') > 0);
    DELETE FROM [dbo].[SalesDetails] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE CHARINDEX(',' + RTRIM(CAST([SalesNo] AS VarChar(100))) + ',', ',' + @SalesNo + ',') > 0);
    DELETE FROM [dbo].[SalesDownPayments] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE CHARINDEX(',' + RTRIM(CAST([SalesNo] AS VarChar(100))) + ',', ',' + @SalesNo + ',') > 0);
    DELETE FROM [dbo].[SalesGuest] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE CHARINDEX(',' + RTRIM(CAST([SalesNo] AS VarChar(100))) + ',', ',' + @SalesNo + ',') > 0);
    DELETE FROM [dbo].[SalesInformation] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE CHARINDEX(',' + RTRIM(CAST([SalesNo] AS VarChar(100))) + ',', ',' + @SalesNo + ',') > 0);
    DELETE FROM [dbo].[SalesInstallments] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE CHARINDEX(',' + RTRIM(CAST([SalesNo] AS VarChar(100))) + ',', ',' + @SalesNo + ',') > 0);
    DELETE FROM [dbo].[SalesPayments] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE CHARINDEX(',' + RTRIM(CAST([SalesNo] AS VarChar(100))) + ',', ',' + @SalesNo + ',') > 0);
    DELETE FROM [dbo].[SalesSN] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[Sales] WHERE CHARINDEX(',' + RTRIM(CAST([SalesNo] AS VarChar(100))) + ',', ',' + @SalesNo + ',') > 0);
    DELETE FROM [dbo].[Sales] WHERE CHARINDEX(',' + RTRIM(CAST([SalesNo] AS VarChar(100))) + ',', ',' + @SalesNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSalesmanAttendanceWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSalesmanAttendanceWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSalesmanAttendanceWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[SalesmanAttendences] WHERE CHARINDEX(',' + RTRIM(CAST([No] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('SalesmanAttendences'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteSalesmanAttendance: the attendance's products go with it.
    DELETE FROM [dbo].[SalesmanAttendenceProducts] WHERE [SalesmanAttendanceNo] IN (SELECT [No] FROM [dbo].[SalesmanAttendences] WHERE CHARINDEX(',' + RTRIM(CAST([No] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SalesmanAttendences] WHERE CHARINDEX(',' + RTRIM(CAST([No] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSalesmanWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSalesmanWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSalesmanWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @ContactSourceNo TinyInt = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    -- With @IsCommit a list holding a record that DeleteSalesman refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Sales] d WHERE d.[SalesmanNo] = a.[SalesmanNo]) THEN 'Salesman ' + ISNULL(a.[SalesmanName], '') + ' tidak bisa dihapus karena sudah terdapat di menu penjualan'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Customers] d WHERE d.[SalesmanNo] = a.[SalesmanNo]) THEN 'Salesman ' + ISNULL(a.[SalesmanName], '') + ' tidak bisa dihapus karena sudah terdapat di menu pelanggan'
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesmanAttendences] d WHERE d.[SalesmanNo] = a.[SalesmanNo]) THEN 'Salesman ' + ISNULL(a.[SalesmanName], '') + ' tidak bisa dihapus karena sudah terdapat di menu salesman attendance'
                WHEN a.[TotalChild] > 0 THEN 'Salesman ' + ISNULL(a.[SalesmanName], '') + ' tidak bisa dihapus karena merupakan induk salesman lainnya'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ProspectiveCustomers] d WHERE d.[SalesmanNo] = a.[SalesmanNo]) THEN 'Salesman ' + ISNULL(a.[SalesmanName], '') + ' tidak bisa dihapus karena sudah terdapat di menu prospective customer'
                END AS [Message]
            FROM [dbo].[Salesman] a WHERE CHARINDEX(',' + RTRIM(CAST([SalesmanNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Salesman] WHERE CHARINDEX(',' + RTRIM(CAST([SalesmanNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Salesman'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteSalesman: each parent loses a child.
    UPDATE [dbo].[Salesman] SET [TotalChild] = [Salesman].[TotalChild] - x.[Children]
    FROM [dbo].[Salesman] JOIN (SELECT [SalesmanParentNo], COUNT(*) AS [Children] FROM [dbo].[Salesman]
        WHERE CHARINDEX(',' + RTRIM(CAST([SalesmanNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [SalesmanParentNo] IS NOT NULL GROUP BY [SalesmanParentNo]) AS x ON x.[SalesmanParentNo] = [Salesman].[SalesmanNo];
    -- With @IsCommit the contacts of @ContactSourceNo and their groups go.
    IF @IsCommit = 1
    BEGIN
        DELETE FROM [dbo].[ContactGroups] WHERE [ContactNo] IN (SELECT [ContactNo] FROM [dbo].[Contacts] WHERE [ContactSourceNo] = @ContactSourceNo AND [RefNo] IN (SELECT [SalesmanNo] FROM [dbo].[Salesman] WHERE CHARINDEX(',' + RTRIM(CAST([SalesmanNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
        DELETE FROM [dbo].[Contacts] WHERE [ContactSourceNo] = @ContactSourceNo AND [RefNo] IN (SELECT [SalesmanNo] FROM [dbo].[Salesman] WHERE CHARINDEX(',' + RTRIM(CAST([SalesmanNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    END
    DELETE FROM [dbo].[Salesman] WHERE CHARINDEX(',' + RTRIM(CAST([SalesmanNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSalesPriceScheduleWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSalesPriceScheduleWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSalesPriceScheduleWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[SalesPriceSchedules] WHERE CHARINDEX(',' + RTRIM(CAST([No] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('SalesPriceSchedules'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesPriceSchedules] WHERE CHARINDEX(',' + RTRIM(CAST([No] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSalesQuotationWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSalesQuotationWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSalesQuotationWithSP]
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
    -- With @IsCommit a list holding a quotation that a sales order takes is refused whole, with DeleteSalesQuoatationWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Penawaran Penjualan ' + [SalesQuotationID] + ' tidak bisa dihapus karena terdapat di menu SO' + CHAR(13) + CHAR(10)
        FROM [dbo].[SalesQuotations] WHERE (CHARINDEX(',' + RTRIM(CAST([SalesQuotationNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SalesQuotationID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AND [SalesQuotationNo] IN (SELECT [SalesQuotationNo] FROM [dbo].[SalesOrderDetails]);
    -- With @IsCommit a list holding a quotation validated by another user is refused whole too, with DeleteSalesQuoatationWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Data sudah divalidasi' + CHAR(13) + CHAR(10)
        FROM [dbo].[SalesQuotations] WHERE (CHARINDEX(',' + RTRIM(CAST([SalesQuotationNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SalesQuotationID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AND [HasValidate] = 1 AND ISNULL([ValidateBy], '') <> @UserName;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[SalesQuotations] WHERE (CHARINDEX(',' + RTRIM(CAST([SalesQuotationNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SalesQuotationID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) FOR XML RAW('SalesQuotations'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesQuotationDetails] WHERE [SalesQuotationNo] IN (SELECT [SalesQuotationNo] FROM [dbo].[SalesQuotations] WHERE (CHARINDEX(',' + RTRIM(CAST([SalesQuotationNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SalesQuotationID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[SalesQuotations] WHERE (CHARINDEX(',' + RTRIM(CAST([SalesQuotationNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SalesQuotationID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSalesReturnWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSalesReturnWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSalesReturnWithSP]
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
    -- With @IsCommit a list holding a sales return that a customer payment takes is refused whole, with DeleteSalesReturnWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Retur Jual ' + [SalesReturnID] + ' tidak bisa dihapus karena terdapat di menu Pelunasan Customer' + CHAR(13) + CHAR(10)
        FROM [dbo].[SalesReturns] WHERE CHARINDEX(',' + RTRIM(CAST([SalesReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [SalesReturnNo] IN (SELECT [SalesReturnNo] FROM [dbo].[CustomerPaymentDetails]);
    -- With @IsCommit a list holding a sales return validated by another user is refused whole too, with DeleteSalesReturnWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Data sudah divalidasi' + CHAR(13) + CHAR(10)
        FROM [dbo].[SalesReturns] WHERE CHARINDEX(',' + RTRIM(CAST([SalesReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [HasValidate] = 1 AND ISNULL([ValidateBy], '') <> @UserName;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[SalesReturns] WHERE CHARINDEX(',' + RTRIM(CAST([SalesReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('SalesReturns'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesReturnDetailCombinations] WHERE [SalesReturnNo] IN (SELECT [SalesReturnNo] FROM [dbo].[SalesReturns] WHERE CHARINDEX(',' + RTRIM(CAST([SalesReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SalesReturnDetails] WHERE [SalesReturnNo] IN (SELECT [SalesReturnNo] FROM [dbo].[SalesReturns] WHERE CHARINDEX(',' + RTRIM(CAST([SalesReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SalesReturnSN] WHERE [SalesReturnNo] IN (SELECT [SalesReturnNo] FROM [dbo].[SalesReturns] WHERE CHARINDEX(',' + RTRIM(CAST([SalesReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SalesReturns] WHERE CHARINDEX(',' + RTRIM(CAST([SalesReturnNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSalesTeamWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSalesTeamWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSalesTeamWithSP]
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
    -- With @IsCommit a list holding a record that DeleteSalesTeam refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Salesman] d WHERE d.[SalesTeamNo] = a.[SalesTeamNo]) THEN 'Sales Team ' + ISNULL(a.[SalesTeamName], '') + ' tidak bisa dihapus karena sudah terdapat di menu salesman'
                END AS [Message]
            FROM [dbo].[SalesTeams] a WHERE CHARINDEX(',' + RTRIM(CAST([SalesTeamNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[SalesTeams] WHERE CHARINDEX(',' + RTRIM(CAST([SalesTeamNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('SalesTeams'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesTeams] WHERE CHARINDEX(',' + RTRIM(CAST([SalesTeamNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSalesVoucherWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSalesVoucherWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSalesVoucherWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[SalesVouchers] WHERE CHARINDEX(',' + RTRIM(CAST([SalesVoucherNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('SalesVouchers'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesVoucherDetails] WHERE [SalesVoucherNo] IN (SELECT [SalesVoucherNo] FROM [dbo].[SalesVouchers] WHERE CHARINDEX(',' + RTRIM(CAST([SalesVoucherNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SalesVouchers] WHERE CHARINDEX(',' + RTRIM(CAST([SalesVoucherNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteServiceHistoryWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteServiceHistoryWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteServiceHistoryWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @ReplacedStatusNo TinyInt = NULL,
    @ReceivedStatusNo TinyInt = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    SET @XML = (SELECT * FROM [dbo].[ServiceHistory] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceHistoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('ServiceHistory'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteServiceHistory: a history that replaced the product (@ReplacedStatusNo) takes back the stock its save moved, the
    -- exchange product back into its scrap warehouse and the serviced product out of its stock warehouse; each service goes back
    -- to @ReceivedStatusNo.
    UPDATE [dbo].[Products] SET [Qty] = [Products].[Qty] + x.[Qty]
    FROM [dbo].[Products] JOIN (SELECT [ProductNo], SUM([Qty]) AS [Qty] FROM (
            SELECT h.[ExchangeProductNo] AS [ProductNo], 1 AS [Qty] FROM [dbo].[ServiceHistory] h WHERE CHARINDEX(',' + RTRIM(CAST(h.[ServiceHistoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND h.[ServiceStatusNo] = @ReplacedStatusNo
            UNION ALL
            SELECT s.[ProductNo], -1 FROM [dbo].[ServiceHistory] h JOIN [dbo].[Services] s ON s.[ServiceNo] = h.[ServiceNo] WHERE CHARINDEX(',' + RTRIM(CAST(h.[ServiceHistoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND h.[ServiceStatusNo] = @ReplacedStatusNo) AS m
        GROUP BY [ProductNo]) AS x ON x.[ProductNo] = [Products].[ProductNo];
    UPDATE [dbo].[WarehouseItems] SET [Qty] = [WarehouseItems].[Qty] + x.[Qty]
    FROM [dbo].[WarehouseItems] JOIN (SELECT [WarehouseNo], [ProductNo], SUM([Qty]) AS [Qty] FROM (
            SELECT h.[ScrapWarehouseNo] AS [WarehouseNo], h.[ExchangeProductNo] AS [ProductNo], 1 AS [Qty] FROM [dbo].[ServiceHistory] h WHERE CHARINDEX(',' + RTRIM(CAST(h.[ServiceHistoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND h.[ServiceStatusNo] = @ReplacedStatusNo
            UNION ALL
            SELECT h.[StockWarehouseNo], s.[ProductNo], -1 FROM [dbo].[ServiceHistory] h JOIN [dbo].[Services] s ON s.[ServiceNo] = h.[ServiceNo] WHERE CHARINDEX(',' + RTRIM(CAST(h.[ServiceHistoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND h.[ServiceStatusNo] = @ReplacedStatusNo) AS m
        GROUP BY [WarehouseNo], [ProductNo]) AS x ON x.[WarehouseNo] = [WarehouseItems].[WarehouseNo] AND x.[ProductNo] = [WarehouseItems].[ProductNo];
    UPDATE [dbo].[Services] SET [ServiceStatusNo] = @ReceivedStatusNo WHERE [ServiceNo] IN (SELECT [ServiceNo] FROM [dbo].[ServiceHistory] h WHERE CHARINDEX(',' + RTRIM(CAST(h.[ServiceHistoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ServiceHistoryDetails] WHERE [ServiceHistoryNo] IN (SELECT [ServiceHistoryNo] FROM [dbo].[ServiceHistory] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceHistoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ServiceHistory] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceHistoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteServiceWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteServiceWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteServiceWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[Services] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Services'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Services] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteServiceWorkOrderWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteServiceWorkOrderWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteServiceWorkOrderWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[ServiceWorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceWorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('ServiceWorkOrders'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteServiceWorkOrder: the lines, items, their serials and combinations, calling, confirmations and reminders go only
    -- with @IsCommit (an edit saves the header, files and technicians again and keeps the rest); comments stay.
    IF @IsCommit = 1
    BEGIN
        DELETE FROM [dbo].[ServiceWorkOrderCalling] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceWorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
        DELETE FROM [dbo].[ServiceWorkOrderConfirmations] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceWorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
        DELETE FROM [dbo].[ServiceWorkOrderDetails] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceWorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
        DELETE FROM [dbo].[ServiceWorkOrderItemDetails] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceWorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
        DELETE FROM [dbo].[ServiceWorkOrderReminders] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceWorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
        DELETE FROM [dbo].[ServiceWorkOrderItemCombinations] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceWorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
        DELETE FROM [dbo].[ServiceWorkOrderItemSN] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceWorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    END
    DELETE FROM [dbo].[ServiceWorkOrderFiles] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceWorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ServiceWorkOrderTechnicians] WHERE [ServiceWorkOrderNo] IN (SELECT [ServiceWorkOrderNo] FROM [dbo].[ServiceWorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceWorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ServiceWorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([ServiceWorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteShipmentWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteShipmentWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteShipmentWithSP]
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
    -- With @IsCommit a list holding a record that DeleteShipment refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseOrder] d WHERE d.[ShipmentNo] = a.[ShipmentNo]) THEN 'Shipment ' + ISNULL(a.[ShipmentName], '') + ' tidak bisa dihapus karena terdapat di menu PO'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Purchases] d WHERE d.[ShipmentNo] = a.[ShipmentNo]) THEN 'Shipment ' + ISNULL(a.[ShipmentName], '') + ' tidak bisa dihapus karena terdapat di menu Pembelian'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ReceivedItems] d WHERE d.[ShipmentNo] = a.[ShipmentNo]) THEN 'Shipment ' + ISNULL(a.[ShipmentName], '') + ' tidak bisa dihapus karena terdapat di menu Penerimaan Barang'
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesOrder] d WHERE d.[ShipmentNo] = a.[ShipmentNo]) THEN 'Shipment ' + ISNULL(a.[ShipmentName], '') + ' tidak bisa dihapus karena terdapat di menu SO'
                WHEN EXISTS (SELECT 1 FROM [dbo].[DeliveryOrders] d WHERE d.[ShipmentNo] = a.[ShipmentNo]) THEN 'Shipment ' + ISNULL(a.[ShipmentName], '') + ' tidak bisa dihapus karena terdapat di menu DO'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Sales] d WHERE d.[ShipmentNo] = a.[ShipmentNo]) THEN 'Shipment ' + ISNULL(a.[ShipmentName], '') + ' tidak bisa dihapus karena terdapat di menu Penjualan'
                END AS [Message]
            FROM [dbo].[Shipments] a WHERE CHARINDEX(',' + RTRIM(CAST([ShipmentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Shipments] WHERE CHARINDEX(',' + RTRIM(CAST([ShipmentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Shipments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Shipments] WHERE CHARINDEX(',' + RTRIM(CAST([ShipmentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteShipping2WithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteShipping2WithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteShipping2WithSP]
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
    SET @XML = (SELECT * FROM [dbo].[Shippings2] WHERE (CHARINDEX(',' + RTRIM(CAST([ShippingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ShippingID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) FOR XML RAW('Shippings2'), BINARY BASE64, TYPE, ROOT('Root'));
    DECLARE @Nos VarChar(MAX) = '';
    SELECT @Nos = @Nos + RTRIM([ShippingNo]) + ',' FROM [dbo].[Shippings2] WHERE (CHARINDEX(',' + RTRIM(CAST([ShippingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ShippingID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    EXEC [dbo].[SaveShipping2WithSP] @Nos, -1;
    DELETE FROM [dbo].[ShippingDetailCombinations] WHERE [ShippingNo] IN (SELECT [ShippingNo] FROM [dbo].[Shippings2] WHERE (CHARINDEX(',' + RTRIM(CAST([ShippingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ShippingID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[ShippingSN] WHERE [ShippingNo] IN (SELECT [ShippingNo] FROM [dbo].[Shippings2] WHERE (CHARINDEX(',' + RTRIM(CAST([ShippingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ShippingID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[ShippingDetails2] WHERE [ShippingNo] IN (SELECT [ShippingNo] FROM [dbo].[Shippings2] WHERE (CHARINDEX(',' + RTRIM(CAST([ShippingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ShippingID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[Shippings2] WHERE (CHARINDEX(',' + RTRIM(CAST([ShippingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ShippingID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteShippingWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteShippingWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteShippingWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[Shippings] WHERE (CHARINDEX(',' + RTRIM(CAST([ShippingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ShippingID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) FOR XML RAW('Shippings'), BINARY BASE64, TYPE, ROOT('Root'));
    DECLARE @Nos VarChar(MAX) = '';
    SELECT @Nos = @Nos + RTRIM([ShippingNo]) + ',' FROM [dbo].[Shippings] WHERE (CHARINDEX(',' + RTRIM(CAST([ShippingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ShippingID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    EXEC [dbo].[SaveShippingWithSP] @Nos, -1;
    DELETE FROM [dbo].[ShippingDetailCombinations] WHERE [ShippingNo] IN (SELECT [ShippingNo] FROM [dbo].[Shippings] WHERE (CHARINDEX(',' + RTRIM(CAST([ShippingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ShippingID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[ShippingDetails] WHERE [ShippingNo] IN (SELECT [ShippingNo] FROM [dbo].[Shippings] WHERE (CHARINDEX(',' + RTRIM(CAST([ShippingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ShippingID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[ShippingSN] WHERE [ShippingNo] IN (SELECT [ShippingNo] FROM [dbo].[Shippings] WHERE (CHARINDEX(',' + RTRIM(CAST([ShippingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ShippingID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[Shippings] WHERE (CHARINDEX(',' + RTRIM(CAST([ShippingNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([ShippingID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSOWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSOWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSOWithSP]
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
    -- With @IsCommit each sales order is held to DeleteSOWithSP's rules; a list holding one it refuses is refused whole, and
    -- @ErrorText gives the single delete's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Sales Order ' + [SalesOrderID] + ' tidak bisa dihapus karena terdapat di menu ' + [Reason] + CHAR(13) + CHAR(10)
        FROM (SELECT s.[SalesOrderID], CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseOrderDetails] d WHERE d.[SalesOrderNo] = s.[SalesOrderNo]) THEN 'Purchase Order'
                WHEN EXISTS (SELECT 1 FROM [dbo].[DeliveryOrderDetails] d WHERE d.[SalesOrderNo] = s.[SalesOrderNo]) THEN 'Delivery Order'
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesDetails] d WHERE d.[SalesOrderNo] = s.[SalesOrderNo]) THEN 'Penjualan' END AS [Reason]
            FROM [dbo].[SalesOrder] s WHERE (CHARINDEX(',' + RTRIM(CAST(s.[SalesOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST(s.[SalesOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0)) AS x
        WHERE [Reason] IS NOT NULL;
    -- With @IsCommit a list holding a sales order validated by another user is refused whole too, with DeleteSOWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Data sudah divalidasi' + CHAR(13) + CHAR(10)
        FROM [dbo].[SalesOrder] WHERE (CHARINDEX(',' + RTRIM(CAST([SalesOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SalesOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AND [HasValidate] = 1 AND ISNULL([ValidateBy], '') <> @UserName;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[SalesOrder] WHERE (CHARINDEX(',' + RTRIM(CAST([SalesOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SalesOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) FOR XML RAW('SalesOrder'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SalesOrderDetailCombinations] WHERE [SalesOrderNo] IN (SELECT [SalesOrderNo] FROM [dbo].[SalesOrder] WHERE (CHARINDEX(',' + RTRIM(CAST([SalesOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SalesOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[SalesOrderDetails] WHERE [SalesOrderNo] IN (SELECT [SalesOrderNo] FROM [dbo].[SalesOrder] WHERE (CHARINDEX(',' + RTRIM(CAST([SalesOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SalesOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[SalesOrderSN] WHERE [SalesOrderNo] IN (SELECT [SalesOrderNo] FROM [dbo].[SalesOrder] WHERE (CHARINDEX(',' + RTRIM(CAST([SalesOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SalesOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
    DELETE FROM [dbo].[SalesOrder] WHERE (CHARINDEX(',' + RTRIM(CAST([SalesOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 OR CHARINDEX(',' + RTRIM(CAST([SalesOrderID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSPTTahunanWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSPTTahunanWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSPTTahunanWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('SPT'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SPT1771] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT1771I] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT1771IAccount] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT1771IDetail] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT1771II] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT1771IIAccount] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT1771III] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT1771IVBagianA] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT1771IVBagianB] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT1771VBagianA] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT1771VBagianB] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT1771VIBagianA] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT1771VIBagianB] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT1771VIBagianC] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPTAktivaTetap] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPTBatasanPenghasilanKenaPajak] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPTKoreksiFiskal] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPTP1771Detail] WHERE [SPTNo] IN (SELECT [SPTNo] FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SPT] WHERE CHARINDEX(',' + RTRIM(CAST([SPTNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSupplierDPWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSupplierDPWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSupplierDPWithSP]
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
    -- With @IsCommit each down payment is held to DeleteSupplierDPWithSP's rules; a list holding one it refuses is refused whole, and
    -- @ErrorText gives the single delete's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'DP ' + [SupplierDownPaymentID] + ' tidak bisa dihapus karena ' + [Reason] + CHAR(13) + CHAR(10)
        FROM (SELECT d.[SupplierDownPaymentID], CASE
                WHEN d.[ReconciledDate] IS NOT NULL THEN 'sudah di rekonsiliasi'
                WHEN d.[IsChequeVoid] = 0 AND d.[DPLeft] <> d.[TotalDP] THEN 'sudah di pakai' END AS [Reason]
            FROM [dbo].[SupplierDownPayments] d WHERE CHARINDEX(',' + RTRIM(CAST(d.[SupplierDownPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Reason] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[SupplierDownPayments] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierDownPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('SupplierDownPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SupplierDownPayments] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierDownPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSupplierPaymentWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSupplierPaymentWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSupplierPaymentWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[SupplierPayments] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('SupplierPayments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SupplierPaymentDP] WHERE [SupplierPaymentNo] IN (SELECT [SupplierPaymentNo] FROM [dbo].[SupplierPayments] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SupplierPaymentDetails] WHERE [SupplierPaymentNo] IN (SELECT [SupplierPaymentNo] FROM [dbo].[SupplierPayments] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SupplierPaymentDiscounts] WHERE [SupplierPaymentNo] IN (SELECT [SupplierPaymentNo] FROM [dbo].[SupplierPayments] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[SupplierPayments] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierPaymentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSupplierTypeWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSupplierTypeWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSupplierTypeWithSP]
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
    -- With @IsCommit a list holding a record that DeleteSupplierType refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Suppliers] d WHERE d.[SupplierTypeNo] = a.[SupplierTypeNo]) THEN 'Tipe Supplier ' + ISNULL(a.[SupplierTypeName], '') + ' tidak bisa dihapus karena terdapat di menu Supplier'
                END AS [Message]
            FROM [dbo].[SupplierTypes] a WHERE CHARINDEX(',' + RTRIM(CAST([SupplierTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[SupplierTypes] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('SupplierTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[SupplierTypes] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteSupplierWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteSupplierWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteSupplierWithSP]
    @ListNo VarChar(MAX) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @ContactSourceNo TinyInt = NULL,
    @UserName VarChar(100) = NULL,
    @ErrorText VarChar(MAX) = NULL OUTPUT,
    @XML Xml = NULL OUTPUT,
    @SuccessCount Int = NULL OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @ErrorText = '';
    -- With @IsCommit a list holding a record that DeleteSupplier refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Purchases] d WHERE d.[SupplierNo] = a.[SupplierNo]) THEN 'Supplier ' + ISNULL(a.[SupplierName], '') + ' tidak bisa dihapus karena sudah terdapat di menu pembelian'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ReceivedItems] d WHERE d.[SupplierNo] = a.[SupplierNo]) THEN 'Supplier ' + ISNULL(a.[SupplierName], '') + ' tidak bisa dihapus karena sudah terdapat di menu penerimaan barang'
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseOrder] d WHERE d.[SupplierNo] = a.[SupplierNo]) THEN 'Supplier ' + ISNULL(a.[SupplierName], '') + ' tidak bisa dihapus karena sudah terdapat di menu PO'
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseReturns] d WHERE d.[SupplierNo] = a.[SupplierNo]) THEN 'Supplier ' + ISNULL(a.[SupplierName], '') + ' tidak bisa dihapus karena sudah terdapat di menu retur beli'
                WHEN EXISTS (SELECT 1 FROM [dbo].[SupplierPayments] d WHERE d.[SupplierNo] = a.[SupplierNo]) THEN 'Supplier ' + ISNULL(a.[SupplierName], '') + ' tidak bisa dihapus karena sudah terdapat di menu pembayaran supplier'
                WHEN EXISTS (SELECT 1 FROM [dbo].[SupplierDownPayments] d WHERE d.[SupplierNo] = a.[SupplierNo]) THEN 'Supplier ' + ISNULL(a.[SupplierName], '') + ' tidak bisa dihapus karena sudah terdapat di menu DP Pembelian'
                END AS [Message]
            FROM [dbo].[Suppliers] a WHERE CHARINDEX(',' + RTRIM(CAST([SupplierNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Suppliers] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Suppliers'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteSupplier: the banks and custom column values go; with @IsCommit the contacts of @ContactSourceNo and
    -- their groups too.
    DELETE FROM [dbo].[SupplierBanks] WHERE [SupplierNo] IN (SELECT [SupplierNo] FROM [dbo].[Suppliers] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[ColumnReferencesValues] WHERE [RefNo] IN (SELECT [SupplierNo] FROM [dbo].[Suppliers] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    IF @IsCommit = 1
    BEGIN
        DELETE FROM [dbo].[ContactGroups] WHERE [ContactNo] IN (SELECT [ContactNo] FROM [dbo].[Contacts] WHERE [ContactSourceNo] = @ContactSourceNo AND [RefNo] IN (SELECT [SupplierNo] FROM [dbo].[Suppliers] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
        DELETE FROM [dbo].[Contacts] WHERE [ContactSourceNo] = @ContactSourceNo AND [RefNo] IN (SELECT [SupplierNo] FROM [dbo].[Suppliers] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    END
    DELETE FROM [dbo].[Suppliers] WHERE CHARINDEX(',' + RTRIM(CAST([SupplierNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTableReservationWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTableReservationWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTableReservationWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[TableReservations] WHERE CHARINDEX(',' + RTRIM(CAST([TableReservationNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('TableReservations'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TableReservations] WHERE CHARINDEX(',' + RTRIM(CAST([TableReservationNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTableStatusWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTableStatusWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTableStatusWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[TableStatus] WHERE CHARINDEX(',' + RTRIM(CAST([TableStatusNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('TableStatus'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TableStatus] WHERE CHARINDEX(',' + RTRIM(CAST([TableStatusNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTableWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTableWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTableWithSP]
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
    -- With @IsCommit a list holding a record that DeleteTable refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[POSSales] d WHERE d.[TableNo] = a.[TableNo]) THEN 'Meja ' + ISNULL(a.[TableName], '') + ' tidak bisa dihapus karena terdapat di menu POS Sales'
                WHEN EXISTS (SELECT 1 FROM [dbo].[POSTables] d WHERE d.[TableNo] = a.[TableNo]) THEN 'Meja ' + ISNULL(a.[TableName], '') + ' tidak bisa dihapus karena terdapat di menu POS Table'
                END AS [Message]
            FROM [dbo].[Tables] a WHERE CHARINDEX(',' + RTRIM(CAST([TableNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Tables] WHERE CHARINDEX(',' + RTRIM(CAST([TableNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Tables'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Tables] WHERE CHARINDEX(',' + RTRIM(CAST([TableNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTaxWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTaxWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTaxWithSP]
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
    -- With @IsCommit a list holding a record that DeleteTax refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseOrder] d WHERE d.[TaxNo] = a.[TaxNo]) THEN 'Tax ' + ISNULL(a.[TaxName], '') + ' tidak bisa dihapus karena sudah terdapat di menu PO'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Purchases] d WHERE d.[TaxNo] = a.[TaxNo]) THEN 'Tax ' + ISNULL(a.[TaxName], '') + ' tidak bisa dihapus karena sudah terdapat di menu Pembelian'
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesOrder] d WHERE d.[TaxNo] = a.[TaxNo]) THEN 'Tax ' + ISNULL(a.[TaxName], '') + ' tidak bisa dihapus karena sudah terdapat di menu SO'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Sales] d WHERE d.[TaxNo] = a.[TaxNo]) THEN 'Tax ' + ISNULL(a.[TaxName], '') + ' tidak bisa dihapus karena sudah terdapat di menu Penjualan'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Suppliers] d WHERE d.[TaxNo] = a.[TaxNo]) THEN 'Tax ' + ISNULL(a.[TaxName], '') + ' tidak bisa dihapus karena sudah terdapat di menu Supplier'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Customers] d WHERE d.[TaxNo] = a.[TaxNo]) THEN 'Tax ' + ISNULL(a.[TaxName], '') + ' tidak bisa dihapus karena sudah terdapat di menu Pelanggan'
                END AS [Message]
            FROM [dbo].[Taxs] a WHERE CHARINDEX(',' + RTRIM(CAST([TaxNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Taxs] WHERE CHARINDEX(',' + RTRIM(CAST([TaxNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Taxs'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Taxs] WHERE CHARINDEX(',' + RTRIM(CAST([TaxNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTechnicianFieldReportWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTechnicianFieldReportWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTechnicianFieldReportWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[TechnicianFieldReports] WHERE CHARINDEX(',' + RTRIM(CAST([TechnicianFieldReportNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('TechnicianFieldReports'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TechnicianFieldReports] WHERE CHARINDEX(',' + RTRIM(CAST([TechnicianFieldReportNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTechnicianTypeWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTechnicianTypeWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTechnicianTypeWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[TechnicianTypes] WHERE CHARINDEX(',' + RTRIM(CAST([TechnicianTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('TechnicianTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TechnicianTypes] WHERE CHARINDEX(',' + RTRIM(CAST([TechnicianTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTechnicianWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTechnicianWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTechnicianWithSP]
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
    -- With @IsCommit a list holding a record that DeleteTechnician refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[ServiceWorkOrders] d WHERE d.[TechnicianNo] = a.[TechnicianNo]) THEN 'Teknisi ' + ISNULL(a.[TechnicianName], '') + ' Tidak Dapat Dihapus Karena Terdapat di Menu Work Oder Service'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ServiceWorkOrderTechnicians] d WHERE d.[TechnicianNo] = a.[TechnicianNo]) THEN 'Teknisi ' + ISNULL(a.[TechnicianName], '') + ' Tidak Dapat Dihapus Karena Terdapat di Menu Work Oder Service'
                END AS [Message]
            FROM [dbo].[Technicians] a WHERE CHARINDEX(',' + RTRIM(CAST([TechnicianNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Technicians] WHERE CHARINDEX(',' + RTRIM(CAST([TechnicianNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Technicians'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Technicians] WHERE CHARINDEX(',' + RTRIM(CAST([TechnicianNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTemplateWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTemplateWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTemplateWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[Templates] WHERE CHARINDEX(',' + RTRIM(CAST([TemplateID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Templates'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Templates] WHERE CHARINDEX(',' + RTRIM(CAST([TemplateID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTermWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTermWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTermWithSP]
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
    -- With @IsCommit a list holding a record that DeleteTerm refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN a.[IsSystem] = 1 THEN 'Terms ' + ISNULL(a.[TermName], '') + ' tidak bisa dihapus karena merupakan data sistem'
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseOrder] d WHERE d.[TermNo] = a.[TermNo]) THEN 'Terms ' + ISNULL(a.[TermName], '') + ' tidak bisa dihapus karena terdapat di menu PO'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Purchases] d WHERE d.[TermNo] = a.[TermNo]) THEN 'Terms ' + ISNULL(a.[TermName], '') + ' tidak bisa dihapus karena terdapat di menu Pembelian'
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesOrder] d WHERE d.[TermNo] = a.[TermNo]) THEN 'Terms ' + ISNULL(a.[TermName], '') + ' tidak bisa dihapus karena terdapat di menu SO'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Sales] d WHERE d.[TermNo] = a.[TermNo]) THEN 'Terms ' + ISNULL(a.[TermName], '') + ' tidak bisa dihapus karena terdapat di menu Penjualan'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Suppliers] d WHERE d.[TermNo] = a.[TermNo]) THEN 'Terms ' + ISNULL(a.[TermName], '') + ' tidak bisa dihapus karena terdapat di menu Supplier'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Customers] d WHERE d.[TermNo] = a.[TermNo]) THEN 'Terms ' + ISNULL(a.[TermName], '') + ' tidak bisa dihapus karena terdapat di menu Pelanggan'
                END AS [Message]
            FROM [dbo].[Terms] a WHERE CHARINDEX(',' + RTRIM(CAST([TermNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Terms] WHERE CHARINDEX(',' + RTRIM(CAST([TermNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Terms'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Terms] WHERE CHARINDEX(',' + RTRIM(CAST([TermNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTherapistWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTherapistWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTherapistWithSP]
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
    -- With @IsCommit a list holding a record that DeleteTherapist refuses is refused whole, with its message for each. The POS
    -- lines name their therapist in TherapystNo (DeleteTherapist counts them by RoomNo, a slip).
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[POSSalesDetails] d WHERE d.[TherapystNo] = a.[TherapystNo]) THEN 'Therapist ' + ISNULL(a.[TherapystName], '') + ' tidak bisa dihapus karena terdapat di menu POS Sales'
                END AS [Message]
            FROM [dbo].[Therapysts] a WHERE CHARINDEX(',' + RTRIM(CAST([TherapystNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Therapysts] WHERE CHARINDEX(',' + RTRIM(CAST([TherapystNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Therapysts'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[Therapysts] WHERE CHARINDEX(',' + RTRIM(CAST([TherapystNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTherapystStatusWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTherapystStatusWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTherapystStatusWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[TherapystStatus] WHERE CHARINDEX(',' + RTRIM(CAST([TherapystStatusNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('TherapystStatus'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TherapystStatus] WHERE CHARINDEX(',' + RTRIM(CAST([TherapystStatusNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTicketCategoryWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTicketCategoryWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTicketCategoryWithSP]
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
    -- With @IsCommit a list holding a ticket category that tickets name is refused whole, with DeleteTicketCategory's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Kategori Tiket ' + [TicketCategoryName] + ' tidak bisa dihapus karena terdapat di menu tiket' + CHAR(13) + CHAR(10)
        FROM [dbo].[TicketCategories] WHERE CHARINDEX(',' + RTRIM(CAST([TicketCategoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [TicketCategoryNo] IN (SELECT [TicketCategoryNo] FROM [dbo].[Tickets]);
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[TicketCategories] WHERE CHARINDEX(',' + RTRIM(CAST([TicketCategoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('TicketCategories'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TicketCategories] WHERE CHARINDEX(',' + RTRIM(CAST([TicketCategoryNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTicketDepartmentWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTicketDepartmentWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTicketDepartmentWithSP]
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
    -- With @IsCommit a list holding a department that tickets are to or from is refused whole, with DeleteTicketDepartment's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Ticket Department ' + [TicketDepartmentName] + ' tidak bisa dihapus karena terdapat di menu ticket department' + CHAR(13) + CHAR(10)
        FROM [dbo].[TicketDepartments] WHERE CHARINDEX(',' + RTRIM(CAST([TicketDepartmentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND ([TicketDepartmentNo] IN (SELECT [ToTicketDepartmentNo] FROM [dbo].[TicketDepartmentTo]) OR [TicketDepartmentNo] IN (SELECT [FromTicketDepartmentNo] FROM [dbo].[TicketFromDepartment]));
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[TicketDepartments] WHERE CHARINDEX(',' + RTRIM(CAST([TicketDepartmentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('TicketDepartments'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TicketDepartmentDetails] WHERE [TicketDepartmentNo] IN (SELECT [TicketDepartmentNo] FROM [dbo].[TicketDepartments] WHERE CHARINDEX(',' + RTRIM(CAST([TicketDepartmentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[TicketDepartments] WHERE CHARINDEX(',' + RTRIM(CAST([TicketDepartmentNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTicketWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTicketWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTicketWithSP]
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
    -- With @IsCommit a list holding a ticket that a service work order names is refused whole, with DeleteTicket's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'Ticket : ' + [TicketID] + ' Tidak Dapat DIhapus Karena Terdapat di menu Service Work Order' + CHAR(13) + CHAR(10)
        FROM [dbo].[Tickets] WHERE CHARINDEX(',' + RTRIM(CAST([TicketNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[ServiceWorkOrders]);
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Tickets] WHERE CHARINDEX(',' + RTRIM(CAST([TicketNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Tickets'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TicketFavourites] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE CHARINDEX(',' + RTRIM(CAST([TicketNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[TicketFiles] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE CHARINDEX(',' + RTRIM(CAST([TicketNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[TicketFromDepartment] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE CHARINDEX(',' + RTRIM(CAST([TicketNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[TicketFromUser] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE CHARINDEX(',' + RTRIM(CAST([TicketNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[TicketTo] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE CHARINDEX(',' + RTRIM(CAST([TicketNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[TicketDepartmentTo] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE CHARINDEX(',' + RTRIM(CAST([TicketNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    -- As DeleteTicket: the replies go only with @IsCommit (an edit keeps them), and their files, which hold the reply's number
    -- in TicketNo (TicketResponForm), with them.
    IF @IsCommit = 1
    BEGIN
        DELETE FROM [dbo].[TicketResponseFiles] WHERE [TicketNo] IN (SELECT CAST([TicketReplyNo] AS VarChar(20)) FROM [dbo].[TicketReponses] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE CHARINDEX(',' + RTRIM(CAST([TicketNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0));
        DELETE FROM [dbo].[TicketReponses] WHERE [TicketNo] IN (SELECT [TicketNo] FROM [dbo].[Tickets] WHERE CHARINDEX(',' + RTRIM(CAST([TicketNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    END
    DELETE FROM [dbo].[Tickets] WHERE CHARINDEX(',' + RTRIM(CAST([TicketNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteTransactionPointTypeWihtSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteTransactionPointTypeWihtSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteTransactionPointTypeWihtSP]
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
    -- With @IsCommit a list holding a record that DeleteTransactionPointType refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[HistoryPoint] d WHERE d.[TransactionPointTypeNo] = a.[TransactionPointTypeNo]) THEN 'Tipe Poin ' + ISNULL(a.[TransactionPointTypeName], '') + ' tidak bisa dihapus karena sudah ada history'
                WHEN a.[IsSystem] = 1 THEN 'Tipe Poin ' + ISNULL(a.[TransactionPointTypeName], '') + ' tidak bisa dihapus karena merupakan data sistem'
                END AS [Message]
            FROM [dbo].[TransactionPointTypes] a WHERE CHARINDEX(',' + RTRIM(CAST([TransactionPointTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    -- Without @IsCommit a list holding a system type is kept whole, as DeleteTransactionPointType keeps it (without a message).
    IF @IsCommit = 0 AND EXISTS (SELECT 1 FROM [dbo].[TransactionPointTypes] WHERE CHARINDEX(',' + RTRIM(CAST([TransactionPointTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [IsSystem] = 1)
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[TransactionPointTypes] WHERE CHARINDEX(',' + RTRIM(CAST([TransactionPointTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('TransactionPointTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[TransactionPointTypes] WHERE CHARINDEX(',' + RTRIM(CAST([TransactionPointTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteUserWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteUserWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteUserWithSP]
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
    -- With @IsCommit a list holding a user that tickets are to or from is refused whole, with DeleteUser's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'User ' + [UserName] + ' tidak bisa dihapus karena terdapat di menu Ticket' + CHAR(13) + CHAR(10)
        FROM [dbo].[Users] WHERE CHARINDEX(',' + RTRIM(CAST([UserName] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND ([UserName] IN (SELECT [ToUsername] FROM [dbo].[TicketTo]) OR [UserName] IN (SELECT [FromUsername] FROM [dbo].[TicketFromUser]));
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Users] WHERE CHARINDEX(',' + RTRIM(CAST([UserName] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Users'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteUser: fingers and ticket favourites go; the log only with @IsCommit (an edit deletes the user and saves it
    -- again); attendances and sessions stay.
    DELETE FROM [dbo].[UserFingers] WHERE [UserName] IN (SELECT [UserName] FROM [dbo].[Users] WHERE CHARINDEX(',' + RTRIM(CAST([UserName] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[TicketFavourites] WHERE [UserName] IN (SELECT [UserName] FROM [dbo].[Users] WHERE CHARINDEX(',' + RTRIM(CAST([UserName] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    IF @IsCommit = 1
        DELETE FROM [dbo].[UserLogs] WHERE [UserName] IN (SELECT [UserName] FROM [dbo].[Users] WHERE CHARINDEX(',' + RTRIM(CAST([UserName] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[Users] WHERE CHARINDEX(',' + RTRIM(CAST([UserName] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteVoucherTypeWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteVoucherTypeWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteVoucherTypeWithSP]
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
    -- With @IsCommit a list holding a record that DeleteVoucherType refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[Vouchers] d WHERE d.[VoucherTypeNo] = a.[VoucherTypeNo]) THEN 'Tipe Voucher ' + ISNULL(a.[VoucherTypeName], '') + ' tidak bisa dihapus karena terdapat di menu voucher'
                END AS [Message]
            FROM [dbo].[VoucherTypes] a WHERE CHARINDEX(',' + RTRIM(CAST([VoucherTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[VoucherTypes] WHERE CHARINDEX(',' + RTRIM(CAST([VoucherTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('VoucherTypes'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[VoucherTypes] WHERE CHARINDEX(',' + RTRIM(CAST([VoucherTypeNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteVoucherWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteVoucherWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteVoucherWithSP]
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
    -- With @IsCommit each voucher is held to DeleteVoucher's rules; a list holding one it refuses is refused whole, and
    -- @ErrorText gives the single delete's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN v.[IsUsed] = 1 OR RTRIM(ISNULL(v.[RefNo], '')) <> '' THEN 'Voucher ' + v.[VoucherID] + ' tidak bisa dihapus karena Sudah Digunakan'
                WHEN EXISTS (SELECT 1 FROM [dbo].[FreeVouchers] f WHERE f.[VoucherNo] = v.[VoucherNo]) THEN 'Voucher ' + v.[VoucherID] + ' tidak bisa dihapus karena Terdapat di Free Voucher '
                WHEN EXISTS (SELECT 1 FROM [dbo].[VoucherHistories] h WHERE h.[VoucherNo] = v.[VoucherNo])
                    THEN 'Jumlah vocher yang digunakan sudah melebihi batas maksimum pemakaian voucher yang dibuat' END AS [Message]
            FROM [dbo].[Vouchers] v WHERE CHARINDEX(',' + RTRIM(CAST(v.[VoucherID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Vouchers] WHERE CHARINDEX(',' + RTRIM(CAST([VoucherID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Vouchers'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[VoucherCategories] WHERE [VoucherNo] IN (SELECT [VoucherNo] FROM [dbo].[Vouchers] WHERE CHARINDEX(',' + RTRIM(CAST([VoucherID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[VoucherProducts] WHERE [VoucherNo] IN (SELECT [VoucherNo] FROM [dbo].[Vouchers] WHERE CHARINDEX(',' + RTRIM(CAST([VoucherID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[VoucherBranches] WHERE [VoucherNo] IN (SELECT [VoucherNo] FROM [dbo].[Vouchers] WHERE CHARINDEX(',' + RTRIM(CAST([VoucherID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[Vouchers] WHERE CHARINDEX(',' + RTRIM(CAST([VoucherID] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteWarehouseTransferWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteWarehouseTransferWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteWarehouseTransferWithSP]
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
    SET @XML = (SELECT * FROM [dbo].[WarehouseTransfers] WHERE CHARINDEX(',' + RTRIM(CAST([WarehouseTransferNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('WarehouseTransfers'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[WarehouseTransferDetailCombinations] WHERE [WarehouseTransferNo] IN (SELECT [WarehouseTransferNo] FROM [dbo].[WarehouseTransfers] WHERE CHARINDEX(',' + RTRIM(CAST([WarehouseTransferNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[WarehouseTransferDetails] WHERE [WarehouseTransferNo] IN (SELECT [WarehouseTransferNo] FROM [dbo].[WarehouseTransfers] WHERE CHARINDEX(',' + RTRIM(CAST([WarehouseTransferNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[WarehouseTransferSN] WHERE [WarehouseTransferNo] IN (SELECT [WarehouseTransferNo] FROM [dbo].[WarehouseTransfers] WHERE CHARINDEX(',' + RTRIM(CAST([WarehouseTransferNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[WarehouseTransfers] WHERE CHARINDEX(',' + RTRIM(CAST([WarehouseTransferNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteWarehouseWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteWarehouseWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteWarehouseWithSP]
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
    -- With @IsCommit a list holding a record that DeleteWarehouse refuses is refused whole, with its message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + [Message] + CHAR(13) + CHAR(10)
        FROM (SELECT CASE
                WHEN EXISTS (SELECT 1 FROM [dbo].[PurchaseDetails] d WHERE d.[WarehouseNo] = a.[WarehouseNo]) THEN 'Gudang ' + ISNULL(a.[WarehouseName], '') + ' tidak bisa dihapus karena sudah terdapat di menu pembelian'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ReceivedItemDetails] d WHERE d.[WarehouseNo] = a.[WarehouseNo]) THEN 'Gudang ' + ISNULL(a.[WarehouseName], '') + ' tidak bisa dihapus karena sudah terdapat di menu penerimaan barang'
                WHEN EXISTS (SELECT 1 FROM [dbo].[DeliveryOrderDetails] d WHERE d.[WarehouseNo] = a.[WarehouseNo]) THEN 'Gudang ' + ISNULL(a.[WarehouseName], '') + ' tidak bisa dihapus karena sudah terdapat di menu DO'
                WHEN EXISTS (SELECT 1 FROM [dbo].[SalesDetails] d WHERE d.[WarehouseNo] = a.[WarehouseNo]) THEN 'Gudang ' + ISNULL(a.[WarehouseName], '') + ' tidak bisa dihapus karena sudah terdapat di menu penjualan'
                WHEN EXISTS (SELECT 1 FROM [dbo].[WarehouseTransfers] d WHERE d.[FromWarehouseNo] = a.[WarehouseNo]) THEN 'Gudang ' + ISNULL(a.[WarehouseName], '') + ' tidak bisa dihapus karena sudah terdapat di menu mutasi'
                WHEN EXISTS (SELECT 1 FROM [dbo].[WarehouseTransfers] d WHERE d.[ToWarehouseNo] = a.[WarehouseNo]) THEN 'Gudang ' + ISNULL(a.[WarehouseName], '') + ' tidak bisa dihapus karena sudah terdapat di menu mutasi'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ItemTransferIn] d WHERE d.[WarehouseNo] = a.[WarehouseNo]) THEN 'Gudang ' + ISNULL(a.[WarehouseName], '') + ' tidak bisa dihapus karena sudah terdapat di menu barang masuk'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ItemTransferOut] d WHERE d.[ToWarehouseNo] = a.[WarehouseNo]) THEN 'Gudang ' + ISNULL(a.[WarehouseName], '') + ' tidak bisa dihapus karena sudah terdapat di menu barang keluar'
                WHEN EXISTS (SELECT 1 FROM [dbo].[ItemTransferOut] d WHERE d.[FromWarehouseNo] = a.[WarehouseNo]) THEN 'Gudang ' + ISNULL(a.[WarehouseName], '') + ' tidak bisa dihapus karena sudah terdapat di menu barang keluar'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Roles] d WHERE d.[DefaultWarehouseNo] = a.[WarehouseNo]) THEN 'Gudang ' + ISNULL(a.[WarehouseName], '') + ' tidak bisa dihapus karena sudah terdapat di menu role'
                WHEN EXISTS (SELECT 1 FROM [dbo].[Users] d WHERE d.[WarehouseNo] = a.[WarehouseNo]) THEN 'Gudang ' + ISNULL(a.[WarehouseName], '') + ' tidak bisa dihapus karena sudah terdapat di menu user'
                END AS [Message]
            FROM [dbo].[Warehouses] a WHERE CHARINDEX(',' + RTRIM(CAST([WarehouseNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0) AS x
        WHERE [Message] IS NOT NULL;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[Warehouses] WHERE CHARINDEX(',' + RTRIM(CAST([WarehouseNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('Warehouses'), BINARY BASE64, TYPE, ROOT('Root'));
    -- As DeleteWarehouse: the warehouse's items and combinations stay (an edit deletes the warehouse and saves it again).
    DELETE FROM [dbo].[Warehouses] WHERE CHARINDEX(',' + RTRIM(CAST([WarehouseNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[MultiDeleteWorkOrderWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[MultiDeleteWorkOrderWithSP];
GO
CREATE PROCEDURE [dbo].[MultiDeleteWorkOrderWithSP]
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
    -- With @IsCommit a list holding a work order already in process is refused whole, with DeleteWorkOrderWithSP's message for each.
    IF @IsCommit = 1
        SELECT @ErrorText = @ErrorText + 'WO No ' + [WorkOrderID] + ' tidak bisa dihapus karena sudah di proses' + CHAR(13) + CHAR(10)
        FROM [dbo].[WorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([WorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 AND [WorkOrderStatusNo] <> 1;
    IF @ErrorText <> ''
    BEGIN
        SET @SuccessCount = 0;
        RETURN;
    END
    SET @XML = (SELECT * FROM [dbo].[WorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([WorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0 FOR XML RAW('WorkOrders'), BINARY BASE64, TYPE, ROOT('Root'));
    DELETE FROM [dbo].[WorkOrderCost] WHERE [WorkOrderNo] IN (SELECT [WorkOrderNo] FROM [dbo].[WorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([WorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderNo] IN (SELECT [WorkOrderNo] FROM [dbo].[WorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([WorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[WorkOrderMaterials] WHERE [WorkOrderNo] IN (SELECT [WorkOrderNo] FROM [dbo].[WorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([WorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0);
    DELETE FROM [dbo].[WorkOrders] WHERE CHARINDEX(',' + RTRIM(CAST([WorkOrderNo] AS VarChar(100))) + ',', ',' + @ListNo + ',') > 0;
    SET @SuccessCount = @@ROWCOUNT;
END
GO

IF OBJECT_ID(N'[dbo].[ProductChecked]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[ProductChecked];
GO
CREATE PROCEDURE [dbo].[ProductChecked]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT CAST(0 AS Bit) AS [IsChecked], [ProductID], [ProductNo], [ProductName] FROM [dbo].[Products];
END
GO

IF OBJECT_ID(N'[dbo].[SaveAdjustmentWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveAdjustmentWithSP];
GO
CREATE PROCEDURE [dbo].[SaveAdjustmentWithSP]
    @AdjNo Char(10) = NULL,
    @QuickCalc Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SaveAdjustmentWithSP posts the adjustment before it calls here (PostAdjustment: stock, cost rows, TransactionOrder, CreateAdjustmentAccountHistory).
END
GO

IF OBJECT_ID(N'[dbo].[SaveAdvanceReportWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveAdvanceReportWithSP];
GO
CREATE PROCEDURE [dbo].[SaveAdvanceReportWithSP]
    @No Int = NULL,
    @Name VarChar(100) = NULL,
    @XML Xml = NULL,
    @ID Int = NULL,
    @FileName Xml = NULL,
    @PivotFile Xml = NULL,
    @IsPivot Bit = NULL,
    @ChartType Int = NULL,
    @IsShowChartLabel Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    IF EXISTS (SELECT 1 FROM [dbo].[AdvanceReports] WHERE [AdvanceReportNo] = @No)
        UPDATE [dbo].[AdvanceReports] SET [AdvanceReportName] = @Name, [AdvanceReportXML] = @XML, [QueryID] = @ID, [ReportFile] = @FileName,
            [PivotFile] = @PivotFile, [IsPivot] = @IsPivot, [ChartTypeNo] = @ChartType, [IsShowChartLabel] = ISNULL(@IsShowChartLabel, 0)
        WHERE [AdvanceReportNo] = @No;
    ELSE
        INSERT INTO [dbo].[AdvanceReports] ([AdvanceReportNo], [AdvanceReportName], [AdvanceReportXML], [QueryID], [ReportFile], [IsPivot], [PivotFile], [ChartTypeNo], [IsShowChartLabel])
        VALUES (@No, @Name, @XML, @ID, @FileName, @IsPivot, @PivotFile, @ChartType, ISNULL(@IsShowChartLabel, 0));
END
GO

IF OBJECT_ID(N'[dbo].[SaveChangeSNWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveChangeSNWithSP];
GO
CREATE PROCEDURE [dbo].[SaveChangeSNWithSP]
    @ChangeSNNo Char(10) = NULL,
    @IsChangeDate Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Each line of a new change, or of one whose date moved (@IsChangeDate; Query.SaveChangeSNWithSP then saved their OrderNo as 0),
    -- and each line added without an OrderNo, is numbered after its serial's changes dated on or before it. Each serial then takes
    -- the new ID of its latest change.
    UPDATE [dbo].[ChangeSNDetail] SET [OrderNo] = x.[OrderNo]
    FROM [dbo].[ChangeSNDetail] JOIN (SELECT d.[ChangeSNDetailNo], ROW_NUMBER() OVER (PARTITION BY d.[ProductSerialNumberNo] ORDER BY d.[ChangeSNDetailNo])
            + ISNULL((SELECT MAX(p.[OrderNo]) FROM [dbo].[ChangeSNDetail] p JOIN [dbo].[ChangeSN] c ON c.[ChangeSNNo] = p.[ChangeSNNo]
                      WHERE p.[ProductSerialNumberNo] = d.[ProductSerialNumberNo] AND p.[ChangeSNNo] <> @ChangeSNNo AND c.[ChangeSNDate] <= h.[ChangeSNDate]), 0) AS [OrderNo]
        FROM [dbo].[ChangeSNDetail] d JOIN [dbo].[ChangeSN] h ON h.[ChangeSNNo] = d.[ChangeSNNo] WHERE d.[ChangeSNNo] = @ChangeSNNo AND (@IsChangeDate = 1 OR d.[OrderNo] = 0)) AS x
        ON x.[ChangeSNDetailNo] = [ChangeSNDetail].[ChangeSNDetailNo];
    UPDATE [dbo].[ProductSerialNumber] SET [ProductSerialNumberID] = x.[NewProductSerialNumberID]
    FROM [dbo].[ProductSerialNumber] JOIN (SELECT d.[ProductSerialNumberNo], d.[NewProductSerialNumberID],
            ROW_NUMBER() OVER (PARTITION BY d.[ProductSerialNumberNo] ORDER BY c.[ChangeSNDate] DESC, d.[OrderNo] DESC) AS [Turn]
        FROM [dbo].[ChangeSNDetail] d JOIN [dbo].[ChangeSN] c ON c.[ChangeSNNo] = d.[ChangeSNNo]
        WHERE d.[ProductSerialNumberNo] IN (SELECT [ProductSerialNumberNo] FROM [dbo].[ChangeSNDetail] WHERE [ChangeSNNo] = @ChangeSNNo)) AS x
        ON x.[ProductSerialNumberNo] = [ProductSerialNumber].[ProductSerialNumberNo] AND x.[Turn] = 1;
END
GO

IF OBJECT_ID(N'[dbo].[SaveCustomerDPWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveCustomerDPWithSP];
GO
CREATE PROCEDURE [dbo].[SaveCustomerDPWithSP]
    @CustomerDPNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SaveCustomerDPWithSP posts the down payment before it calls here (PostDownPayment: journal, the customer's DP and balance).
END
GO

IF OBJECT_ID(N'[dbo].[SaveCustomerPaymentWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveCustomerPaymentWithSP];
GO
CREATE PROCEDURE [dbo].[SaveCustomerPaymentWithSP]
    @CustomerPaymentNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SaveCustomerPaymentWithSP posts the payment before it calls here (PostCustomerPayment: journal and balance; RecalculateSales: the invoices' TotalPaid and MustPay; UpdateCustomerDPLeft).
END
GO

IF OBJECT_ID(N'[dbo].[SaveDOWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveDOWithSP];
GO
CREATE PROCEDURE [dbo].[SaveDOWithSP]
    @DONo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SaveDOWithSP posts the delivery before it calls here (PostDO: stock, cost rows, COGSPrice, TransactionOrder).
END
GO

IF OBJECT_ID(N'[dbo].[SaveMaterialReleaseWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveMaterialReleaseWithSP];
GO
CREATE PROCEDURE [dbo].[SaveMaterialReleaseWithSP]
    @MaterialReleaseNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SaveMaterialReleaseWithSP posts the release before it calls here (PostMaterialRelease: stock, cost rows, the work order's QtyTaken, lines and status, CreateMaterialReleaseAccountHistory, and the work order's results posted again at their new share).
END
GO

IF OBJECT_ID(N'[dbo].[SaveMaterialResultWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveMaterialResultWithSP];
GO
CREATE PROCEDURE [dbo].[SaveMaterialResultWithSP]
    @MaterialResultNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SaveMaterialResultWithSP posts the result before it calls here (PostMaterialResult: CreateMaterialResultAccountHistory, stock, cost rows, the work order's lines and status).
END
GO

IF OBJECT_ID(N'[dbo].[SavePOWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SavePOWithSP];
GO
CREATE PROCEDURE [dbo].[SavePOWithSP]
    @PONo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[PurchaseOrder] [PurchaseOrderNo] = @PONo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

IF OBJECT_ID(N'[dbo].[SaveProductionWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveProductionWithSP];
GO
CREATE PROCEDURE [dbo].[SaveProductionWithSP]
    @ProductionNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SaveProductionWithSP posts the production before it calls here (PostProduction: materials out and results in, cost rows, TransactionOrder, CreateProductionAccountHistory).
END
GO

IF OBJECT_ID(N'[dbo].[SavePurchaseRequisitionWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SavePurchaseRequisitionWithSP];
GO
CREATE PROCEDURE [dbo].[SavePurchaseRequisitionWithSP]
    @PRNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[PurchaseRequisitions] [PurchaseRequisitionNo] = @PRNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

IF OBJECT_ID(N'[dbo].[SavePurchaseReturnWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SavePurchaseReturnWithSP];
GO
CREATE PROCEDURE [dbo].[SavePurchaseReturnWithSP]
    @PurchaseReturnNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SavePurchaseReturnWithSP posts the return before it calls here (PostPurchaseReturn: stock, cost rows, the purchases' TotalReturn and MustPay, CreatePurchaseReturnHistory).
END
GO

IF OBJECT_ID(N'[dbo].[SavePurchaseWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SavePurchaseWithSP];
GO
CREATE PROCEDURE [dbo].[SavePurchaseWithSP]
    @PurchaseNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SavePurchaseWithSP posts the purchase before it calls here (PostPurchase: stock, cost rows, TransactionOrder; RecalculatePurchase: MustPay and CreatePurchaseAccountHistory; UpdateSupplierDPLeft).
END
GO

IF OBJECT_ID(N'[dbo].[SaveReceiving2WithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveReceiving2WithSP];
GO
CREATE PROCEDURE [dbo].[SaveReceiving2WithSP]
    @ReceivingNo VarChar(MAX) = NULL,
    @Sign Int = 1
AS
BEGIN
    SET NOCOUNT ON;
    -- Posts the Receivings2 listed (comma-separated numbers) from their saved rows as SaveReceiving2 does, or with @Sign -1 takes that back
    -- before their rows go, as DeleteReceiving2 does. Each line's TotalQty is received: its purchase line's QtyReceived rises, its product's
    -- and its purchase line's warehouse's fall; into another warehouse its Qty then moves from the purchase line's warehouse. Its
    -- serials move the same by their Qty, its combinations' QtyReceived by theirs in the line's warehouse; a purchase is fully received once all its lines are.
    MERGE [dbo].[WarehouseItems] AS t
    USING (SELECT d.[ProductNo], m.[WarehouseNo], SUM(m.[Qty]) AS [Qty], SUM(m.[TotalQty]) AS [TotalQty]
           FROM [dbo].[ReceivingDetails2] d JOIN [dbo].[PurchaseDetails] o ON o.[PurchaseDetailNo] = d.[PurchaseDetailNo]
           CROSS APPLY (VALUES (o.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE -d.[Qty] END, d.[TotalQty]),
                               (d.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE d.[Qty] END, 0)) AS m ([WarehouseNo], [Qty], [TotalQty])
           WHERE CHARINDEX(',' + RTRIM(d.[ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0
           GROUP BY d.[ProductNo], m.[WarehouseNo]) AS x ON t.[ProductNo] = x.[ProductNo] AND t.[WarehouseNo] = x.[WarehouseNo]
    WHEN MATCHED THEN UPDATE SET [Qty] = t.[Qty] + @Sign * x.[Qty], [QtyReceived] = t.[QtyReceived] - @Sign * x.[TotalQty]
    WHEN NOT MATCHED THEN INSERT ([WarehouseNo], [ProductNo], [QtyPO], [QtySO], [QtyRI], [QtyDO], [QtyTransfer], [QtyShipped], [QtyReceived], [Qty])
        VALUES (x.[WarehouseNo], x.[ProductNo], 0, 0, 0, 0, 0, 0, -@Sign * x.[TotalQty], @Sign * x.[Qty]);
    MERGE [dbo].[ProductSerialNumberWarehouse] AS t
    USING (SELECT n.[ProductSerialNumberNo], m.[WarehouseNo], SUM(m.[Qty]) AS [Qty], SUM(m.[TotalQty]) AS [TotalQty]
           FROM [dbo].[ReceivingSN] n JOIN [dbo].[ReceivingDetails2] d ON d.[ReceivingDetailNo] = n.[ReceivingDetailNo] JOIN [dbo].[PurchaseDetails] o ON o.[PurchaseDetailNo] = d.[PurchaseDetailNo]
           CROSS APPLY (VALUES (o.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE -n.[Qty] END, n.[Qty]),
                               (d.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE n.[Qty] END, 0)) AS m ([WarehouseNo], [Qty], [TotalQty])
           WHERE CHARINDEX(',' + RTRIM(d.[ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0
           GROUP BY n.[ProductSerialNumberNo], m.[WarehouseNo]) AS x ON t.[ProductSerialNumberNo] = x.[ProductSerialNumberNo] AND t.[WarehouseNo] = x.[WarehouseNo]
    WHEN MATCHED THEN UPDATE SET [Qty] = t.[Qty] + @Sign * x.[Qty], [QtyReceived] = t.[QtyReceived] - @Sign * x.[TotalQty]
    WHEN NOT MATCHED THEN INSERT ([ProductSerialNumberNo], [WarehouseNo], [QtyPO], [QtySO], [QtyRI], [QtyDO], [QtyTransfer], [QtyShipped], [QtyReceived], [Qty])
        VALUES (x.[ProductSerialNumberNo], x.[WarehouseNo], 0, 0, 0, 0, 0, 0, -@Sign * x.[TotalQty], @Sign * x.[Qty]);
    MERGE [dbo].[WarehouseItemsCombination] AS t
    USING (SELECT c.[CombinationNo], d.[ProductNo], d.[WarehouseNo], SUM(c.[Qty]) AS [Qty]
           FROM [dbo].[ReceivingDetailCombinations] c JOIN [dbo].[ReceivingDetails2] d ON d.[ReceivingDetailNo] = c.[ReceivingDetailNo]
           WHERE CHARINDEX(',' + RTRIM(d.[ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0
           GROUP BY c.[CombinationNo], d.[ProductNo], d.[WarehouseNo]) AS x ON t.[CombinationNo] = x.[CombinationNo] AND t.[WarehouseNo] = x.[WarehouseNo]
    WHEN MATCHED THEN UPDATE SET [QtyReceived] = t.[QtyReceived] - @Sign * x.[Qty]
    WHEN NOT MATCHED THEN INSERT ([CombinationNo], [ProductNo], [WarehouseNo], [QtyPO], [QtySO], [QtyRI], [QtyDO], [QtyTransfer], [QtyShipped], [QtyReceived], [Qty])
        VALUES (x.[CombinationNo], x.[ProductNo], x.[WarehouseNo], 0, 0, 0, 0, 0, 0, -@Sign * x.[Qty], 0);
    UPDATE [dbo].[ProductCombinations] SET [QtyReceived] = [ProductCombinations].[QtyReceived] - @Sign * x.[Qty]
    FROM [dbo].[ProductCombinations] JOIN (SELECT c.[CombinationNo], SUM(c.[Qty]) AS [Qty] FROM [dbo].[ReceivingDetailCombinations] c JOIN [dbo].[ReceivingDetails2] d ON d.[ReceivingDetailNo] = c.[ReceivingDetailNo]
        WHERE CHARINDEX(',' + RTRIM(d.[ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0 GROUP BY c.[CombinationNo]) AS x ON x.[CombinationNo] = [ProductCombinations].[CombinationNo];
    UPDATE [dbo].[PurchaseDetailCombinations] SET [QtyReceived] = [PurchaseDetailCombinations].[QtyReceived] + @Sign * x.[Qty]
    FROM [dbo].[PurchaseDetailCombinations] JOIN (SELECT d.[PurchaseDetailNo], c.[CombinationNo], SUM(c.[Qty]) AS [Qty] FROM [dbo].[ReceivingDetailCombinations] c JOIN [dbo].[ReceivingDetails2] d ON d.[ReceivingDetailNo] = c.[ReceivingDetailNo]
        WHERE CHARINDEX(',' + RTRIM(d.[ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0 GROUP BY d.[PurchaseDetailNo], c.[CombinationNo]) AS x ON x.[PurchaseDetailNo] = [PurchaseDetailCombinations].[PurchaseDetailNo] AND x.[CombinationNo] = [PurchaseDetailCombinations].[CombinationNo];
    UPDATE [dbo].[ProductSerialNumber] SET [QtyReceived] = [ProductSerialNumber].[QtyReceived] - @Sign * x.[Qty]
    FROM [dbo].[ProductSerialNumber] JOIN (SELECT n.[ProductSerialNumberNo], SUM(n.[Qty]) AS [Qty] FROM [dbo].[ReceivingSN] n JOIN [dbo].[ReceivingDetails2] d ON d.[ReceivingDetailNo] = n.[ReceivingDetailNo]
        WHERE CHARINDEX(',' + RTRIM(d.[ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0 GROUP BY n.[ProductSerialNumberNo]) AS x ON x.[ProductSerialNumberNo] = [ProductSerialNumber].[ProductSerialNumberNo];
    UPDATE [dbo].[Products] SET [QtyReceived] = [Products].[QtyReceived] - @Sign * x.[Qty]
    FROM [dbo].[Products] JOIN (SELECT [ProductNo], SUM([TotalQty]) AS [Qty] FROM [dbo].[ReceivingDetails2]
        WHERE CHARINDEX(',' + RTRIM([ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0 GROUP BY [ProductNo]) AS x ON x.[ProductNo] = [Products].[ProductNo];
    UPDATE [dbo].[PurchaseDetails] SET [QtyReceived] = [PurchaseDetails].[QtyReceived] + @Sign * x.[Qty]
    FROM [dbo].[PurchaseDetails] JOIN (SELECT [PurchaseDetailNo], SUM([TotalQty]) AS [Qty] FROM [dbo].[ReceivingDetails2]
        WHERE CHARINDEX(',' + RTRIM([ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0 GROUP BY [PurchaseDetailNo]) AS x ON x.[PurchaseDetailNo] = [PurchaseDetails].[PurchaseDetailNo];
    UPDATE [dbo].[Purchases] SET [IsFullReceived] = x.[IsFullReceived]
    FROM [dbo].[Purchases] JOIN (SELECT [PurchaseNo], MIN(CASE WHEN [QtyReceived] < [TotalQty] THEN 0 ELSE 1 END) AS [IsFullReceived] FROM [dbo].[PurchaseDetails]
        WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[ReceivingDetails2] WHERE CHARINDEX(',' + RTRIM([ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0) GROUP BY [PurchaseNo]) AS x ON x.[PurchaseNo] = [Purchases].[PurchaseNo];
END
GO

IF OBJECT_ID(N'[dbo].[SaveReceivingWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveReceivingWithSP];
GO
CREATE PROCEDURE [dbo].[SaveReceivingWithSP]
    @ReceivingNo VarChar(MAX) = NULL,
    @Sign Int = 1
AS
BEGIN
    SET NOCOUNT ON;
    -- Posts the receivings listed (comma-separated numbers) from their saved rows as SaveReceiving does, or with @Sign -1 takes that back
    -- before their rows go, as DeleteReceiving does. Each line's TotalQty is received: its purchase line's QtyReceived rises, its product's
    -- and its purchase line's warehouse's fall; into another warehouse its Qty then moves from the purchase line's warehouse. Its
    -- serials move the same by their Qty; a purchase is fully received once all its lines are.
    MERGE [dbo].[WarehouseItems] AS t
    USING (SELECT d.[ProductNo], m.[WarehouseNo], SUM(m.[Qty]) AS [Qty], SUM(m.[TotalQty]) AS [TotalQty]
           FROM [dbo].[ReceivingDetails] d JOIN [dbo].[PurchaseDetails] o ON o.[PurchaseDetailNo] = d.[PurchaseDetailNo]
           CROSS APPLY (VALUES (o.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE -d.[Qty] END, d.[TotalQty]),
                               (d.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE d.[Qty] END, 0)) AS m ([WarehouseNo], [Qty], [TotalQty])
           WHERE CHARINDEX(',' + RTRIM(d.[ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0
           GROUP BY d.[ProductNo], m.[WarehouseNo]) AS x ON t.[ProductNo] = x.[ProductNo] AND t.[WarehouseNo] = x.[WarehouseNo]
    WHEN MATCHED THEN UPDATE SET [Qty] = t.[Qty] + @Sign * x.[Qty], [QtyReceived] = t.[QtyReceived] - @Sign * x.[TotalQty]
    WHEN NOT MATCHED THEN INSERT ([WarehouseNo], [ProductNo], [QtyPO], [QtySO], [QtyRI], [QtyDO], [QtyTransfer], [QtyShipped], [QtyReceived], [Qty])
        VALUES (x.[WarehouseNo], x.[ProductNo], 0, 0, 0, 0, 0, 0, -@Sign * x.[TotalQty], @Sign * x.[Qty]);
    MERGE [dbo].[ProductSerialNumberWarehouse] AS t
    USING (SELECT n.[ProductSerialNumberNo], m.[WarehouseNo], SUM(m.[Qty]) AS [Qty], SUM(m.[TotalQty]) AS [TotalQty]
           FROM [dbo].[ReceivingSN] n JOIN [dbo].[ReceivingDetails] d ON d.[ReceivingDetailNo] = n.[ReceivingDetailNo] JOIN [dbo].[PurchaseDetails] o ON o.[PurchaseDetailNo] = d.[PurchaseDetailNo]
           CROSS APPLY (VALUES (o.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE -n.[Qty] END, n.[Qty]),
                               (d.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE n.[Qty] END, 0)) AS m ([WarehouseNo], [Qty], [TotalQty])
           WHERE CHARINDEX(',' + RTRIM(d.[ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0
           GROUP BY n.[ProductSerialNumberNo], m.[WarehouseNo]) AS x ON t.[ProductSerialNumberNo] = x.[ProductSerialNumberNo] AND t.[WarehouseNo] = x.[WarehouseNo]
    WHEN MATCHED THEN UPDATE SET [Qty] = t.[Qty] + @Sign * x.[Qty], [QtyReceived] = t.[QtyReceived] - @Sign * x.[TotalQty]
    WHEN NOT MATCHED THEN INSERT ([ProductSerialNumberNo], [WarehouseNo], [QtyPO], [QtySO], [QtyRI], [QtyDO], [QtyTransfer], [QtyShipped], [QtyReceived], [Qty])
        VALUES (x.[ProductSerialNumberNo], x.[WarehouseNo], 0, 0, 0, 0, 0, 0, -@Sign * x.[TotalQty], @Sign * x.[Qty]);
    UPDATE [dbo].[ProductSerialNumber] SET [QtyReceived] = [ProductSerialNumber].[QtyReceived] - @Sign * x.[Qty]
    FROM [dbo].[ProductSerialNumber] JOIN (SELECT n.[ProductSerialNumberNo], SUM(n.[Qty]) AS [Qty] FROM [dbo].[ReceivingSN] n JOIN [dbo].[ReceivingDetails] d ON d.[ReceivingDetailNo] = n.[ReceivingDetailNo]
        WHERE CHARINDEX(',' + RTRIM(d.[ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0 GROUP BY n.[ProductSerialNumberNo]) AS x ON x.[ProductSerialNumberNo] = [ProductSerialNumber].[ProductSerialNumberNo];
    UPDATE [dbo].[Products] SET [QtyReceived] = [Products].[QtyReceived] - @Sign * x.[Qty]
    FROM [dbo].[Products] JOIN (SELECT [ProductNo], SUM([TotalQty]) AS [Qty] FROM [dbo].[ReceivingDetails]
        WHERE CHARINDEX(',' + RTRIM([ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0 GROUP BY [ProductNo]) AS x ON x.[ProductNo] = [Products].[ProductNo];
    UPDATE [dbo].[PurchaseDetails] SET [QtyReceived] = [PurchaseDetails].[QtyReceived] + @Sign * x.[Qty]
    FROM [dbo].[PurchaseDetails] JOIN (SELECT [PurchaseDetailNo], SUM([TotalQty]) AS [Qty] FROM [dbo].[ReceivingDetails]
        WHERE CHARINDEX(',' + RTRIM([ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0 GROUP BY [PurchaseDetailNo]) AS x ON x.[PurchaseDetailNo] = [PurchaseDetails].[PurchaseDetailNo];
    UPDATE [dbo].[Purchases] SET [IsFullReceived] = x.[IsFullReceived]
    FROM [dbo].[Purchases] JOIN (SELECT [PurchaseNo], MIN(CASE WHEN [QtyReceived] < [TotalQty] THEN 0 ELSE 1 END) AS [IsFullReceived] FROM [dbo].[PurchaseDetails]
        WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[ReceivingDetails] WHERE CHARINDEX(',' + RTRIM([ReceivingNo]) + ',', ',' + RTRIM(@ReceivingNo) + ',') > 0) GROUP BY [PurchaseNo]) AS x ON x.[PurchaseNo] = [Purchases].[PurchaseNo];
END
GO

IF OBJECT_ID(N'[dbo].[SaveRIWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveRIWithSP];
GO
CREATE PROCEDURE [dbo].[SaveRIWithSP]
    @RINo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SaveRIWithSP posts the receipt before it calls here (PostRI: stock, cost rows, TransactionOrder).
END
GO

IF OBJECT_ID(N'[dbo].[SaveSalesOrderWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveSalesOrderWithSP];
GO
CREATE PROCEDURE [dbo].[SaveSalesOrderWithSP]
    @SalesOrderNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[SalesOrders] [SalesOrderNo] = @SalesOrderNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

IF OBJECT_ID(N'[dbo].[SaveSalesQuotationWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveSalesQuotationWithSP];
GO
CREATE PROCEDURE [dbo].[SaveSalesQuotationWithSP]
    @SalesQuotationNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[SalesQuotations] [SalesQuotationNo] = @SalesQuotationNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

IF OBJECT_ID(N'[dbo].[SaveSalesReturnWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveSalesReturnWithSP];
GO
CREATE PROCEDURE [dbo].[SaveSalesReturnWithSP]
    @SalesReturnNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SaveSalesReturnWithSP posts the return before it calls here (PostSalesReturn: stock, cost rows, the invoices' TotalReturn and MustPay, CreateSalesReturnHistory).
END
GO

IF OBJECT_ID(N'[dbo].[SaveSalesWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveSalesWithSP];
GO
CREATE PROCEDURE [dbo].[SaveSalesWithSP]
    @SalesNo Char(10) = NULL,
    @QuickCalc Bit = NULL,
    @IsCommit Bit = NULL,
    @AutoCalcPoin Bit = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SaveSalesWithSP posts the sale before it calls here (PostSales: stock, cost rows, TransactionOrder; RecalculateSales: MustPay and CreateSalesAccountHistory; UpdateCustomerDPLeft).
END
GO

IF OBJECT_ID(N'[dbo].[SaveShipping2WithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveShipping2WithSP];
GO
CREATE PROCEDURE [dbo].[SaveShipping2WithSP]
    @ShippingNo VarChar(MAX) = NULL,
    @Sign Int = 1
AS
BEGIN
    SET NOCOUNT ON;
    -- Posts the Shippings2 listed (comma-separated numbers) from their saved rows as SaveShipping2 does, or with @Sign -1 takes that back
    -- before their rows go, as DeleteShipping2 does. Each line's TotalQty is shipped: its sales line's QtyShipped rises, its product's and
    -- its sales line's warehouse's fall; from another warehouse its TotalQty first moves to the sales line's warehouse. Its serials move
    -- the same by their Qty, its combinations' QtyShipped by theirs in the line's warehouse; a sale is fully shipped once all its lines are.
    MERGE [dbo].[WarehouseItems] AS t
    USING (SELECT d.[ProductNo], m.[WarehouseNo], SUM(m.[Qty]) AS [Qty], SUM(m.[TotalQty]) AS [TotalQty]
           FROM [dbo].[ShippingDetails2] d JOIN [dbo].[SalesDetails] o ON o.[SalesDetailNo] = d.[SalesDetailNo]
           CROSS APPLY (VALUES (o.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE d.[TotalQty] END, d.[TotalQty]),
                               (d.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE -d.[TotalQty] END, 0)) AS m ([WarehouseNo], [Qty], [TotalQty])
           WHERE CHARINDEX(',' + RTRIM(d.[ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0
           GROUP BY d.[ProductNo], m.[WarehouseNo]) AS x ON t.[ProductNo] = x.[ProductNo] AND t.[WarehouseNo] = x.[WarehouseNo]
    WHEN MATCHED THEN UPDATE SET [Qty] = t.[Qty] + @Sign * x.[Qty], [QtyShipped] = t.[QtyShipped] - @Sign * x.[TotalQty]
    WHEN NOT MATCHED THEN INSERT ([WarehouseNo], [ProductNo], [QtyPO], [QtySO], [QtyRI], [QtyDO], [QtyTransfer], [QtyShipped], [QtyReceived], [Qty])
        VALUES (x.[WarehouseNo], x.[ProductNo], 0, 0, 0, 0, 0, -@Sign * x.[TotalQty], 0, @Sign * x.[Qty]);
    MERGE [dbo].[ProductSerialNumberWarehouse] AS t
    USING (SELECT n.[ProductSerialNumberNo], m.[WarehouseNo], SUM(m.[Qty]) AS [Qty], SUM(m.[TotalQty]) AS [TotalQty]
           FROM [dbo].[ShippingSN] n JOIN [dbo].[ShippingDetails2] d ON d.[ShippingDetailNo] = n.[ShippingDetailNo] JOIN [dbo].[SalesDetails] o ON o.[SalesDetailNo] = d.[SalesDetailNo]
           CROSS APPLY (VALUES (o.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE n.[Qty] END, n.[Qty]),
                               (d.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE -n.[Qty] END, 0)) AS m ([WarehouseNo], [Qty], [TotalQty])
           WHERE CHARINDEX(',' + RTRIM(d.[ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0
           GROUP BY n.[ProductSerialNumberNo], m.[WarehouseNo]) AS x ON t.[ProductSerialNumberNo] = x.[ProductSerialNumberNo] AND t.[WarehouseNo] = x.[WarehouseNo]
    WHEN MATCHED THEN UPDATE SET [Qty] = t.[Qty] + @Sign * x.[Qty], [QtyShipped] = t.[QtyShipped] - @Sign * x.[TotalQty]
    WHEN NOT MATCHED THEN INSERT ([ProductSerialNumberNo], [WarehouseNo], [QtyPO], [QtySO], [QtyRI], [QtyDO], [QtyTransfer], [QtyShipped], [QtyReceived], [Qty])
        VALUES (x.[ProductSerialNumberNo], x.[WarehouseNo], 0, 0, 0, 0, 0, -@Sign * x.[TotalQty], 0, @Sign * x.[Qty]);
    MERGE [dbo].[WarehouseItemsCombination] AS t
    USING (SELECT c.[CombinationNo], d.[ProductNo], d.[WarehouseNo], SUM(c.[Qty]) AS [Qty]
           FROM [dbo].[ShippingDetailCombinations] c JOIN [dbo].[ShippingDetails2] d ON d.[ShippingDetailNo] = c.[ShippingDetailNo]
           WHERE CHARINDEX(',' + RTRIM(d.[ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0
           GROUP BY c.[CombinationNo], d.[ProductNo], d.[WarehouseNo]) AS x ON t.[CombinationNo] = x.[CombinationNo] AND t.[WarehouseNo] = x.[WarehouseNo]
    WHEN MATCHED THEN UPDATE SET [QtyShipped] = t.[QtyShipped] - @Sign * x.[Qty]
    WHEN NOT MATCHED THEN INSERT ([CombinationNo], [ProductNo], [WarehouseNo], [QtyPO], [QtySO], [QtyRI], [QtyDO], [QtyTransfer], [QtyShipped], [QtyReceived], [Qty])
        VALUES (x.[CombinationNo], x.[ProductNo], x.[WarehouseNo], 0, 0, 0, 0, 0, -@Sign * x.[Qty], 0, 0);
    UPDATE [dbo].[ProductCombinations] SET [QtyShipped] = [ProductCombinations].[QtyShipped] - @Sign * x.[Qty]
    FROM [dbo].[ProductCombinations] JOIN (SELECT c.[CombinationNo], SUM(c.[Qty]) AS [Qty] FROM [dbo].[ShippingDetailCombinations] c JOIN [dbo].[ShippingDetails2] d ON d.[ShippingDetailNo] = c.[ShippingDetailNo]
        WHERE CHARINDEX(',' + RTRIM(d.[ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0 GROUP BY c.[CombinationNo]) AS x ON x.[CombinationNo] = [ProductCombinations].[CombinationNo];
    UPDATE [dbo].[SalesDetailCombinations] SET [QtyShipped] = [SalesDetailCombinations].[QtyShipped] + @Sign * x.[Qty]
    FROM [dbo].[SalesDetailCombinations] JOIN (SELECT d.[SalesDetailNo], c.[CombinationNo], SUM(c.[Qty]) AS [Qty] FROM [dbo].[ShippingDetailCombinations] c JOIN [dbo].[ShippingDetails2] d ON d.[ShippingDetailNo] = c.[ShippingDetailNo]
        WHERE CHARINDEX(',' + RTRIM(d.[ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0 GROUP BY d.[SalesDetailNo], c.[CombinationNo]) AS x ON x.[SalesDetailNo] = [SalesDetailCombinations].[SalesDetailNo] AND x.[CombinationNo] = [SalesDetailCombinations].[CombinationNo];
    UPDATE [dbo].[ProductSerialNumber] SET [QtyShipped] = [ProductSerialNumber].[QtyShipped] - @Sign * x.[Qty]
    FROM [dbo].[ProductSerialNumber] JOIN (SELECT n.[ProductSerialNumberNo], SUM(n.[Qty]) AS [Qty] FROM [dbo].[ShippingSN] n JOIN [dbo].[ShippingDetails2] d ON d.[ShippingDetailNo] = n.[ShippingDetailNo]
        WHERE CHARINDEX(',' + RTRIM(d.[ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0 GROUP BY n.[ProductSerialNumberNo]) AS x ON x.[ProductSerialNumberNo] = [ProductSerialNumber].[ProductSerialNumberNo];
    UPDATE [dbo].[Products] SET [QtyShipped] = [Products].[QtyShipped] - @Sign * x.[Qty]
    FROM [dbo].[Products] JOIN (SELECT [ProductNo], SUM([TotalQty]) AS [Qty] FROM [dbo].[ShippingDetails2]
        WHERE CHARINDEX(',' + RTRIM([ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0 GROUP BY [ProductNo]) AS x ON x.[ProductNo] = [Products].[ProductNo];
    UPDATE [dbo].[SalesDetails] SET [QtyShipped] = [SalesDetails].[QtyShipped] + @Sign * x.[Qty]
    FROM [dbo].[SalesDetails] JOIN (SELECT [SalesDetailNo], SUM([TotalQty]) AS [Qty] FROM [dbo].[ShippingDetails2]
        WHERE CHARINDEX(',' + RTRIM([ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0 GROUP BY [SalesDetailNo]) AS x ON x.[SalesDetailNo] = [SalesDetails].[SalesDetailNo];
    UPDATE [dbo].[Sales] SET [IsFullShipped] = x.[IsFullShipped]
    FROM [dbo].[Sales] JOIN (SELECT [SalesNo], MIN(CASE WHEN [QtyShipped] < [TotalQty] THEN 0 ELSE 1 END) AS [IsFullShipped] FROM [dbo].[SalesDetails]
        WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[ShippingDetails2] WHERE CHARINDEX(',' + RTRIM([ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0) GROUP BY [SalesNo]) AS x ON x.[SalesNo] = [Sales].[SalesNo];
END
GO

IF OBJECT_ID(N'[dbo].[SaveShippingWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveShippingWithSP];
GO
CREATE PROCEDURE [dbo].[SaveShippingWithSP]
    @ShippingNo VarChar(MAX) = NULL,
    @Sign Int = 1
AS
BEGIN
    SET NOCOUNT ON;
    -- Posts the shippings listed (comma-separated numbers) from their saved rows as SaveShipping does, or with @Sign -1 takes that back
    -- before their rows go, as DeleteShipping does. Each line's TotalQty is shipped: its sales line's QtyShipped rises, its product's and
    -- its sales line's warehouse's fall; from another warehouse its TotalQty first moves to the sales line's warehouse. Its serials move
    -- the same by their Qty; a sale is fully shipped once all its lines are.
    MERGE [dbo].[WarehouseItems] AS t
    USING (SELECT d.[ProductNo], m.[WarehouseNo], SUM(m.[Qty]) AS [Qty], SUM(m.[TotalQty]) AS [TotalQty]
           FROM [dbo].[ShippingDetails] d JOIN [dbo].[SalesDetails] o ON o.[SalesDetailNo] = d.[SalesDetailNo]
           CROSS APPLY (VALUES (o.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE d.[TotalQty] END, d.[TotalQty]),
                               (d.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE -d.[TotalQty] END, 0)) AS m ([WarehouseNo], [Qty], [TotalQty])
           WHERE CHARINDEX(',' + RTRIM(d.[ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0
           GROUP BY d.[ProductNo], m.[WarehouseNo]) AS x ON t.[ProductNo] = x.[ProductNo] AND t.[WarehouseNo] = x.[WarehouseNo]
    WHEN MATCHED THEN UPDATE SET [Qty] = t.[Qty] + @Sign * x.[Qty], [QtyShipped] = t.[QtyShipped] - @Sign * x.[TotalQty]
    WHEN NOT MATCHED THEN INSERT ([WarehouseNo], [ProductNo], [QtyPO], [QtySO], [QtyRI], [QtyDO], [QtyTransfer], [QtyShipped], [QtyReceived], [Qty])
        VALUES (x.[WarehouseNo], x.[ProductNo], 0, 0, 0, 0, 0, -@Sign * x.[TotalQty], 0, @Sign * x.[Qty]);
    MERGE [dbo].[ProductSerialNumberWarehouse] AS t
    USING (SELECT n.[ProductSerialNumberNo], m.[WarehouseNo], SUM(m.[Qty]) AS [Qty], SUM(m.[TotalQty]) AS [TotalQty]
           FROM [dbo].[ShippingSN] n JOIN [dbo].[ShippingDetails] d ON d.[ShippingDetailNo] = n.[ShippingDetailNo] JOIN [dbo].[SalesDetails] o ON o.[SalesDetailNo] = d.[SalesDetailNo]
           CROSS APPLY (VALUES (o.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE n.[Qty] END, n.[Qty]),
                               (d.[WarehouseNo], CASE WHEN o.[WarehouseNo] = d.[WarehouseNo] THEN 0 ELSE -n.[Qty] END, 0)) AS m ([WarehouseNo], [Qty], [TotalQty])
           WHERE CHARINDEX(',' + RTRIM(d.[ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0
           GROUP BY n.[ProductSerialNumberNo], m.[WarehouseNo]) AS x ON t.[ProductSerialNumberNo] = x.[ProductSerialNumberNo] AND t.[WarehouseNo] = x.[WarehouseNo]
    WHEN MATCHED THEN UPDATE SET [Qty] = t.[Qty] + @Sign * x.[Qty], [QtyShipped] = t.[QtyShipped] - @Sign * x.[TotalQty]
    WHEN NOT MATCHED THEN INSERT ([ProductSerialNumberNo], [WarehouseNo], [QtyPO], [QtySO], [QtyRI], [QtyDO], [QtyTransfer], [QtyShipped], [QtyReceived], [Qty])
        VALUES (x.[ProductSerialNumberNo], x.[WarehouseNo], 0, 0, 0, 0, 0, -@Sign * x.[TotalQty], 0, @Sign * x.[Qty]);
    UPDATE [dbo].[ProductSerialNumber] SET [QtyShipped] = [ProductSerialNumber].[QtyShipped] - @Sign * x.[Qty]
    FROM [dbo].[ProductSerialNumber] JOIN (SELECT n.[ProductSerialNumberNo], SUM(n.[Qty]) AS [Qty] FROM [dbo].[ShippingSN] n JOIN [dbo].[ShippingDetails] d ON d.[ShippingDetailNo] = n.[ShippingDetailNo]
        WHERE CHARINDEX(',' + RTRIM(d.[ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0 GROUP BY n.[ProductSerialNumberNo]) AS x ON x.[ProductSerialNumberNo] = [ProductSerialNumber].[ProductSerialNumberNo];
    UPDATE [dbo].[Products] SET [QtyShipped] = [Products].[QtyShipped] - @Sign * x.[Qty]
    FROM [dbo].[Products] JOIN (SELECT [ProductNo], SUM([TotalQty]) AS [Qty] FROM [dbo].[ShippingDetails]
        WHERE CHARINDEX(',' + RTRIM([ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0 GROUP BY [ProductNo]) AS x ON x.[ProductNo] = [Products].[ProductNo];
    UPDATE [dbo].[SalesDetails] SET [QtyShipped] = [SalesDetails].[QtyShipped] + @Sign * x.[Qty]
    FROM [dbo].[SalesDetails] JOIN (SELECT [SalesDetailNo], SUM([TotalQty]) AS [Qty] FROM [dbo].[ShippingDetails]
        WHERE CHARINDEX(',' + RTRIM([ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0 GROUP BY [SalesDetailNo]) AS x ON x.[SalesDetailNo] = [SalesDetails].[SalesDetailNo];
    UPDATE [dbo].[Sales] SET [IsFullShipped] = x.[IsFullShipped]
    FROM [dbo].[Sales] JOIN (SELECT [SalesNo], MIN(CASE WHEN [QtyShipped] < [TotalQty] THEN 0 ELSE 1 END) AS [IsFullShipped] FROM [dbo].[SalesDetails]
        WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[ShippingDetails] WHERE CHARINDEX(',' + RTRIM([ShippingNo]) + ',', ',' + RTRIM(@ShippingNo) + ',') > 0) GROUP BY [SalesNo]) AS x ON x.[SalesNo] = [Sales].[SalesNo];
END
GO

IF OBJECT_ID(N'[dbo].[SaveSupplierDPWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveSupplierDPWithSP];
GO
CREATE PROCEDURE [dbo].[SaveSupplierDPWithSP]
    @SupplierDPNO Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SaveSupplierDPWithSP posts the down payment before it calls here (PostDownPayment: journal, the supplier's DP and balance).
END
GO

IF OBJECT_ID(N'[dbo].[SaveSupplierPaymentWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveSupplierPaymentWithSP];
GO
CREATE PROCEDURE [dbo].[SaveSupplierPaymentWithSP]
    @SupplierPaymentNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SaveSupplierPaymentWithSP posts the payment before it calls here (PostSupplierPayment: journal and balance; RecalculatePurchase: the purchases' TotalPaid and MustPay; UpdateSupplierDPLeft).
END
GO

IF OBJECT_ID(N'[dbo].[SaveUserWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveUserWithSP];
GO
CREATE PROCEDURE [dbo].[SaveUserWithSP]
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

IF OBJECT_ID(N'[dbo].[SaveWarehouseTransferWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveWarehouseTransferWithSP];
GO
CREATE PROCEDURE [dbo].[SaveWarehouseTransferWithSP]
    @WareHouseTransferNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- Query.SaveWarehouseTransferWithSP moves the stock before it calls here (PostWarehouseTransfer: out of the From warehouse, into the To warehouse).
END
GO

IF OBJECT_ID(N'[dbo].[SaveWorkOrderWithSP]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SaveWorkOrderWithSP];
GO
CREATE PROCEDURE [dbo].[SaveWorkOrderWithSP]
    @WorkOrderNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    -- The caller has written the rows of [dbo].[WorkOrders] [WorkOrderNo] = @WorkOrderNo in this transaction; nothing further is posted here.
    RETURN 0;
END
GO

IF OBJECT_ID(N'[dbo].[UpdateUserDesktop]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[UpdateUserDesktop];
GO
CREATE PROCEDURE [dbo].[UpdateUserDesktop]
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

IF OBJECT_ID(N'[dbo].[RecalcTempCOGS]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[RecalcTempCOGS];
GO
CREATE PROCEDURE [dbo].[RecalcTempCOGS]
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

IF OBJECT_ID(N'[dbo].[SPLoadAdjustment]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadAdjustment];
GO
CREATE PROCEDURE [dbo].[SPLoadAdjustment]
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
    SELECT * FROM [dbo].[VoucherInheritView] WHERE [RefNo] = @AdjustmentNo;
END
GO

IF OBJECT_ID(N'[dbo].[SPLoadBOM]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadBOM];
GO
CREATE PROCEDURE [dbo].[SPLoadBOM]
    @BOMNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] = @BOMNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] = @BOMNo UNION SELECT [ProductNo] FROM [dbo].[BillOfMaterialDetails] WHERE [BillOfMaterialNo] = @BOMNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] = @BOMNo UNION SELECT [ProductNo] FROM [dbo].[BillOfMaterialDetails] WHERE [BillOfMaterialNo] = @BOMNo);
    SELECT * FROM [dbo].[ConvertionCost] WHERE [ConvertionCostNo] IN (SELECT [ConvertionCostNo] FROM [dbo].[BillOfMaterialCost] WHERE [BillOfMaterialNo] = @BOMNo);
    SELECT * FROM [dbo].[BillOfMaterialCost] WHERE [BillOfMaterialNo] = @BOMNo;
    SELECT * FROM [dbo].[BillOfMaterialDetails] WHERE [BillOfMaterialNo] = @BOMNo;
END
GO

IF OBJECT_ID(N'[dbo].[SPLoadCutomerPayment]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadCutomerPayment];
GO
CREATE PROCEDURE [dbo].[SPLoadCutomerPayment]
    @CustomerPaymentNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[CustomerPayments] WHERE [CustomerPaymentNo] = @CustomerPaymentNo;
    SELECT * FROM [dbo].[CustomerDownPayments] WHERE [CustomerDownPaymentNo] IN (SELECT [CustomerDownPaymentNo] FROM [dbo].[CustomerPaymentDP] WHERE [CustomerPaymentNo] = @CustomerPaymentNo);
    SELECT * FROM [dbo].[SalesInstallments] WHERE [SalesInstallmentNo] IN (SELECT [SalesInstallmentNo] FROM [dbo].[CustomerPaymentDetails] WHERE [CustomerPaymentNo] = @CustomerPaymentNo);
    SELECT * FROM [dbo].[Sales] WHERE [SalesNo] IN (SELECT [SalesNo] FROM [dbo].[CustomerPaymentDetails] WHERE [CustomerPaymentNo] = @CustomerPaymentNo UNION SELECT [SalesNo] FROM [dbo].[CustomerPaymentDP] WHERE [CustomerPaymentNo] = @CustomerPaymentNo UNION SELECT [SalesNo] FROM [dbo].[CustomerPaymentDiscounts] WHERE [CustomerPaymentNo] = @CustomerPaymentNo);
    SELECT * FROM [dbo].[SalesReturns] WHERE [SalesReturnNo] IN (SELECT [SalesReturnNo] FROM [dbo].[CustomerPaymentDetails] WHERE [CustomerPaymentNo] = @CustomerPaymentNo);
    SELECT * FROM [dbo].[CustomerPaymentDetails] WHERE [CustomerPaymentNo] = @CustomerPaymentNo;
    SELECT * FROM [dbo].[CustomerPaymentDP] WHERE [CustomerPaymentNo] = @CustomerPaymentNo;
    SELECT * FROM [dbo].[CustomerPaymentDiscounts] WHERE [CustomerPaymentNo] = @CustomerPaymentNo;
END
GO

IF OBJECT_ID(N'[dbo].[SPLoadDeliveryOrder]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadDeliveryOrder];
GO
CREATE PROCEDURE [dbo].[SPLoadDeliveryOrder]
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

IF OBJECT_ID(N'[dbo].[SPLoadMaterialRelease]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadMaterialRelease];
GO
CREATE PROCEDURE [dbo].[SPLoadMaterialRelease]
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

IF OBJECT_ID(N'[dbo].[SPLoadMaterialResult]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadMaterialResult];
GO
CREATE PROCEDURE [dbo].[SPLoadMaterialResult]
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

IF OBJECT_ID(N'[dbo].[SPLoadPOSSales]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadPOSSales];
GO
CREATE PROCEDURE [dbo].[SPLoadPOSSales]
    @PossalesNo BigInt = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[POSSales] WHERE [SalesNo] = @PossalesNo;
    SELECT * FROM [dbo].[POSSalesGuest] WHERE [POSSalesNo] = @PossalesNo;
    SELECT * FROM [dbo].[POSMultiPayments] WHERE [SalesNo] = @PossalesNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[POSSalesDetails] WHERE [SalesNo] = @PossalesNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[POSSalesDetails] WHERE [SalesNo] = @PossalesNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[POSSalesDetails] WHERE [SalesNo] = @PossalesNo);
    SELECT * FROM [dbo].[POSSalesDetails] WHERE [SalesNo] = @PossalesNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[POSSalesDetails] WHERE [SalesNo] = @PossalesNo);
END
GO

IF OBJECT_ID(N'[dbo].[SPLoadProduction]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadProduction];
GO
CREATE PROCEDURE [dbo].[SPLoadProduction]
    @ProductionNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[Production] WHERE [ProductionNo] = @ProductionNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo UNION SELECT [ProductNo] FROM [dbo].[ProductionResults] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo UNION SELECT [ProductNo] FROM [dbo].[ProductionResults] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo UNION SELECT [ProductNo] FROM [dbo].[ProductionResults] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[ProductionExpenses] WHERE [ProductionNo] = @ProductionNo;
    SELECT * FROM [dbo].[Accounts] WHERE [AccountNo] IN (SELECT [AccountNo] FROM [dbo].[ProductionExpenses] WHERE [ProductionNo] = @ProductionNo UNION SELECT [AccountNo] FROM [dbo].[ProductionResultAccounts] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[ProductionResultAccounts] WHERE [ProductionNo] = @ProductionNo;
    SELECT * FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo;
    SELECT * FROM [dbo].[ProductionResults] WHERE [ProductionNo] = @ProductionNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [DetailNo] IN (SELECT [ProductionDetailNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [DetailNo] IN (SELECT [ProductionResultNo] FROM [dbo].[ProductionResults] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[BillOfMaterials] WHERE [BillOfMaterialNo] IN (SELECT [BillOfMaterialNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo UNION SELECT [BillOfMaterialNo] FROM [dbo].[ProductionResults] WHERE [ProductionNo] = @ProductionNo);
    SELECT * FROM [dbo].[WorkOrders] WHERE [WorkOrderNo] IN (SELECT [WorkOrderNo] FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderDetailNo] IN (SELECT [WorkOrderDetailNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo UNION SELECT [WorkOrderDetailNo] FROM [dbo].[ProductionResults] WHERE [ProductionNo] = @ProductionNo));
    SELECT * FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderDetailNo] IN (SELECT [WorkOrderDetailNo] FROM [dbo].[ProductionDetails] WHERE [ProductionNo] = @ProductionNo UNION SELECT [WorkOrderDetailNo] FROM [dbo].[ProductionResults] WHERE [ProductionNo] = @ProductionNo);
END
GO

IF OBJECT_ID(N'[dbo].[SPLoadPurchase]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadPurchase];
GO
CREATE PROCEDURE [dbo].[SPLoadPurchase]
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
    SELECT * FROM [dbo].[VoucherInheritView] WHERE [RefNo] = @PurchaseNo;
    SELECT * FROM [dbo].[PurchaseDownPayments] WHERE [PurchaseNo] = @PurchaseNo;
    SELECT * FROM [dbo].[PurchaseInstallments] WHERE [PurchaseNo] = @PurchaseNo;
    SELECT * FROM [dbo].[SupplierDownPayments] WHERE [SupplierDownPaymentNo] IN (SELECT [SupplierDownPaymentNo] FROM [dbo].[PurchaseDownPayments] WHERE [PurchaseNo] = @PurchaseNo);
    SELECT * FROM [dbo].[PurchaseOrder] WHERE [PurchaseOrderNo] IN (SELECT [PurchaseOrderNo] FROM [dbo].[PurchaseDetails] WHERE [PurchaseNo] = @PurchaseNo);
    SELECT * FROM [dbo].[ReceivedItems] WHERE [ReceiptNo] IN (SELECT [ReceiptNo] FROM [dbo].[PurchaseDetails] WHERE [PurchaseNo] = @PurchaseNo);
    SELECT * FROM [dbo].[PurchaseExpenses] WHERE [PurchaseNo] = @PurchaseNo;
END
GO

IF OBJECT_ID(N'[dbo].[SPLoadPurchaseOrder]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadPurchaseOrder];
GO
CREATE PROCEDURE [dbo].[SPLoadPurchaseOrder]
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

IF OBJECT_ID(N'[dbo].[SPLoadPurchaseRequisition]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadPurchaseRequisition];
GO
CREATE PROCEDURE [dbo].[SPLoadPurchaseRequisition]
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

IF OBJECT_ID(N'[dbo].[SPLoadPurchaseReturn]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadPurchaseReturn];
GO
CREATE PROCEDURE [dbo].[SPLoadPurchaseReturn]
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
    SELECT * FROM [dbo].[VoucherInheritView] WHERE [DetailNo] IN (SELECT [PurchaseDetailNo] FROM [dbo].[PurchaseReturnDetails] WHERE [PurchaseReturnNo] = @PurchaseReturnNo);
END
GO

IF OBJECT_ID(N'[dbo].[SPLoadReceivedItems]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadReceivedItems];
GO
CREATE PROCEDURE [dbo].[SPLoadReceivedItems]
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
    SELECT * FROM [dbo].[PurchaseSN] WHERE [ProductSerialNumberNo] IN (SELECT [ProductSerialNumberNo] FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ReceivedItemDetails] WHERE [ReceiptNo] = @ReceiptNo));
END
GO

IF OBJECT_ID(N'[dbo].[SPLoadReceiving2]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadReceiving2];
GO
CREATE PROCEDURE [dbo].[SPLoadReceiving2]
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

IF OBJECT_ID(N'[dbo].[SPLoadSales]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadSales];
GO
CREATE PROCEDURE [dbo].[SPLoadSales]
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
    SELECT * FROM [dbo].[VoucherInheritView] WHERE [RefNo] = @SalesNo;
    SELECT * FROM [dbo].[SalesDownPayments] WHERE [SalesNo] = @SalesNo;
    SELECT * FROM [dbo].[SalesInstallments] WHERE [SalesNo] = @SalesNo;
    SELECT * FROM [dbo].[CustomerDownPayments] WHERE [CustomerDownPaymentNo] IN (SELECT [CustomerDownPaymentNo] FROM [dbo].[SalesDownPayments] WHERE [SalesNo] = @SalesNo);
    SELECT * FROM [dbo].[SalesOrder] WHERE [SalesOrderNo] IN (SELECT [SalesOrderNo] FROM [dbo].[SalesDetails] WHERE [SalesNo] = @SalesNo);
    SELECT * FROM [dbo].[DeliveryOrders] WHERE [DeliveryOrderNo] IN (SELECT [DeliveryOrderNo] FROM [dbo].[SalesDetails] WHERE [SalesNo] = @SalesNo);
END
GO

IF OBJECT_ID(N'[dbo].[SPLoadSalesOrder]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadSalesOrder];
GO
CREATE PROCEDURE [dbo].[SPLoadSalesOrder]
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

IF OBJECT_ID(N'[dbo].[SPLoadSalesQuotation]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadSalesQuotation];
GO
CREATE PROCEDURE [dbo].[SPLoadSalesQuotation]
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

IF OBJECT_ID(N'[dbo].[SPLoadSalesReturn]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadSalesReturn];
GO
CREATE PROCEDURE [dbo].[SPLoadSalesReturn]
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

IF OBJECT_ID(N'[dbo].[SPLoadServiceWorkOrder]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadServiceWorkOrder];
GO
CREATE PROCEDURE [dbo].[SPLoadServiceWorkOrder]
    @ServiceWorkOrderNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[ServiceWorkOrderDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[ServiceWorkOrderItemDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo);
    SELECT * FROM [dbo].[ProductDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[ServiceWorkOrderDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[ServiceWorkOrderItemDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[ServiceWorkOrderDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[ServiceWorkOrderItemDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo);
    SELECT * FROM [dbo].[ServiceWorkOrderDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo;
    SELECT * FROM [dbo].[ServiceWorkOrderItemDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo;
    SELECT * FROM [dbo].[ProductSerialNumberInheritView] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[ServiceWorkOrders] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[ServiceWorkOrderDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[ServiceWorkOrderItemDetails] WHERE [ServiceWorkOrderNo] = @ServiceWorkOrderNo);
END
GO

IF OBJECT_ID(N'[dbo].[SPLoadShipping2]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadShipping2];
GO
CREATE PROCEDURE [dbo].[SPLoadShipping2]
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

IF OBJECT_ID(N'[dbo].[SPLoadSupplierPayment]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadSupplierPayment];
GO
CREATE PROCEDURE [dbo].[SPLoadSupplierPayment]
    @SupplierPaymentNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[SupplierPayments] WHERE [SupplierPaymentNo] = @SupplierPaymentNo;
    SELECT * FROM [dbo].[SupplierDownPayments] WHERE [SupplierDownPaymentNo] IN (SELECT [SupplierDownPaymentNo] FROM [dbo].[SupplierPaymentDP] WHERE [SupplierPaymentNo] = @SupplierPaymentNo);
    SELECT * FROM [dbo].[Purchases] WHERE [PurchaseNo] IN (SELECT [PurchaseNo] FROM [dbo].[SupplierPaymentDetails] WHERE [SupplierPaymentNo] = @SupplierPaymentNo UNION SELECT [PurchaseNo] FROM [dbo].[SupplierPaymentDP] WHERE [SupplierPaymentNo] = @SupplierPaymentNo UNION SELECT [PurchaseNo] FROM [dbo].[SupplierPaymentDiscounts] WHERE [SupplierPaymentNo] = @SupplierPaymentNo);
    SELECT * FROM [dbo].[PurchaseReturns] WHERE [PurchaseReturnNo] IN (SELECT [PurchaseReturnNo] FROM [dbo].[SupplierPaymentDetails] WHERE [SupplierPaymentNo] = @SupplierPaymentNo);
    SELECT * FROM [dbo].[SupplierPaymentDetails] WHERE [SupplierPaymentNo] = @SupplierPaymentNo;
    SELECT * FROM [dbo].[SupplierPaymentDP] WHERE [SupplierPaymentNo] = @SupplierPaymentNo;
    SELECT * FROM [dbo].[SupplierPaymentDiscounts] WHERE [SupplierPaymentNo] = @SupplierPaymentNo;
END
GO

IF OBJECT_ID(N'[dbo].[SPLoadWorkOrder]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLoadWorkOrder];
GO
CREATE PROCEDURE [dbo].[SPLoadWorkOrder]
    @WorkOrderNo Char(10) = NULL
AS
BEGIN
    SET NOCOUNT ON;
    SELECT * FROM [dbo].[WorkOrders] WHERE [WorkOrderNo] = @WorkOrderNo;
    SELECT * FROM [dbo].[Products] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderNo] = @WorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[WorkOrderMaterials] WHERE [WorkOrderNo] = @WorkOrderNo);
    SELECT * FROM [dbo].[ProductUnits] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderNo] = @WorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[WorkOrderMaterials] WHERE [WorkOrderNo] = @WorkOrderNo);
    SELECT * FROM [dbo].[ConvertionCost] WHERE [ConvertionCostNo] IN (SELECT [ConvertionCostNo] FROM [dbo].[WorkOrderCost] WHERE [WorkOrderNo] = @WorkOrderNo);
    SELECT * FROM [dbo].[BillOfMaterialDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderNo] = @WorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[WorkOrderMaterials] WHERE [WorkOrderNo] = @WorkOrderNo);
    SELECT * FROM [dbo].[BillOfMaterialCost] WHERE [BillOfMaterialNo] IN (SELECT [BillOfMaterialNo] FROM [dbo].[BillOfMaterialDetails] WHERE [ProductNo] IN (SELECT [ProductNo] FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderNo] = @WorkOrderNo UNION SELECT [ProductNo] FROM [dbo].[WorkOrderMaterials] WHERE [WorkOrderNo] = @WorkOrderNo));
    SELECT * FROM [dbo].[WorkOrderDetails] WHERE [WorkOrderNo] = @WorkOrderNo;
    SELECT * FROM [dbo].[WorkOrderCost] WHERE [WorkOrderNo] = @WorkOrderNo;
    SELECT * FROM [dbo].[WorkOrderMaterials] WHERE [WorkOrderNo] = @WorkOrderNo;
END
GO

IF OBJECT_ID(N'[dbo].[SPLogin]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[SPLogin];
GO
CREATE PROCEDURE [dbo].[SPLogin]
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
