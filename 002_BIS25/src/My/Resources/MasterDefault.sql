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
