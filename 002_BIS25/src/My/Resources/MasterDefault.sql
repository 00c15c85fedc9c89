-- The rows the program needs to start on an empty database; adds only what is missing, so the sync runs can apply it
-- again. The modules themselves come with the licence (LicenceValidate).
-- Role 1 sees everything (Query.Login reads its filters, IsAllRole and ShowAllAdvanceReport); it holds every right on each module
-- number of the program's catalogue (MainForm.ListModule 1-107, MainForm.ListOtherModule 1-122).
IF NOT EXISTS (SELECT 1 FROM [dbo].[Roles] WHERE [RoleNo] = 1)
    INSERT INTO [dbo].[Roles] ([RoleNo], [RoleName], [IsAllSMSReport], [IsChatAllUser], [FilterProductMethodNo], [FilterCustomerMethodNo],
        [FilterSupplierMethodNo], [FilterReportMethodNo], [FilterAccountMethodNo], [FilterSalesMethodNo], [ShowAllAdvanceReport], [FilterJVMethodNo], [IsAllRole])
    VALUES (1, 'Administrator', 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1);
WITH n AS (SELECT 1 AS [No] UNION ALL SELECT [No] + 1 FROM n WHERE [No] < 107)
INSERT INTO [dbo].[RoleModules] ([RoleNo], [ModuleNo], [IsInsertAllowed], [IsUpdatedAllowed], [IsDeleteAllowed], [IsViewAllowed])
SELECT 1, n.[No], 1, 1, 1, 1 FROM n
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[RoleModules] r WHERE r.[RoleNo] = 1 AND r.[ModuleNo] = n.[No])
OPTION (MAXRECURSION 1000);
WITH n AS (SELECT 1 AS [No] UNION ALL SELECT [No] + 1 FROM n WHERE [No] < 122)
INSERT INTO [dbo].[RoleOtherModules] ([RoleNo], [OtherModuleNo], [IsAllowed])
SELECT 1, n.[No], 1 FROM n
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[RoleOtherModules] r WHERE r.[RoleNo] = 1 AND r.[OtherModuleNo] = n.[No])
OPTION (MAXRECURSION 1000);
IF NOT EXISTS (SELECT 1 FROM [dbo].[CompanyProfile])
    INSERT INTO [dbo].[CompanyProfile] ([ID], [CompanyName]) VALUES (1, '');
-- The first user, so a new database can be logged into: admin, password admin, stored as LoginForm encrypts it
-- (Cryptography.TripleDES under the key LoginForm sets), signing in by password (EnumLoginTypeNo.Password), in role 1.
IF NOT EXISTS (SELECT 1 FROM [dbo].[Users])
    INSERT INTO [dbo].[Users] ([UserName], [Password], [RoleNo], [LoginTypeNo], [IsSuspended]) VALUES ('admin', 'NUgFJCesEQE=', 1, 1, 0);
-- The fixed lookup tables the program reads and nothing writes: one row per member of the enum that numbers each (the
-- account kinds KasBank-PendapatanLainLain of EnumAccountType and the product kinds Inventory-Group of EnumProductType;
-- the members after them are list filters), named as the code names them.
INSERT INTO [dbo].[AccountTypes] ([AccountTypeNo], [AccountTypeNameIDN], [AccountTypeNameEN])
SELECT v.[No], v.[Name], v.[NameEN] FROM (VALUES (1, 'Kas Bank', 'Cash and Bank'), (2, 'Akun Piutang', 'Account Receivable'), (3, 'Persediaan', 'Inventory'),
    (4, 'Aktiva Lancar Lainnya', 'Other Current Assets'), (5, 'Aktiva Tetap', 'Fixed Assets'),
    (6, 'Akumulasi Penyusutan', 'Accumulated Depreciation'), (7, 'Aktiva Lainnya', 'Other Assets'),
    (8, 'Akun Hutang', 'Account Payable'), (9, 'Hutang Lancar Lainnya', 'Other Current Liabilities'),
    (10, 'Hutang Jangka Panjang', 'Long Term Liabilities'), (11, 'Ekuitas', 'Equity'), (12, 'Pendapatan', 'Revenue'),
    (13, 'HPP', 'Cost of Goods Sold'), (14, 'Beban', 'Expense'), (15, 'Beban Lain lain', 'Other Expense'),
    (16, 'Pendapatan Lain lain', 'Other Income')) v ([No], [Name], [NameEN])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[AccountTypes] t WHERE t.[AccountTypeNo] = v.[No]);
