-- The rows the program needs to start on an empty database; adds only what is missing, so the sync runs can apply it
-- again. The modules themselves come with the licence (LicenceValidate).
-- Role 1 sees everything (Query.Login reads its filters, IsAllRole and ShowAllAdvanceReport); it holds every right on each module
-- of the program's catalogue (MainForm.ListModule, up to 139) and each other module that lets its holder do more (of
-- MainForm.ListOtherModule up to 172, not those that lock a date, preview, print, column setup or list, nor those nothing reads).
IF NOT EXISTS (SELECT 1 FROM [dbo].[Roles] WHERE [RoleNo] = 1)
    INSERT INTO [dbo].[Roles] ([RoleNo], [RoleName], [IsAllSMSReport], [IsChatAllUser], [FilterProductMethodNo], [FilterCustomerMethodNo],
        [FilterSupplierMethodNo], [FilterReportMethodNo], [FilterAccountMethodNo], [FilterSalesMethodNo], [ShowAllAdvanceReport], [FilterJVMethodNo], [IsAllRole])
    VALUES (1, 'Administrator', 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1);
WITH n AS (SELECT 1 AS [No] UNION ALL SELECT [No] + 1 FROM n WHERE [No] < 139)
INSERT INTO [dbo].[RoleModules] ([RoleNo], [ModuleNo], [IsInsertAllowed], [IsUpdatedAllowed], [IsDeleteAllowed], [IsViewAllowed])
SELECT 1, n.[No], 1, 1, 1, 1 FROM n
WHERE n.[No] NOT IN (114, 115, 116, 117, 119, 122, 123, 124, 129, 130, 132, 137, 138)
    AND NOT EXISTS (SELECT 1 FROM [dbo].[RoleModules] r WHERE r.[RoleNo] = 1 AND r.[ModuleNo] = n.[No])
OPTION (MAXRECURSION 1000);
WITH n AS (SELECT 1 AS [No] UNION ALL SELECT [No] + 1 FROM n WHERE [No] < 172)
INSERT INTO [dbo].[RoleOtherModules] ([RoleNo], [OtherModuleNo], [IsAllowed])
SELECT 1, n.[No], 1 FROM n
WHERE n.[No] NOT IN (19, 20, 37, 38, 39, 40, 41, 42, 43, 44, 45, 46, 47, 48, 49, 50, 51, 52, 53, 54, 55, 56, 57, 58, 59, 60, 61, 62, 63,
    66, 67, 68, 70, 71, 72, 73, 86, 119, 120, 121, 158, 159, 160, 161, 162, 163, 164, 165, 166, 167, 168, 169, 170, 171)
    AND NOT EXISTS (SELECT 1 FROM [dbo].[RoleOtherModules] r WHERE r.[RoleNo] = 1 AND r.[OtherModuleNo] = n.[No])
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
    (15, 'Deleted'), (16, 'Import'), (17, 'Reconciled'), (18, 'Transaction')) v ([No], [Name])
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
INSERT INTO [dbo].[FollowUpBy] ([FollowUpByNo], [FollowUpByName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Telepon'), (2, 'SMS'), (3, 'Email'), (4, 'Kunjungan')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[FollowUpBy] t WHERE t.[FollowUpByNo] = v.[No]);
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
    (8, 'Calling'), (9, 'Called'), (10, 'Wasted'), (11, 'Preparing'), (12, 'Indent')) v ([No], [Name])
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
-- Setting 1, the costing method, is seeded as average cost (3), the method login starts from, under the name login reads.
INSERT INTO [dbo].[Settings] ([SettingNo], [SettingName], [SettingValue])
SELECT v.[No], v.[Name], v.[Value] FROM (VALUES (1, 'COGSMethod', '3'), (54, '', '1'), (55, '', '1'), (60, '', '1'), (61, '', '1'), (65, '', '1'), (86, '', '1'),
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
-- The statuses a room, table, therapist and locker is given (EnumRoomStatus, EnumTableStatus, EnumTherapystStatus,
-- EnumLokerStatus), each with the colour its status tab paints it in.
INSERT INTO [dbo].[LokerStatus] ([LokerStatusNo], [LokerStatusName], [Red], [Green], [Blue])
SELECT v.[No], v.[Name], v.[Red], v.[Green], v.[Blue] FROM (VALUES (1, 'Available', 0, 192, 0), (2, 'In Use', 255, 0, 0), (3, 'Non Available', 128, 128, 128)) v ([No], [Name], [Red], [Green], [Blue])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[LokerStatus] t WHERE t.[LokerStatusNo] = v.[No]);
INSERT INTO [dbo].[RoomStatus] ([RoomStatusNo], [RoomStatusName], [Red], [Green], [Blue])
SELECT v.[No], v.[Name], v.[Red], v.[Green], v.[Blue] FROM (VALUES (1, 'Available', 0, 192, 0), (2, 'Reserve', 255, 255, 0), (3, 'In Order', 255, 128, 0), (4, 'Out Of Order', 128, 128, 128), (5, 'In Use', 255, 0, 0), (6, 'On Clean', 0, 128, 255)) v ([No], [Name], [Red], [Green], [Blue])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[RoomStatus] t WHERE t.[RoomStatusNo] = v.[No]);
INSERT INTO [dbo].[TableStatus] ([TableStatusNo], [TableStatusName], [Red], [Green], [Blue])
SELECT v.[No], v.[Name], v.[Red], v.[Green], v.[Blue] FROM (VALUES (1, 'Available', 0, 192, 0), (2, 'Reserve', 255, 255, 0), (3, 'In Order', 255, 128, 0), (4, 'Out Of Order', 128, 128, 128), (5, 'Merged', 128, 0, 255), (6, 'Bill', 0, 128, 255)) v ([No], [Name], [Red], [Green], [Blue])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[TableStatus] t WHERE t.[TableStatusNo] = v.[No]);
INSERT INTO [dbo].[TherapystStatus] ([TherapystStatusNo], [TherapystStatusName], [Red], [Green], [Blue])
SELECT v.[No], v.[Name], v.[Red], v.[Green], v.[Blue] FROM (VALUES (1, 'Available', 0, 192, 0), (2, 'Ready', 0, 128, 255), (3, 'Not Available', 128, 128, 128), (4, 'On Job', 255, 0, 0), (5, 'On Book', 255, 255, 0)) v ([No], [Name], [Red], [Green], [Blue])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[TherapystStatus] t WHERE t.[TherapystStatusNo] = v.[No]);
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
-- The Report tab's catalogue (ReportTabPage): a category for each kind of report, and a row for each report a filter
-- form opens to its rows: numbered as ReportTypes numbers it, named after its member, with the layout the form loads from
-- the Report folder beside the program ('' for the statements FilterReportForm lays out itself).
INSERT INTO [dbo].[ReportCategories] ([ReportCategoryNo], [ReportCategoryName])
SELECT v.[No], v.[Name] FROM (VALUES (1, 'Akuntansi'), (2, 'Penjualan'), (3, 'Pembelian'), (4, 'Persediaan'), (5, 'Produksi'), (6, 'Pengiriman'), (7, 'POS'), (8, 'Layanan')) v ([No], [Name])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[ReportCategories] t WHERE t.[ReportCategoryNo] = v.[No]);
INSERT INTO [dbo].[Reports] ([ReportNo], [ReportName], [ReportCategoryNo], [FileName])
SELECT v.[No], v.[Name], v.[CategoryNo], v.[FileName] FROM (VALUES
    (4, 'Penjualan Report', 2, 'PenjualanReport.repx'), (7, 'Sales Detail', 2, 'PenjualanDetailReport.repx'),
    (10, 'Retur Penjualan Report', 2, 'ReturPenjualanReport.repx'),
    (11, 'Sales Return Detail', 2, 'SalesReturnDetail.repx'), (13, 'DP Customer Report', 2, 'DPCustomerReport.repx'),
    (14, 'DP Pemasok Report', 3, 'DPPemasokReport.repx'), (15, 'Pembelian Report', 3, 'PembelianReport.repx'),
    (17, 'Pembelian Detail Report', 3, 'DetailPembelianReport.repx'),
    (28, 'Buku Bank Report', 1, 'BukuBankReport.repx'), (30, 'Adjustment Detail', 4, 'DetailPenyesuaianReport.repx'),
    (31, 'Retur Pembelian Report', 3, 'ReturPembelianReport.repx'),
    (32, 'Purchase Return Detail', 3, 'PurchaseReturnDetailReport.repx'),
    (35, 'Pembayaran Pemasok Report', 3, 'PembayaranPemasokReport.repx'),
    (36, 'Detail Pembayaran Pemasok Report', 3, 'DetailPembayaranPemasokReport.repx'),
    (37, 'Pembayaran Pelanggan Report', 2, 'PembayaranPelangganReport.repx'),
    (38, 'Detail Pembayaran Pelanggan Report', 2, 'DetailPembayaranPelangganReport.repx'),
    (39, 'Pembayaran Lain Report', 1, 'PembayaranLainReport.repx'),
    (40, 'Detail Pembayaran Lain Report', 1, 'DetailPembayaranLainReport.repx'),
    (45, 'DO Report', 2, 'DOReport.repx'), (47, 'RI Report', 3, 'RIReport.repx'),
    (49, 'Aktiva Tetap Report', 1, 'AktivaTetapReport.repx'), (50, 'Laba Rugi Report', 1, 'LabaRugiReport.repx'),
    (57, 'Grafik Penjualan Report', 2, 'GrafikPenjualanReport.repx'), (60, 'POS Sales', 7, 'POSSales.repx'),
    (61, 'Barang Belum Diambil Report', 2, 'BarangBelumDiambilReport.repx'),
    (64, 'Laporan Penjualan By Wilayah', 2, 'LaporanPenjualanByWilayah.repx'),
    (66, 'Voucher Terjual Report', 7, 'VoucherTerjualReport.repx'),
    (67, 'Laba Rugi Warehouse Report', 2, 'LabaRugiGudangReport.repx'),
    (68, 'Laba Rugi Customer Report', 2, 'LabaRugiCustomerReport.repx'),
    (69, 'Laba Rugi Faktur Report', 2, 'LabaRugiFakturReport.repx'),
    (70, 'Laba Rugi Product Report', 2, 'LabaRugiProdukReport.repx'),
    (71, 'Laba Rugi Area Report', 2, 'LabaRugiWilayahReport.repx'),
    (72, 'Laba Rugi Salesman Report', 2, 'LabaRugiSalesmanReport.repx'),
    (73, 'Laba Rugi Brand Report', 2, 'LabaRugiBrandReport.repx'),
    (75, 'Laba Rugi Category Report', 2, 'LabaRugiCategoryReport.repx'),
    (80, 'Laba Rugi SN Produk Report', 2, 'LabaRugiSNProdukReport.repx'),
    (88, 'Penjualan By Sales Team Report', 2, 'PenjualanBySalesTeamReport.repx'),
    (91, 'Sales Detail SN', 2, 'SalesDetailSN.repx'), (92, 'Purchase Detail SN', 3, 'PurchaseDetailSN.repx'),
    (93, 'Sales Return Detail SN', 2, 'SalesReturnDetailSN.repx'),
    (94, 'Purchase Return Detail SN', 3, 'PurchaseReturnDetailSN.repx'),
    (95, 'Adjustment Detail SN', 4, 'AdjustmentDetailSN.repx'), (97, 'Receive Detail SN', 3, 'ReceiveDetailSN.repx'),
    (99, 'Laba Rugi Faktur Lunas AVG', 2, 'LabaRugiFakturLunasAVG.repx'),
    (100, 'Laba Rugi Faktur Lunas FIFO', 2, 'LabaRugiFakturLunasFIFO.repx'),
    (110, 'Laporan Hutang By Tipe', 3, 'LaporanHutangByTipe.repx'),
    (113, 'Member Baru Report', 7, 'MemberBaruReport.repx'),
    (115, 'Paket Member Berjalan Report', 7, 'PaketMemberBerjalanReport.repx'),
    (116, 'Work Order Detail Report', 5, 'WorkOrderDetailReport.repx'),
    (117, 'Material Release Detail Report', 5, 'MaterialReleaseDetailReport.repx'),
    (118, 'Product Result Detail Report', 5, 'ProductResultDetailReport.repx'),
    (119, 'Billof Material Detail Report', 5, 'BillofMaterialDetailReport.repx'),
    (120, 'Work Order Report', 5, 'WorkOrderReport.repx'),
    (121, 'Work Orderby Status Report', 5, 'WorkOrderbyStatusReport.repx'),
    (122, 'Work Orderby Department Report', 5, 'WorkOrderbyDepartmentReport.repx'),
    (123, 'Work Order Detailby Product Report', 5, 'WorkOrderDetailbyProductReport.repx'),
    (124, 'Work Order Detailby Warehouse Report', 5, 'WorkOrderDetailbyWarehouseReport.repx'),
    (125, 'Billof Material Report', 5, 'BillofMaterialReport.repx'),
    (126, 'Billof Materialby Product Report', 5, 'BillofMaterialbyProductReport.repx'),
    (127, 'Material Release Report', 5, 'MaterialReleaseReport.repx'),
    (129, 'Material Releaseby Work Order Report', 5, 'MaterialReleasebyWorkOrderReport.repx'),
    (130, 'Material Release Detailby Product Report', 5, 'MaterialReleaseDetailbyProductReport.repx'),
    (131, 'Product Resultby Work Order Report', 5, 'ProductResultbyWorkOrderReport.repx'),
    (132, 'Product Result Detailby Product Report', 5, 'ProductResultDetailbyProductReport.repx'),
    (133, 'Material Release Detail SN Report', 5, 'MaterialReleaseDetailSNReport.repx'),
    (134, 'Product Result Detail SN Report', 5, 'ProductResultDetailSNReport.repx'),
    (135, 'WI Pby Work Order Report', 5, 'WIPbyWorkOrderReport.repx'),
    (136, 'WI Pby Work Order Detail Report', 5, 'WIPbyWorkOrderDetailReport.repx'),
    (137, 'WIP Inventoryby Work Order Report', 5, 'WIPInventorybyWorkOrderReport.repx'),
    (138, 'WIP Inventory Report', 5, 'WIPInventoryReport.repx'),
    (140, 'Material Resource Schedule Report', 5, 'MaterialResourceScheduleReport.repx'),
    (141, 'Production Request Schedule Report', 5, 'ProductionRequestScheduleReport.repx'),
    (142, 'Standard And Actual Cost Report', 5, 'StandardAndActualCostReport.repx'),
    (143, 'Release And Resultby Work Order Report', 5, 'ReleaseAndResultbyWorkOrderReport.repx'),
    (144, 'Product And Material Status Report', 5, 'ProductAndMaterialStatusReport.repx'),
    (145, 'Production Department List Report', 5, 'ProductionDepartmentListReport.repx'),
    (147, 'Variant Productionby WO Report', 5, 'VariantProductionbyWOReport.repx'),
    (148, 'Varianceof Production Report', 5, 'VarianceofProductionReport.repx'),
    (153, 'Trip Reportby Shipment', 6, 'TripReportbyShipment.repx'),
    (154, 'Tripby Shipping1 Report', 6, 'TripbyShipping1Report.repx'),
    (155, 'Tripby Shipping SN1 Report', 6, 'TripbyShippingSN1Report.repx'),
    (156, 'Tripby Shipment2 Report', 6, 'TripbyShipment2Report.repx'),
    (157, 'Tripby Shipping2 Report', 6, 'TripbyShipping2Report.repx'),
    (158, 'Tripby Shipping SN2 Report', 6, 'TripbyShippingSN2Report.repx'),
    (159, 'Analisa Umur Piutang Report', 2, 'AnalisaUmurPiutangReport.repx'),
    (161, 'Grafik Penjualan Bulanan Report', 2, 'GrafikPenjualanBulananReport.repx'),
    (162, 'Grafik Penjualan Tahunan Report', 2, 'GrafikPenjualanTahunanReport.repx'),
    (163, 'Neraca Multi Period', 1, ''),
    (164, 'Barang Telah Diterima Gudang Report', 4, 'BarangTelahDiterimaGudangReport.repx'),
    (168, 'Neraca Anggaran Periodic', 1, ''), (169, 'Neraca Selisih Budget Period', 1, ''),
    (170, 'Neraca Perbandingan Anggaran Period', 1, ''), (172, 'Neraca Selisih Budget Periode Konsolidasi', 1, ''),
    (173, 'Neraca Perbandingan Anggaran Periode Konsolidasi', 1, ''), (174, 'Laba Rugi Anggaran Periodic', 1, ''),
    (175, 'Laba Rugi Selisih Budget Period', 1, ''), (176, 'Laba Rugi Perbandingan Anggaran Period', 1, ''),
    (177, 'Laba Rugi Multi Period', 1, ''), (179, 'Laba Rugi Selisih Budget Periode Konsolidasi', 1, ''),
    (180, 'Laba Rugi Perbandingan Anggaran Periode Konsolidasi', 1, ''),
    (194, 'Price List Report', 4, 'PriceListReport.repx'),
    (195, 'Penjualan Reportby Mata Uang', 2, 'PenjualanReportbyMataUang.repx'),
    (196, 'Laba Rugi Pelanggan2 Report', 2, 'LabaRugiPelanggan2Report.repx'),
    (202, 'Voucher Diambil Report', 7, 'VoucherDiambilReport.repx'),
    (203, 'Voucher Sisa Report', 7, 'VoucherSisaReport.repx'), (204, 'Feed Back Report', 7, 'FeedBackReport.repx'),
    (206, 'POS Sales Void', 7, 'POSSalesVoid.repx'),
    (207, 'POS Sales By Product Report', 7, 'PenjualanDetailReport.repx'), (208, 'Product Consolidation', 4, ''),
    (209, 'Lottery Winner Report', 7, 'LotteryWinnerReport.repx'),
    (210, 'Laporan Giro Yang Belum Cair', 1, 'LaporanGiroYangBelumCairReport.repx'),
    (213, 'Lottery Report', 7, 'LotteryReport.repx'), (218, 'POS Sales Area', 7, 'POSSalesArea.repx'),
    (219, 'POS Sales Detail Void', 7, 'POSSalesDetailVoid.repx'),
    (224, 'Laporan Product Group', 4, 'LaporanProductGroup.repx'),
    (226, 'Laporan Stock SN', 4, 'LaporanStockSN.repx'),
    (229, 'Billof Material Detail With Modal Report', 5, 'BillofMaterialDetailWithModalReport.repx'),
    (231, 'Laporan Product Group With Modal', 4, 'LaporanProductGroupWithModal.repx'),
    (232, 'Laporan Penjualan Detail Group By Product', 2, 'LaporanPenjualanDetailGroupByProduct.repx'),
    (233, 'Laporan Pembelian Group By Supplier', 3, 'LaporanPembelianGroupBySupplier.repx'),
    (234, 'Laporan Posisi Stok', 4, 'LaporanPosisiStok.repx'),
    (235, 'Laporan Kunjungan Salesman', 2, 'LaporanKunjunganSalesman.repx'),
    (236, 'Laporan Rekap Penjualan Per Hari', 2, 'LaporanRekapPenjualanPerHari.repx'),
    (237, 'Ticket History Report', 8, 'TicketHistoryReport.repx'),
    (238, 'Laporan History SO', 2, 'LaporanHistorySO.repx'),
    (239, 'Laporan Barang Indent', 2, 'LaporanBarangIndent.repx'),
    (240, 'Laporan Barang Indent Yang Akan Sampai', 2, 'LaporanBarangIndentYangAkanSampai.repx'),
    (241, 'Laporan Barang Indent Yang Lewat Hari', 2, 'LaporanBarangIndentYangLewatHari.repx'),
    (242, 'Laporan Tiket Yang Lewat Hari', 8, 'LaporanTiketYangLewatHari.repx'),
    (244, 'Laporan Technician Field Report', 8, 'LaporanTechnicianFieldReport.repx'),
    (245, 'Laporan Stock By Kolom Lain', 4, 'LaporanStockByKolomLain.repx'),
    (248, 'Laporan Stok Kombinasi By Gudang', 4, 'LaporanStokKombinasiByGudang.repx'),
    (250, 'Laporan Stok Kombinasi By Merek', 4, 'LaporanStokKombinasiByMerek.repx'),
    (252, 'Laporan POS Detail By Merek', 7, 'LaporanPOSDetailByMerek.repx'),
    (253, 'Laporan POS Detail By Gudang', 7, 'LaporanPOSDetailByGudang.repx'),
    (254, 'Laporan POS Detail By Salesman', 7, 'LaporanPOSDetailBySalesman.repx'),
    (256, 'Laporan Penjualan Detail Kombinasi By Product', 2, 'LaporanPenjualanDetailKombinasiByProduct.repx'),
    (257, 'Laporan Penjualan Detail Kombinasi By Customer', 2, 'LaporanPenjualanDetailKombinasiByCustomer.repx'),
    (258, 'Laporan Penjualan Detail Kombinasi By Salesman', 2, 'LaporanPenjualanDetailKombinasiBySalesman.repx'),
    (259, 'Laporan Penjualan Detail Kombinasi By Ware House', 2, 'LaporanPenjualanDetailKombinasiByWareHouse.repx'),
    (261, 'Laporan Pembelian Detail Kombinasi By Product', 3, 'LaporanPembelianDetailKombinasiByProduct.repx'),
    (262, 'Laporan Pembelian Detail Kombinasi By Supplier', 3, 'LaporanPembelianDetailKombinasiBySupplier.repx'),
    (263, 'Laporan Pembelian Detail Kombinasi By Ware House', 3, 'LaporanPembelianDetailKombinasiByWareHouse.repx'),
    (288, 'Giro Belum Rekonsiliasi Dan Belum Jatuh Tempo', 1, 'GiroBelumRekonsiliasiDanBelumJatuhTempo.repx'),
    (314, 'Laporan Rekap Stock', 4, 'LaporanRekapStock.repx'),
    (315, 'Ticket History With Detail', 8, 'TicketHistoryWithDetail.repx'),
    (318, 'Laporan Stock Kombinasi Pivot', 4, 'LaporanStockKombinasiPivot.repx'),
    (319, 'Laporan Stok Kombinasi By Attribute Pivot', 4, 'LaporanStokKombinasiByAttributePivot.repx'),
    (320, 'Laporan Stok Kombinasi By Gudang Pivot', 4, 'LaporanStokKombinasiByGudangPivot.repx'),
    (321, 'Laporan Stok Kombinasi By Merek Pivot', 4, 'LaporanStokKombinasiByMerekPivot.repx'),
    (323, 'Laporan Rekap Penjualan By Produk', 2, 'LaporanRekapPenjualanByProduk.repx'),
    (327, 'Laporan Perbandingan Biaya', 1, 'LaporanPerbandinganBiaya.repx'),
    (328, 'Laporan Perbandingan Biaya Dan Penjualan', 1, 'LaporanPerbandinganBiayaDanPenjualan.repx'),
    (1, 'Akun Histori Report', 1, 'AkunHistoriReport.repx'),
    (160, 'Analisa Umur Piutangby Sales Report', 2, 'AnalisaUmurPiutangbySalesReport.repx'),
    (62, 'Barang Belum Sampai Digudang Report', 4, 'BarangBelumSampaiDigudangReport.repx'),
    (344, 'Birth Day Report', 7, 'BirthDayReport.repx'),
    (198, 'Collector Commission Report', 2, 'CollectorCommissionReport.repx'),
    (146, 'Convertion Cost List Report', 5, 'ConvertionCostListReport.repx'),
    (351, 'Daftar Pajak Keluaran Report', 1, 'DaftarPajakKeluaranReport.repx'),
    (352, 'Daftar Pajak Masukan Report', 1, 'DaftarPajakMasukanReport.repx'),
    (46, 'Detail DO Report', 2, 'DetailDOReport.repx'),
    (359, 'Detail Jurnal Umum Report', 1, 'DetailJurnalUmumReport.repx'),
    (90, 'Detail Pembelian Report Belum Selesai', 3, 'DetailReturBeliBelumSelesaiReport.repx'),
    (42, 'Detail Pendapatan Lain Report', 1, 'DetailPendapatanLainReport.repx'),
    (48, 'Detail RI Report', 3, 'DetailRIReport.repx'), (96, 'DO Detail SN', 2, 'DODetailSN.repx'),
    (368, 'DP Pelanggan Detail Report', 2, 'PenjualanDetailReport.repx'),
    (369, 'DP Pelanggan Report', 2, 'PenjualanReport.repx'),
    (52, 'Edit Rekonsiliasi Bank Report', 1, 'RekonsiliasiBankReport.repx'),
    (371, 'Fee Methode Payment Report', 7, 'FeeMethodePaymentReport.repx'),
    (201, 'Grafik Point History Report', 7, 'LaporanHistoryPointReport.repx'),
    (44, 'Histori Serial Number Report', 4, 'HistoriSerialNumberReport.repx'),
    (19, 'History Stok FIFOAVG', 4, 'HistoryStokAVG.repx'),
    (149, 'HP Pby WO Det Report', 5, 'HargaPokokbyWODetReport.repx'),
    (377, 'HPP Manufacture Report', 5, 'CostofGoodsManufacturewithoutcost.repx'),
    (22, 'Hutang Report', 3, 'HutangReport.repx'), (380, 'Journal Period', 1, ''),
    (55, 'Komisi Collector Report', 2, 'KomisiCollectorReport.repx'),
    (54, 'Komisi Salesman Report', 2, 'KomisiSalesmanReport.repx'), (383, 'Laba Rugi Anggaran', 1, ''),
    (384, 'Laba Rugi Branch Report', 1, 'LabaRugiBranchReport.repx'),
    (74, 'Laba Rugi By Customer Type Report', 2, 'LabaRugiCustomerTypeReport.repx'),
    (76, 'Laba Rugi By Sales Team Report', 2, 'LabaRugiSalesTeamReport.repx'),
    (388, 'Laba Rugi Faktur Lunas AVG Tanpa Retur', 2, 'LabaRugiFakturLunasAVGTanpaRetur.repx'),
    (389, 'Laba Rugi Faktur Lunas FIFO Tanpa Retur', 2, 'LabaRugiFakturLunasFIFOTanpaRetur.repx'),
    (390, 'Laba Rugi Konsolidasi', 1, ''), (391, 'Laba Rugi Konsolidasi Periodic', 1, ''),
    (392, 'Laba Rugi Report2', 1, 'LabaRugiReport.repx'),
    (104, 'Laporan Belum Serial Number Belum Sampai TC', 4, 'ItemTransferSNBelumSampaiKeGudangReport.repx'),
    (105, 'Laporan Belum Serial Number Terima TC', 4, 'ItemTransferSNTelahDiterimaGudangReport.repx'),
    (214, 'Laporan Giro Yang Belum Cair Per Pelanggan', 1, 'LaporanGiroYangBelumCairByPelangganReport.repx'),
    (225, 'Laporan Konfirmasi PO', 2, 'SalesOrderReport2ByPercentage.repx'),
    (331, 'Laporan Mutasi Gudang', 4, 'LaporanMutasiGudang.repx'),
    (332, 'Laporan Mutasi Gudang2', 4, 'LaporanMutasiGudang.repx'),
    (333, 'Laporan Mutasi Gudang SN', 4, 'LaporanMutasiGudangSN.repx'),
    (334, 'Laporan Mutasi Gudang SN2', 4, 'LaporanMutasiGudangSN.repx'),
    (246, 'Laporan Penjualan Detail By Kolom Lain', 7, 'LaporanPenjualanDetailByKolomLain.repx'),
    (65, 'Laporan Piutang Pelanggan', 2, 'LaporanPiutangPelanggan.repx'),
    (223, 'Laporan Product Konversi', 4, 'LaporanProductKonversi.repx'),
    (407, 'Laporan Service Work Order Selesai', 8, 'LaporanServiceWorkOrderSelesai.repx'),
    (408, 'Laporan Service Work Order Yang Lewat Hari', 8, 'LaporanServiceWorkOrderYangLewatHari.repx'),
    (230, 'Laporan Standard And Actuall Cost With Modal Report', 5, 'StandardAndActualCostWithModalReport.repx'),
    (249, 'Laporan Stock Kombinasi', 4, 'LaporanStockKombinasi.repx'),
    (247, 'Laporan Stok Kombinasi By Attribute', 4, 'LaporanStokKombinasiByAttribute.repx'),
    (212, 'Lottery Not Used Report', 7, 'LotteryNotUsedReport.repx'),
    (211, 'Lottery Used Report', 7, 'LotteryUsedReport.repx'),
    (423, 'Material Result Detail By Material Release', 5, 'MaterialResultDetailByMaterialRelease.repx'),
    (424, 'Material Result Detail By Material Result', 5, 'MaterialResultDetailByMaterialResult.repx'),
    (425, 'Material Result Detail By Material Result2', 5, 'MaterialResultDetailByMaterialResult2.repx'),
    (128, 'Material Result Report', 5, 'MaterialResultReport.repx'), (428, 'Neraca Anggaran', 1, ''),
    (429, 'Neraca Konsolidasi', 1, ''), (430, 'Neraca Konsolidasi Periodic', 1, ''),
    (431, 'Neraca Saldo Report', 1, 'NeracaSaldoReport.repx'),
    (63, 'Nilai Saldo Akun Report', 1, 'NilaiSaldoAkunReport.repx'),
    (435, 'Pendapatan Fee Methode Payment Report', 7, 'PendapatanFeeMethodePaymentReport.repx'),
    (41, 'Pendapatan Lain Report', 1, 'PendapatanLainReport.repx'),
    (441, 'Penyesuaian Barang Report', 4, 'PenyesuaianBarangReport.repx'),
    (25, 'Piutang Report', 2, 'PiutangReport.repx'), (444, 'PO By Rec', 3, 'POByRec.repx'),
    (445, 'PO Detail By Invoice', 3, 'PODetailByInvoice.repx'), (446, 'PO Detail By Rec', 3, 'PODetailByRec.repx'),
    (447, 'PO Detail By Rec SO', 3, 'PODetailByRecSO.repx'),
    (448, 'PO Detail Report Form2', 5, 'PODetailReportForm2.repx'),
    (449, 'POS Room Over Check Out', 7, 'POSRoomOverCheckout.repx'),
    (450, 'POS Sales By Date Report', 7, 'PenjualanReport.repx'),
    (451, 'POS Sales By Invoice Details', 7, 'POSSalesByInvoice_Details.repx'),
    (452, 'POS Sales Detail', 5, 'POSSalesDetail.repx'), (453, 'POS Sales Detail2', 5, 'POSSalesDetail2.repx'),
    (454, 'POS Sales Detail3', 5, 'POSSalesDetail3.repx'),
    (221, 'POS Sales Detail Therapyst', 7, 'POSSalesDetailTherapyst.repx'),
    (456, 'POS Sales Recap', 7, 'POSSalesRecap.repx'), (457, 'POS Sales Report', 7, 'POSSalesReport.repx'),
    (220, 'POS Sales Room Min Charge', 7, 'POSSalesRoomMinCharge.repx'), (459, 'Product', 4, ''),
    (151, 'Production Cost Report', 5, 'HargaPokokbyProduction.repx'),
    (461, 'Produk By Category Report', 4, 'ProdukByCategoryReport.repx'),
    (462, 'Produk Report', 4, 'ProdukReport.repx'),
    (463, 'Purchase Detail By Invoice', 3, 'PurchaseDetailByInvoice.repx'),
    (464, 'Purchase Detail By Invoice2', 3, 'PurchaseDetailByInvoice2.repx'),
    (465, 'Purchase Detail By Invoice Details', 3, 'PurchaseDetailByInvoice_Details.repx'),
    (187, 'Purchase Order Belum Diproses Report', 3, 'PurchaseOrderBelumDiprosesReport.repx'),
    (188, 'Purchase Order Diproses Report', 3, 'PurchaseOrderDiprosesReport.repx'),
    (468, 'Purchase Recap', 3, 'PurchaseRecap.repx'),
    (181, 'Purchase Requisition Belum Diproses Report', 3, 'PurchaseRequisitionBelumDiprosesReport.repx'),
    (185, 'Purchase Requisition Diproses Report', 3, 'PurchaseRequisitionDiprosesReport.repx'),
    (471, 'Purchase Return Detail2', 3, 'PurchaseReturnDetail2.repx'),
    (472, 'Purchase Return Detail Form2', 3, 'PurchaseReturnDetailForm2.repx'),
    (473, 'Queue Current Report', 7, 'QueueCurrentReport.repx'), (474, 'Queue Report', 7, 'QueueReport.repx'),
    (477, 'Rekap Pajak Report', 1, 'RekapPajakReport.repx'),
    (51, 'Rekonsiliasi Bank Report', 1, 'RekonsiliasiBankReport.repx'),
    (481, 'Retur Pembelian Detail Report2', 3, 'DetailReturPembelianReport.repx'),
    (482, 'Retur Penjualan Detail Report2', 2, 'DetailReturPenjualanReport.repx'),
    (483, 'RI By Rec', 3, 'RIByRec.repx'), (24, 'Saldo Per Gudang Report', 4, 'BarangPerGudangReport.repx'),
    (489, 'Sales Detail2', 2, 'SalesDetail2.repx'), (490, 'Sales Detail3', 2, 'SalesDetail3.repx'),
    (491, 'Sales Detail3 Uang', 2, 'SalesDetail3Uang.repx'),
    (492, 'Sales Detail By Invoice', 2, 'SalesDetailByInvoice.repx'),
    (197, 'Salesman Commission Report', 2, 'SalesmanCommissionReport.repx'),
    (189, 'Sales Order Belum Diproses Report', 2, 'SalesOrderBelumDiprosesReport.repx'),
    (190, 'Sales Order Diproses Report', 2, 'SalesOrderDiprosesReport.repx'),
    (182, 'Sales Quotation Belum Diproses Report', 2, 'SalesQuotationBelumDiprosesReport.repx'),
    (186, 'Sales Quotation Diproses Report', 2, 'SalesQuotationDiprosesReport.repx'),
    (506, 'Sales Recap', 2, 'SalesRecap.repx'), (507, 'Sales Return Detail2', 2, 'SalesReturnDetail2.repx'),
    (508, 'Sales Return Detail Form2', 2, 'SalesReturnDetailForm2.repx'),
    (43, 'Serial Number Per Gudang Report', 4, 'SerialNumberPerGudangReport.repx'),
    (21, 'Serial Number Report', 4, 'ProdukSerialNumberReport.repx'), (511, 'SO By Rec', 2, 'SOByRec.repx'),
    (512, 'SO Detail2', 2, 'SODetail2.repx'), (513, 'SO Detail2by Rec', 2, 'SODetail2byRec.repx'),
    (514, 'SO Detail By Invoice', 2, 'SODetailByInvoice.repx'), (521, 'Stock Product', 4, 'StockProduct.repx'),
    (108, 'Stok Barang Per Gudang By Brand Report', 4, 'WarehouseItemByBrandReport.repx'),
    (109, 'Stok By Brand Report', 4, 'StockByBrandReport.repx'),
    (98, 'Stok Di Gudang By Category Report', 4, 'BarangPerGudangByCategoryReport.repx'),
    (534, 'Voucher Belum Terpakai Report', 7, 'VoucherBelumTerpakaiReport.repx'),
    (535, 'Voucher Terpakai Report', 7, 'VoucherTerpakaiReport.repx'),
    (101, 'Warehouse Transfer From Report', 4, 'WarehouseTransferFromReport.repx'),
    (103, 'Warehouse Transfer SN Report', 4, 'WarehouseTransferSNReport.repx'),
    (102, 'Warehouse Transfer To Report', 4, 'WarehouseTransferToReport.repx')) v ([No], [Name], [CategoryNo], [FileName])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[Reports] t WHERE t.[ReportNo] = v.[No]);
-- The account list, which the Report tab (ReportTabPage) opens as its query tab (QueryTabPage) for its row of ReportNo
-- ListofAccount (413), not through a filter form: no layout.
INSERT INTO [dbo].[Reports] ([ReportNo], [ReportName], [ReportCategoryNo], [FileName])
SELECT v.[No], v.[Name], v.[CategoryNo], v.[FileName] FROM (VALUES (413, 'List of Account', 1, '')) v ([No], [Name], [CategoryNo], [FileName])
WHERE NOT EXISTS (SELECT 1 FROM [dbo].[Reports] t WHERE t.[ReportNo] = v.[No]);