INSERT INTO [dbo].[Actions] ([ActionNo], [ActionName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Login'), (2, 'Log Out'), (3, 'Insert'), (4, 'Update'), (5, 'Delete'), (6, 'Ubah Setting'), (7, 'Ubah Password'),
    (8, 'Authorize'), (9, 'Login Failed'), (10, 'Delete User Log'), (11, 'Resend Password'), (12, 'Stock Opname'), (13, 'Add To Cart'),
    (14, 'Created'), (15, 'Deleted'), (16, 'Import'), (17, 'Reconciled'), (18, 'Transaction')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[Actions] t WHERE t.[ActionNo] = v.[No]);
INSERT INTO [dbo].[ColumnDataType] ([ColumnDataTypeNo], [ColumnDataTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Varchar'), (2, 'Numeric'), (3, 'Dates')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[ColumnDataType] t WHERE t.[ColumnDataTypeNo] = v.[No]);
INSERT INTO [dbo].[ContactSources] ([ContactSourceNo], [ContactSourceName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Others'), (2, 'Customer'), (3, 'Supplier'), (4, 'Salesman'), (5, 'Collector'), (6, 'Prospective Customer')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[ContactSources] t WHERE t.[ContactSourceNo] = v.[No]);
INSERT INTO [dbo].[DepreciationMethods] ([DepreciationMethodNo], [DepreciationMethodName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'No Depreciation'), (2, 'Straight Line'), (3, 'Double Declining'), (4, 'Sum Year Of Digit')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[DepreciationMethods] t WHERE t.[DepreciationMethodNo] = v.[No]);
INSERT INTO [dbo].[EFakturPajakKeluarDocumentTypes] ([EFakturPajakKeluarDocumentTypeNo], [EFakturPajakKeluarDocumentTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Faktur Pajak'), (2, 'Dokumen Lain'), (3, 'Eksport'), (4, 'Di Gunggung')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[EFakturPajakKeluarDocumentTypes] t WHERE t.[EFakturPajakKeluarDocumentTypeNo] = v.[No]);
INSERT INTO [dbo].[EFakturPajakMasukDocumentTypes] ([EFakturPajakMasukDocumentTypeNo], [EFakturPajakMasukDocumentTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Faktur Pajak'), (2, 'Dokumen Lain'), (3, 'PIB Dan SPP'), (4, 'PIB'), (5, 'SPP'), (6, 'Di Gunggung')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[EFakturPajakMasukDocumentTypes] t WHERE t.[EFakturPajakMasukDocumentTypeNo] = v.[No]);
INSERT INTO [dbo].[FeedbackTypes] ([FeedbackTypeNo], [FeedbackTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Puas'), (2, 'Tidak Puas')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[FeedbackTypes] t WHERE t.[FeedbackTypeNo] = v.[No]);
INSERT INTO [dbo].[FilterAccountMethod] ([FilterMethodNo], [FilterMethodName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'No Filter'), (2, 'Filter By Details'), (3, 'Filter By Type'), (4, 'Filter By Both')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[FilterAccountMethod] t WHERE t.[FilterMethodNo] = v.[No]);
INSERT INTO [dbo].[FilterJVMethods] ([FilterJVMethodNo], [FilterJVMethodName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Defaults'), (2, 'Created By'), (3, 'Branch')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[FilterJVMethods] t WHERE t.[FilterJVMethodNo] = v.[No]);
INSERT INTO [dbo].[FilterMethods] ([FilterMethodNo], [FilterMethodName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'No Filter'), (2, 'Filter By Details'), (3, 'Filter By Category')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[FilterMethods] t WHERE t.[FilterMethodNo] = v.[No]);
INSERT INTO [dbo].[FilterReportMethods] ([FilterReportMethodNo], [FilterReportMethodName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'No Filter'), (2, 'Filter By Details'), (3, 'Filter By Category'), (4, 'Both')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[FilterReportMethods] t WHERE t.[FilterReportMethodNo] = v.[No]);
INSERT INTO [dbo].[FilterSalesMethods] ([FilterSalesMethodNo], [FilterSalesMethodName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Defaults'), (2, 'Created By'), (3, 'Branch')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[FilterSalesMethods] t WHERE t.[FilterSalesMethodNo] = v.[No]);
INSERT INTO [dbo].[Folders] ([FolderNo], [FolderName], [IsSystemFolder])
SELECT v.[No], v.[Name], 1 FROM (VALUES (1, 'Inbox'), (2, 'Folders'), (3, 'Templates'), (4, 'Draft'), (5, 'Sent Items'), (6, 'Reports')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[Folders] t WHERE t.[FolderNo] = v.[No]);
INSERT INTO [dbo].[FormulaTypes] ([FormulaTypeNo], [FormulaTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Term And Condition'), (2, 'Set Item Disc'), (3, 'Set Detail Total Item'), (4, 'Set Item Disc Value'), (5, 'Set Item Price'),
    (6, 'Set Disc'), (7, 'Set Item Add')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[FormulaTypes] t WHERE t.[FormulaTypeNo] = v.[No]);
INSERT INTO [dbo].[InputType] ([InputTypeNo], [InputTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Text Box'), (2, 'Combo Box')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[InputType] t WHERE t.[InputTypeNo] = v.[No]);
INSERT INTO [dbo].[InventoryPartTypes] ([InventoryPartTypeNo], [InventoryPartTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Raw Material'), (2, 'Subsidiary Material'), (3, 'WIP Material'), (4, 'Finished Goods Material'), (5, 'Other Material')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[InventoryPartTypes] t WHERE t.[InventoryPartTypeNo] = v.[No]);
INSERT INTO [dbo].[InvoiceStatus] ([InvoiceStatusNo], [InvoiceStatusName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Lunas'), (2, 'Belum Bayar'), (3, 'Belum Lunas')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[InvoiceStatus] t WHERE t.[InvoiceStatusNo] = v.[No]);
INSERT INTO [dbo].[LoginTypes] ([LoginTypeNo], [LoginTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Password'), (2, 'Finger'), (3, 'Both Password And Finger')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[LoginTypes] t WHERE t.[LoginTypeNo] = v.[No]);
INSERT INTO [dbo].[MessageTypes] ([MessageTypeNo], [MessageTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Incoming'), (2, 'Outgoing'), (3, 'Sent'), (4, 'Unsent')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[MessageTypes] t WHERE t.[MessageTypeNo] = v.[No]);
INSERT INTO [dbo].[NewsSourceTypes] ([NewsSourceTypeNo], [NewsSourceTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'User'), (2, 'User Source')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[NewsSourceTypes] t WHERE t.[NewsSourceTypeNo] = v.[No]);
INSERT INTO [dbo].[OrderStatus] ([OrderStatusNo], [OrderStatusName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Belum Proses'), (2, 'Sedang Di Proses'), (3, 'Selesai'), (4, 'Tutup')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[OrderStatus] t WHERE t.[OrderStatusNo] = v.[No]);
INSERT INTO [dbo].[OrderTypes] ([OrderTypeNo], [OrderTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Dine In'), (2, 'Take Away'), (3, 'Delivery'), (4, 'Locker Order'), (5, 'Room Order')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[OrderTypes] t WHERE t.[OrderTypeNo] = v.[No]);
INSERT INTO [dbo].[OverPlafonTypes] ([OverPlafonTypeNo], [OverPlafonTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Warning'), (2, 'Cannot Save'), (3, 'Authorization')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[OverPlafonTypes] t WHERE t.[OverPlafonTypeNo] = v.[No]);
INSERT INTO [dbo].[POSOrderStatus] ([POSOrderStatusNo], [POSOrderStatusName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Selesai'), (2, 'Di Pesan'), (3, 'Di Ambil'), (4, 'Batal'), (5, 'Dikirim'), (6, 'Portion'), (7, 'Treatment')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[POSOrderStatus] t WHERE t.[POSOrderStatusNo] = v.[No]);
INSERT INTO [dbo].[POSSalesStatus] ([POSSalesStatusNo], [POSSalesStatusName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'No Void'), (2, 'Void'), (3, 'Void Of Move Menu'), (4, 'Void Of Join Table')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[POSSalesStatus] t WHERE t.[POSSalesStatusNo] = v.[No]);
INSERT INTO [dbo].[PrintPosTypes] ([PrintPosTypeNo], [PrintPosTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'All Items'), (2, 'All Items And Each Items'), (3, 'Each Item')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[PrintPosTypes] t WHERE t.[PrintPosTypeNo] = v.[No]);
INSERT INTO [dbo].[Priority] ([PriorityNo], [PriorityName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'High'), (2, 'Medium'), (3, 'Low')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[Priority] t WHERE t.[PriorityNo] = v.[No]);
INSERT INTO [dbo].[ProductTypes] ([ProductTypeNo], [ProductTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Inventory'), (2, 'Non Inventory'), (3, 'Service'), (4, 'Half Raw'), (5, 'Raw'), (6, 'Group')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[ProductTypes] t WHERE t.[ProductTypeNo] = v.[No]);
INSERT INTO [dbo].[ReminderTypes] ([ReminderTypeNo], [ReminderName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Hutang'), (2, 'Piutang'), (3, 'Reconcile'), (4, 'Giro'), (5, 'Recurring Invoice'), (6, 'Birthdate'), (7, 'WO Status'),
    (8, 'Ticket'), (9, 'Service Work Order'), (10, 'Member Expired')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[ReminderTypes] t WHERE t.[ReminderTypeNo] = v.[No]);
INSERT INTO [dbo].[ResponseStates] ([ResponseStateNo], [ReasonStateName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Pending'), (2, 'OK'), (3, 'Reject')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[ResponseStates] t WHERE t.[ResponseStateNo] = v.[No]);
INSERT INTO [dbo].[ServiceStatus] ([ServiceStatusNo], [ServiceStatusName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Diterima'), (2, 'Batal'), (3, 'Di Perbaiki'), (4, 'Diganti'), (5, 'Dikembalikan')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[ServiceStatus] t WHERE t.[ServiceStatusNo] = v.[No]);
INSERT INTO [dbo].[ServiceWorkOrderStatus] ([ServiceWorkOrderStatusNo], [ServiceWorkOrderStatusName], [ISSend])
SELECT v.[No], v.[Name], 0 FROM (VALUES (1, 'Baru'), (2, 'Process'), (3, 'Waiting Customer Information'), (4, 'On Progress'), (5, 'Reject'), (6, 'Finish'), (7, 'Cancel'),
    (8, 'Calling'), (9, 'Called'), (10, 'Wasted'), (11, 'Preparing'), (12, 'Indent'), (13, 'Closed Repaid No'),
    (14, 'Closed Replaced No')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[ServiceWorkOrderStatus] t WHERE t.[ServiceWorkOrderStatusNo] = v.[No]);
INSERT INTO [dbo].[Sources] ([SourceNo], [SourceName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Adj Plus'), (2, 'Adj Min'), (3, 'Purchase'), (4, 'Sales'), (5, 'Purchase Return'), (6, 'Sales Return'),
    (7, 'Journal Voucher'), (8, 'Other Payment'), (9, 'Other Deposit'), (10, 'Supplier Payment'), (11, 'Customer Payment'), (12, 'RI'),
    (13, 'Purchase DP'), (14, 'Sales DP'), (15, 'Delivery Order'), (16, 'FA'), (17, 'Recurring'), (18, 'Item Transfer In'),
    (19, 'Item Transfer Out'), (20, 'Production'), (21, 'Material Release'), (22, 'Material Result'), (23, 'Opening Balance'),
    (24, 'Lottery Schedule'), (25, 'Ticket'), (26, 'Ticket Respon'), (27, 'Sales Quotation'), (28, 'Sales Order'), (29, 'Shipping'),
    (30, 'Service Work Order'), (31, 'Technician Field Report'), (32, 'Purchase Order'), (33, 'Service Work Order Confirmation'),
    (34, 'POS Sales'), (35, 'Inventory'), (36, 'Supplier'), (37, 'Customer'), (38, 'Non Inventory'), (39, 'Services'),
    (40, 'Product Group'), (41, 'Advance Report'), (42, 'Change SN'), (43, 'Check In'), (44, 'Lottery Winner'), (45, 'Lottery'),
    (46, 'Table Reservation'), (47, 'Salesman Attendence'), (48, 'Queue'), (49, 'Reject Reason'), (50, 'Current Queue'),
    (51, 'Salesman'), (52, 'Attribute'), (53, 'Asset Type'), (54, 'Budget'), (55, 'Collector'), (56, 'History Point'),
    (57, 'Sales Team'), (58, 'Warehouse'), (59, 'Tax'), (60, 'Term'), (61, 'Shipment'), (62, 'Customer Type'),
    (63, 'Transaction Point Type'), (64, 'Payment Methode'), (65, 'Supplier Type'), (66, 'Prospective Customer'), (67, 'Contact'),
    (68, 'Group'), (69, 'Cost Center'), (70, 'Currency'), (71, 'Ticket Department'), (72, 'Voucher Type'), (73, 'Ticket Category'),
    (74, 'Category'), (75, 'Convertion Cost'), (76, 'Production Department'), (77, 'Work Order'), (78, 'Bill Of Material'),
    (79, 'Product'), (80, 'Sales Price Schedule'), (81, 'Purchase Price Schedule'), (82, 'Account'), (83, 'Shipping2'),
    (84, 'Receiving'), (85, 'Receiving2'), (86, 'Ware House Transfer'), (87, 'POS Voucher'), (88, 'Printer'), (89, 'Prize'),
    (90, 'Sales Voucher'), (91, 'User'), (92, 'Role'), (93, 'Product Serial Number'), (94, 'Purchase Requisition'),
    (95, 'Room Reservation'), (96, 'Promo'), (97, 'Room'), (98, 'Loker'), (99, 'Feed Back'), (100, 'Area'), (101, 'Template'),
    (102, 'Region'), (103, 'Branch'), (104, 'Country'), (105, 'Province'), (106, 'City'), (107, 'Queue Department'),
    (108, 'Room Status'), (109, 'Locker Status'), (110, 'Therapyst Status'), (111, 'Table Status'), (112, 'Technician'),
    (113, 'Technician Type'), (114, 'Brand'), (115, 'POS Request Info'), (116, 'Service History'), (117, 'Therapyst'), (118, 'Table'),
    (119, 'News'), (120, 'Journal Template'), (121, 'E Faktur'), (122, 'SPT Tahunan'), (123, 'Ticket Favourite'), (124, 'Job Type'),
    (125, 'Absensi'), (126, 'Desktop'), (127, 'List'), (128, 'Voucher')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[Sources] t WHERE t.[SourceNo] = v.[No]);
-- The settings the program converts to a number or reads as a row without a default (Settings' verification method,
-- price level, finger count and tax calculation, MainForm's Shipping and Receiving models, the confirmation default),
-- by EnumSettings number, as the Settings screen first shows them (its first choice) and under GetSettingName's names.
INSERT INTO [dbo].[Settings] ([SettingNo], [SettingName], [SettingValue])
SELECT v.[No], v.[Name], v.[Value] FROM (VALUES (54, '', '1'), (55, '', '1'), (60, '', '1'), (61, '', '1'), (65, '', '1'), (86, '', '1'),
    (110, ' Confirmation Default', '0')) v ([No], [Name], [Value])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[Settings] t WHERE t.[SettingNo] = v.[No]);
INSERT INTO [dbo].[TableTypes] ([TableTypeNo], [TableTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Table'), (2, 'Chair'), (3, 'Sekat'), (4, 'Cashier'), (5, 'Door'), (6, 'Tangga')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[TableTypes] t WHERE t.[TableTypeNo] = v.[No]);
INSERT INTO [dbo].[TaxCalcTypes] ([TaxCalcTypeNo], [TaxCalcTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'By Master'), (2, 'By Item')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[TaxCalcTypes] t WHERE t.[TaxCalcTypeNo] = v.[No]);
INSERT INTO [dbo].[TicketStatus] ([TicketStatusNo], [TicketStatusName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Open'), (2, 'Replied'), (3, 'Closed'), (4, 'Respon'), (5, 'On Proses'), (6, 'Menunggu Barang')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[TicketStatus] t WHERE t.[TicketStatusNo] = v.[No]);
INSERT INTO [dbo].[UpdatePOSTypes] ([UpdatePOSTypeNo], [UpdatePOSTypeName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'No Update'), (2, 'Update Warehouse'), (3, 'Update Warehouse And Master')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[UpdatePOSTypes] t WHERE t.[UpdatePOSTypeNo] = v.[No]);
INSERT INTO [dbo].[UserSource] ([UserSourceNo], [UserSourceName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Pelanggan'), (2, 'Supplier'), (3, 'Salesman'), (4, 'Kolektor'), (5, 'Teknisi')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[UserSource] t WHERE t.[UserSourceNo] = v.[No]);
INSERT INTO [dbo].[VoucherKinds] ([VoucherKindNo], [VoucherKindName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Nilai'), (2, 'Persentase'), (3, 'Special Price')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[VoucherKinds] t WHERE t.[VoucherKindNo] = v.[No]);
INSERT INTO [dbo].[WorkOrderStatus] ([WorkOrderStatusNo], [WorkOrderStatusName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Waiting List'), (2, 'On Progress'), (3, 'Closed'), (4, 'Posted')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[WorkOrderStatus] t WHERE t.[WorkOrderStatusNo] = v.[No]);
-- The payment methods the code numbers (EnumPaymentMethod): 1 cash, which credit sales leave out (Binding.BindPaymentMethodComboBox),
-- and the discount methods 2 voucher and 3 points; all three system rows, as PaymentMethodeForm keeps them. Their accounts are
-- chosen in PaymentMethodeForm.
INSERT INTO [dbo].[PaymentMethods] ([PaymentMethodNo], [PaymentMethodName], [Fee], [DiscountPercentage], [DiscountValue], [IsSystem],
    [IsSuspend], [HasDiscount], [MinimumPurchase], [MaximumPurchase], [IsDiscount], [ActualFee])
SELECT v.[No], v.[Name], 0, '', 0, 1, 0, 0, 0, 0, v.[IsDiscount], 0 FROM (VALUES (1, 'Cash', 0), (2, 'Voucher', 1), (3, 'Poin', 1)) v ([No], [Name], [IsDiscount])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[PaymentMethods] t WHERE t.[PaymentMethodNo] = v.[No]);
-- Role 1 holds every reminder type, as it holds every right (CreateReminder lists only the types of the role's RoleReminders).
INSERT INTO [dbo].[RoleReminders] ([RoleNo], [ReminderTypeNo])
SELECT 1, t.[ReminderTypeNo] FROM [dbo].[ReminderTypes] t
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[RoleReminders] r WHERE r.[RoleNo] = 1 AND r.[ReminderTypeNo] = t.[ReminderTypeNo]);
-- Term 0, the TermNo a new customer or supplier starts with, which the customer and supplier imports check against Terms;
-- TermsForm numbers the user's terms from 1. A COD term and a system row, which DeleteTerm refuses to delete.
INSERT INTO [dbo].[Terms] ([TermNo], [TermName], [PaidWithin], [PaymentDiscount], [NetDays], [IsCOD], [IsSystem])
SELECT 0, 'COD', 0, '0', 0, 1, 1
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[Terms] t WHERE t.[TermNo] = 0);
