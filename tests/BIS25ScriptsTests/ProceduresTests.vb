Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit

''' <summary>BIS25's procedures held, as parsed, to the rules of the Query methods beside them.</summary>
Public Class ProceduresTests
    ''' <summary>
    ''' A list delete refuses what its single delete refuses: each table the single delete's checks count or sum
    ''' (Counted), and each column they read off the record (Fields), is read by the procedure before its first DELETE,
    ''' and the procedure can return there.
    ''' </summary>
    <Theory>
    <InlineData("DeleteSalesWithSP", "MultiDeleteSales", "SalesReturnDetails,CustomerPaymentDetails,ShippingDetails,ShippingDetails2,SalesInstallments", "SalesNo,SalesID,TotalInstallment,GrandTotal,RecurringSalesNo")>
    <InlineData("DeletePurchaseWithSP", "MultiDeletePurchase", "PurchaseReturnDetails,SupplierPaymentDetails,ReceivingDetails,ReceivingDetails2,PurchaseInstallments", "PurchaseNo,PurchaseID,TotalInstallment,GrandTotal")>
    <InlineData("DeleteRole", "DeleteRoleWithSP", "Users", "RoleNo,RoleName")>
    <InlineData("DeleteProduct", "MultiDeleteProductWithSP", "POSSalesDetails,ProductDetails,WarehouseTransferDetails,COGSAverage,COGSFIFO,ShippingDetails,ReceivingDetails,WorkOrderDetails,WorkOrderMaterials,MaterialReleaseDetails,MaterialResultDetails,ItemTransferInDetails,ItemTransferOutDetails,ProductionDetails,ProductionResults,BillOfMaterials,BillOfMaterialDetails,ProductSerialNumber,Tickets", "TotalChild,ProductName,ProductNo")>
    <InlineData("DeleteCustomer", "MultiDeleteCustomerWithSP", "Sales,POSSales,DeliveryOrders,SalesOrder,SalesReturns,CustomerPayments,CustomerDownPayments", "CustomerNo,CustomerName")>
    <InlineData("DeleteRejectReason", "MultiDeleteRejectReasonWithSP", "SalesmanAttendences", "RejectReasonNo,RejectReasonName")>
    <InlineData("DeleteProspectiveCustomer", "MultiDeleteProspectiveCustomerWithSP", "SalesmanAttendences", "ProspectiveCustomerNo,ProspectiveCustomerName")>
    <InlineData("DeleteItemTransferOut", "MultiDeleteItemTransferOutWithSP", "ItemTransferInDetails", "ItemTransferOutNo,ItemTransferOutID")>
    <InlineData("DeleteCustomerDPWithSP", "MultiDeleteCustomerDPWithSP", "", "ReconciledDate,CustomerDownPaymentID,IsChequeVoid,DPLeft,TotalDP")>
    <InlineData("DeleteTicketCategory", "MultiDeleteTicketCategoryWithSP", "Tickets", "TicketCategoryNo,TicketCategoryName")>
    <InlineData("DeleteTicket", "MultiDeleteTicketWithSP", "ServiceWorkOrders", "TicketNo,TicketID")>
    <InlineData("DeleteFixedAssetType", "MultiDeleteFixedAssetTypeWithSP", "FixedAssets", "FixedAssetTypeNo,FixedAssetTypeName")>
    <InlineData("DeleteGroup", "MultiDeleteGroupWithSP", "ContactGroups", "GroupNo,GroupName")>
    <InlineData("DeleteContact", "MultiDeleteContactWithSP", "Suppliers,Customers,Salesman,Collectors", "RefNo,ContactName")>
    <InlineData("DeleteWorkOrderWithSP", "MultiDeleteWorkOrderWithSP", "", "WorkOrderStatusNo,WorkOrderID")>
    <InlineData("DeleteConvertionCost", "MultiDeleteConvertionCostWithSP", "BillOfMaterialCost,WorkOrderCost", "ConvertionCostNo,ConvertionCostID")>
    <InlineData("DeleteSupplierDPWithSP", "MultiDeleteSupplierDPWithSP", "", "ReconciledDate,SupplierDownPaymentID,IsChequeVoid,DPLeft,TotalDP")>
    <InlineData("DeletePurchaseRequisitionWithSP", "MultiDeletePurchaseRequisitionWithSP", "PurchaseOrderDetails", "PurchaseRequisitionNo,PurchaseRequisitionID")>
    <InlineData("DeletePOWithSP", "MultiDeletePOWithSP", "ReceivedItemDetails,PurchaseDetails", "PurchaseOrderNo,PurchaseOrderID")>
    <InlineData("DeleteRIWithSP", "MultiDeleteRIWithSP", "PurchaseDetails,PurchaseReturnDetails", "ReceiptNo,ReceiptID")>
    <InlineData("DeletePurchaseReturnWithSP", "MultiDeletePurchaseReturnWithSP", "SupplierPaymentDetails", "PurchaseReturnNo,PurchaseReturnID")>
    <InlineData("DeleteSalesQuoatationWithSP", "MultiDeleteSalesQuotationWithSP", "SalesOrderDetails", "SalesQuotationNo,SalesQuotationID")>
    <InlineData("DeleteSOWithSP", "MultiDeleteSOWithSP", "PurchaseOrderDetails,DeliveryOrderDetails,SalesDetails", "SalesOrderNo,SalesOrderID")>
    <InlineData("DeleteDOWithSP", "MultiDeleteDOWithSP", "SalesDetails,SalesReturnDetails", "DeliveryOrderNo,DeliveryOrderID")>
    <InlineData("DeleteSalesReturnWithSP", "MultiDeleteSalesReturnWithSP", "CustomerPaymentDetails", "SalesReturnNo,SalesReturnID")>
    <InlineData("DeleteUser", "MultiDeleteUserWithSP", "TicketTo,TicketFromUser", "UserName")>
    <InlineData("DeleteTicketDepartment", "MultiDeleteTicketDepartmentWithSP", "TicketDepartmentTo,TicketFromDepartment", "TicketDepartmentNo,TicketDepartmentName")>
    <InlineData("DeleteAccount", "MultiDeleteAccountWithSP", "AccountHistories,JournalTemplateDetails,SPT1771IAccount,SPT1771IIAccount,SPTKoreksiFiskal", "AccountNo,AccountName,TotalChild")>
    <InlineData("DeleteVoucher", "MultiDeleteVoucherWithSP", "FreeVouchers,VoucherHistories", "IsUsed,VoucherID,RefNo,VoucherNo")>
    <InlineData("DeleteBillOfMaterial", "MultiDeleteBillOfMaterialWithSP", "ProductionDetails", "BillOfMaterialNo")>
    <InlineData("DeleteMaterialRelease", "MultiDeleteMaterialRelease", "MaterialResults", "WorkOrderNo,MaterialReleaseID")>
    <InlineData("DeleteArea", "MultiDeleteAreaWithSP", "Tables,Roles", "AreaNo,AreaName")>
    <InlineData("DeleteAttribute", "MultiDeleteAttributeWithSP", "ProductCombinationDetails", "AttributeNo,AttributeName")>
    <InlineData("DeleteBranch", "MultiDeleteBranchWithSP", "ImportAccountHistories", "BranchNo,BranchName")>
    <InlineData("DeleteBrand", "MultiDeleteBrandWithSP", "Products", "BrandNo,BrandName")>
    <InlineData("DeleteCategory", "MultiDeleteCategoryWithSP", "Products,PaymentMethodDiscountCategories", "CategoryNo,CategoryName,TotalChild")>
    <InlineData("DeleteCity", "MultiDeleteCityWithSP", "Branches", "CityNo,CityName")>
    <InlineData("DeleteCollector", "MultiDeleteCollectorWithSP", "CustomerPayments", "CollectorNo,CollectorName")>
    <InlineData("DeleteCostCenter", "MultiDeleteCostCenterWithSP", "AccountHistories", "CostCenterNo,CostCenterName")>
    <InlineData("DeleteCountry", "MultiDeleteCountryWithSP", "Branches", "CountryNo,CountryName")>
    <InlineData("DeleteCurrency", "MultiDeleteCurrencyWithSP", "Suppliers,Customers", "CurrencyNo,CurrencyName")>
    <InlineData("DeleteCustomerType", "MultiDeleteCustomerTypeWithSP", "Customers", "CustomerTypeNo,CustomerTypeName")>
    <InlineData("DeleteFeedback", "MultiDeleteFeedbackWithSP", "POSFeedbacks", "FeedbackNo,FeedbackName")>
    <InlineData("DeleteLoker", "MultiDeleteLokerWithSP", "POSSales", "LokerNo,LokerName")>
    <InlineData("DeleteLotterySchedule", "MultiDeleteLotteryScheduleWithSP", "Lottery", "No")>
    <InlineData("DeletePaymentMethode", "MultiDeletePaymentMethodeWithSP", "POSSales,POSMultiPayments", "PaymentMethodNo,PaymentMethodName")>
    <InlineData("DeletePrize", "MultiDeletePrizeWithSP", "LotteryWinners", "PrizeNo")>
    <InlineData("DeleteProductiomDepartment", "MultiDeleteProductiomDepartmentWithSP", "WorkOrders", "ProductionDepartmentNo,ProductionDepartmentName")>
    <InlineData("DeleteProductSerialNumber", "MultiDeleteProductSerialNumberWithSP", "AdjustmentSN,DeliveryOrderSN,ItemTransferInSN,ItemTransferOutSN,POSSN,ProductionResultSN,ProductionSN,PurchaseOrderSN,PurchaseReturnSN,PurchaseSN,ReceivedItemSN,ReceivingSN,SalesOrderSN,SalesReturnSN,SalesSN,ShippingSN,WarehouseTransferSN,ChangeSNDetail", "ProductSerialNumberNo,ProductSerialNumberID")>
    <InlineData("DeleteProvince", "MultiDeleteProvinceWithSP", "Branches", "ProvinceNo,ProvinceName")>
    <InlineData("DeleteQueueDepartment", "MultiDeleteQueueDepartmentWithSP", "Queue", "QueueDepartmentNo,QueueDepartmentName")>
    <InlineData("DeleteRegion", "MultiDeleteRegionWithSP", "Customers,ProspectiveCustomers", "RegionNo,RegionName")>
    <InlineData("DeleteRoom", "MultiDeleteRoomWithSP", "POSSales", "RoomNo,RoomName")>
    <InlineData("DeleteSalesman", "MultiDeleteSalesmanWithSP", "Sales,Customers,SalesmanAttendences,ProspectiveCustomers", "SalesmanNo,SalesmanName,TotalChild")>
    <InlineData("DeleteSalesTeam", "MultiDeleteSalesTeamWithSP", "Salesman", "SalesTeamNo,SalesTeamName")>
    <InlineData("DeleteShipment", "MultiDeleteShipmentWithSP", "PurchaseOrder,Purchases,ReceivedItems,SalesOrder,DeliveryOrders,Sales", "ShipmentNo,ShipmentName")>
    <InlineData("DeleteSupplierType", "MultiDeleteSupplierTypeWithSP", "Suppliers", "SupplierTypeNo,SupplierTypeName")>
    <InlineData("DeleteSupplier", "MultiDeleteSupplierWithSP", "Purchases,ReceivedItems,PurchaseOrder,PurchaseReturns,SupplierPayments,SupplierDownPayments", "SupplierNo,SupplierName")>
    <InlineData("DeleteTable", "MultiDeleteTableWithSP", "POSSales,POSTables", "TableNo,TableName")>
    <InlineData("DeleteTax", "MultiDeleteTaxWithSP", "PurchaseOrder,Purchases,SalesOrder,Sales,Suppliers,Customers", "TaxNo,TaxName")>
    <InlineData("DeleteTechnician", "MultiDeleteTechnicianWithSP", "ServiceWorkOrders,ServiceWorkOrderTechnicians", "TechnicianNo,TechnicianName")>
    <InlineData("DeleteTerm", "MultiDeleteTermWithSP", "PurchaseOrder,Purchases,SalesOrder,Sales,Suppliers,Customers", "IsSystem,TermName,TermNo")>
    <InlineData("DeleteTherapist", "MultiDeleteTherapistWithSP", "POSSalesDetails", "TherapystNo,TherapystName")>
    <InlineData("DeleteTransactionPointType", "MultiDeleteTransactionPointTypeWihtSP", "HistoryPoint", "TransactionPointTypeNo,TransactionPointTypeName,IsSystem")>
    <InlineData("DeleteVoucherType", "MultiDeleteVoucherTypeWithSP", "Vouchers", "VoucherTypeNo,VoucherTypeName")>
    <InlineData("DeleteWarehouse", "MultiDeleteWarehouseWithSP", "PurchaseDetails,ReceivedItemDetails,DeliveryOrderDetails,SalesDetails,WarehouseTransfers,WarehouseTransfers,ItemTransferIn,ItemTransferOut,ItemTransferOut,Roles,Users", "WarehouseNo,WarehouseName")>
    Public Sub ListDeleteChecksWhatTheSingleDeleteChecksBeforeItDeletes(singleDelete As String, procedure As String, counted As String, fields As String)
        Dim statements = Procedures.Single(Function(p) p.ProcedureReference.Name.BaseIdentifier.Value = procedure).StatementList.Statements.OfType(Of BeginEndBlockStatement).Single.StatementList.Statements
        Dim before As New ScriptsTests.Collector
        For Each statement In statements.TakeWhile(Function(s) Not TypeOf s Is DeleteStatement)
            statement.Accept(before)
        Next
        Dim read = before.Fragments.OfType(Of NamedTableReference).Select(Function(t) t.SchemaObject.BaseIdentifier.Value).ToList
        For Each table In counted.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            Assert.True(read.Contains(table, StringComparer.OrdinalIgnoreCase), $"{procedure} deletes before it reads {table}, which {singleDelete} counts")
        Next
        Dim columns = before.Fragments.OfType(Of ColumnReferenceExpression).Where(Function(c) c.MultiPartIdentifier IsNot Nothing).Select(Function(c) c.MultiPartIdentifier.Identifiers.Last.Value).ToList
        For Each field In fields.Split(","c)
            Assert.True(columns.Contains(field, StringComparer.OrdinalIgnoreCase), $"{procedure} deletes before it reads {field}, which {singleDelete} reads")
        Next
        Assert.NotEmpty(before.Fragments.OfType(Of ReturnStatement))
    End Sub

    ''' <summary>
    ''' With @IsCommit a list delete refuses, before its first DELETE, a list holding a document that another user has
    ''' validated, as its single delete refuses it: the single delete, run as admin on such a document, refuses it before
    ''' it touches the database, and under IF @IsCommit the procedure reads HasValidate and ValidateBy against @UserName
    ''' and gives that message, its text and the document's columns it names (each text field of the document holds its own name).
    ''' </summary>
    <Theory>
    <InlineData("DeleteSOWithSP", "MultiDeleteSOWithSP")>
    <InlineData("DeleteSalesWithSP", "MultiDeleteSales")>
    <InlineData("DeleteSalesReturnWithSP", "MultiDeleteSalesReturnWithSP")>
    <InlineData("DeletePurchaseWithSP", "MultiDeletePurchase")>
    <InlineData("DeletePurchaseReturnWithSP", "MultiDeletePurchaseReturnWithSP")>
    <InlineData("DeleteDOWithSP", "MultiDeleteDOWithSP")>
    <InlineData("DeleteSalesQuoatationWithSP", "MultiDeleteSalesQuotationWithSP")>
    <InlineData("DeletePOWithSP", "MultiDeletePOWithSP")>
    <InlineData("DeleteRIWithSP", "MultiDeleteRIWithSP")>
    Public Sub ListDeleteRefusesWhatTheSingleDeleteRefusesAsValidatedByAnother(singleDelete As String, procedure As String)
        Dim SQL As New ZENTAVIO.AlriVio.Query() With {.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML, .LoginUser = New ZENTAVIO.User With {.UserName = "admin"}}
        Dim messages As New List(Of String)
        AddHandler SQL.ErrorOccured, Sub(s, e) messages.Add(e.ErrorInfo)
        Dim delete = GetType(ZENTAVIO.AlriVio.Query).GetMethods.Single(Function(m) m.Name = singleDelete AndAlso Not m.GetParameters()(0).ParameterType.IsGenericType)
        Dim document = Activator.CreateInstance(delete.GetParameters()(0).ParameterType)
        Dim named = document.GetType.GetProperties.Where(Function(p) p.PropertyType Is GetType(String) AndAlso p.CanWrite).Select(Function(p) p.Name).ToList
        For Each p In named
            document.GetType.GetProperty(p).SetValue(document, p)
        Next
        document.GetType.GetProperty("HasValidate").SetValue(document, True)
        document.GetType.GetProperty("ValidateBy").SetValue(document, "budi")
        Assert.False(CBool(delete.Invoke(SQL, delete.GetParameters.Select(Function(p) If(p.Position = 0, document, If(p.Name = "IsCommit", CObj(False), Nothing))).ToArray)))
        Dim message = messages.Single(Function(m) m.Contains("sudah divalidasi"))

        Dim refusing = Statements(procedure).TakeWhile(Function(s) Not TypeOf s Is DeleteStatement).OfType(Of IfStatement).
            Where(Function(i) Inside(i.Predicate).OfType(Of VariableReference).Any(Function(v) v.Name = "@IsCommit")).SelectMany(Function(i) Inside(i.ThenStatement)).ToList
        Dim columns = refusing.OfType(Of ColumnReferenceExpression).Where(Function(c) c.MultiPartIdentifier IsNot Nothing).Select(Function(c) c.MultiPartIdentifier.Identifiers.Last.Value).ToList
        Dim texts = refusing.OfType(Of StringLiteral).Select(Function(l) l.Value).ToList
        For Each part In Regex.Split(message, "\b(" & String.Join("|", named) & ")\b").Where(Function(p) p <> "")
            If named.Contains(part) Then Assert.Contains(part, columns) Else Assert.Contains(part, texts)
        Next
        Assert.Contains("HasValidate", columns)
        Assert.Contains("ValidateBy", columns)
        Assert.Contains(refusing.OfType(Of VariableReference), Function(v) v.Name = "@UserName")
    End Sub

    ''' <summary>
    ''' A list delete deletes and takes back what its single delete does: each table the single delete deletes from
    ''' (Deleted, "with @IsCommit" where it does so only when IsCommit is True) the procedure deletes from, as its
    ''' single delete only with @IsCommit, naming the column (Keys, Table=Column) whose value, or whose condition, the
    ''' single delete passes; it deletes from no other table but the record's own (its last DELETE); and each count the
    ''' single delete takes back (Updated, Table.Column, UpdateParentAccount's balances above an account among them) it updates.
    ''' </summary>
    <Theory>
    <InlineData("DeleteAccount", "MultiDeleteAccountWithSP", "", "", "Accounts.TotalChild,Accounts.Balance")>
    <InlineData("DeleteUser", "MultiDeleteUserWithSP", "UserFingers,TicketFavourites,UserLogs with @IsCommit", "UserFingers=UserName,TicketFavourites=UserName,UserLogs=UserName", "")>
    <InlineData("DeleteServiceWorkOrder", "MultiDeleteServiceWorkOrderWithSP", "ServiceWorkOrderCalling with @IsCommit,ServiceWorkOrderConfirmations with @IsCommit,ServiceWorkOrderDetails with @IsCommit,ServiceWorkOrderItemDetails with @IsCommit,ServiceWorkOrderReminders with @IsCommit,ServiceWorkOrderItemCombinations with @IsCommit,ServiceWorkOrderItemSN with @IsCommit,ServiceWorkOrderFiles,ServiceWorkOrderTechnicians", "ServiceWorkOrderCalling=ServiceWorkOrderNo,ServiceWorkOrderConfirmations=ServiceWorkOrderNo,ServiceWorkOrderDetails=ServiceWorkOrderNo,ServiceWorkOrderItemDetails=ServiceWorkOrderNo,ServiceWorkOrderReminders=ServiceWorkOrderNo,ServiceWorkOrderItemCombinations=ServiceWorkOrderNo,ServiceWorkOrderItemSN=ServiceWorkOrderNo,ServiceWorkOrderFiles=ServiceWorkOrderNo,ServiceWorkOrderTechnicians=ServiceWorkOrderNo", "")>
    <InlineData("DeleteVoucher", "MultiDeleteVoucherWithSP", "VoucherCategories,VoucherProducts,VoucherBranches", "VoucherCategories=VoucherNo,VoucherProducts=VoucherNo,VoucherBranches=VoucherNo", "")>
    <InlineData("DeleteHistoryPoint", "MultiDeleteHistoryPointWithSP", "", "", "Customers.TotalPoint")>
    <InlineData("DeleteTicket", "MultiDeleteTicketWithSP", "TicketFiles,TicketTo,TicketDepartmentTo,TicketFromUser,TicketFromDepartment,TicketFavourites,TicketReponses with @IsCommit,TicketResponseFiles with @IsCommit", "TicketFiles=TicketNo,TicketTo=TicketNo,TicketDepartmentTo=TicketNo,TicketFromUser=TicketNo,TicketFromDepartment=TicketNo,TicketFavourites=TicketNo,TicketReponses=TicketNo,TicketResponseFiles=TicketReplyNo", "")>
    <InlineData("DeleteProduct", "MultiDeleteProductWithSP", "ProductCombinations,ProductCombinationDetails,SalesPriceLevels,ProductUnits,ProductPhotos,ProductDetails,ProductLanguages,ColumnReferencesValues,ProductCustomerTypes,WarehouseItems with @IsCommit,WarehouseItemsCombination with @IsCommit", "ProductCombinations=ProductNo,ProductCombinationDetails=ProductNo,SalesPriceLevels=ProductNo,ProductUnits=ProductNo,ProductPhotos=ProductNo,ProductDetails=ProductNo,ProductLanguages=ProductNo,ColumnReferencesValues=RefNo,ProductCustomerTypes=ProductNo,WarehouseItems=ProductNo,WarehouseItemsCombination=ProductNo", "Products.TotalChild")>
    <InlineData("DeleteCustomer", "MultiDeleteCustomerWithSP", "CustomerDetails,ColumnReferencesValues,CustomerFingers,CustomerFingers with @IsCommit,CustomerLogs with @IsCommit,HistoryPoint with @IsCommit,Contacts with @IsCommit,ContactGroups with @IsCommit", "CustomerDetails=CustomerNo,ColumnReferencesValues=CustomerNo,CustomerFingers=CustomerNo,CustomerLogs=CustomerNo,HistoryPoint=CustomerNo,Contacts=RefNo", "")>
    <InlineData("DeleteSupplier", "MultiDeleteSupplierWithSP", "SupplierBanks,ColumnReferencesValues,Contacts with @IsCommit,ContactGroups with @IsCommit", "SupplierBanks=SupplierNo,ColumnReferencesValues=SupplierNo,Contacts=RefNo", "")>
    <InlineData("DeleteSalesman", "MultiDeleteSalesmanWithSP", "Contacts with @IsCommit,ContactGroups with @IsCommit", "Contacts=RefNo", "Salesman.TotalChild")>
    <InlineData("DeleteCollector", "MultiDeleteCollectorWithSP", "Contacts with @IsCommit,ContactGroups with @IsCommit", "Contacts=RefNo", "")>
    <InlineData("DeleteProspectiveCustomer", "MultiDeleteProspectiveCustomerWithSP", "Contacts with @IsCommit,ContactGroups with @IsCommit", "Contacts=RefNo", "")>
    <InlineData("DeleteCategory", "MultiDeleteCategoryWithSP", "CategoryLanguages", "CategoryLanguages=CategoryNo", "Categories.TotalChild")>
    <InlineData("DeleteSalesmanAttendance", "MultiDeleteSalesmanAttendanceWithSP", "SalesmanAttendenceProducts", "SalesmanAttendenceProducts=No", "")>
    <InlineData("DeleteRoom", "MultiDeleteRoomWithSP", "RoomAdditionalPriceLevels", "RoomAdditionalPriceLevels=RoomNo", "")>
    <InlineData("DeleteWarehouse", "MultiDeleteWarehouseWithSP", "", "", "")>
    <InlineData("DeleteProductSerialNumber", "MultiDeleteProductSerialNumberWithSP", "ProductSerialNumberWarehouse with @IsCommit", "ProductSerialNumberWarehouse=ProductSerialNumberNo", "")>
    <InlineData("DeleteServiceHistory", "MultiDeleteServiceHistoryWithSP", "ServiceHistoryDetails", "ServiceHistoryDetails=ServiceHistoryNo", "Products.Qty,WarehouseItems.Qty,Products.Qty,WarehouseItems.Qty")>
    Public Sub ListDeleteDeletesAndTakesBackWhatTheSingleDeleteDoes(singleDelete As String, procedure As String, deleted As String, keys As String, updated As String)
        Dim expected = deleted.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
        Dim body = Procedures.Single(Function(p) p.ProcedureReference.Name.BaseIdentifier.Value = procedure)
        Dim deletes = Inside(body).OfType(Of DeleteSpecification).ToList
        Dim withCommit = Inside(body).OfType(Of IfStatement).Where(Function(i) Inside(i.Predicate).OfType(Of VariableReference).Any(Function(v) v.Name = "@IsCommit")).
            SelectMany(Function(i) Inside(i.ThenStatement).OfType(Of DeleteSpecification)).ToList
        Dim found = deletes.Take(deletes.Count - 1).Select(Function(d) Name(d.Target) & If(withCommit.Contains(d), " with @IsCommit", ""))
        Assert.Equal(expected.OrderBy(Function(t) t, StringComparer.OrdinalIgnoreCase), found.OrderBy(Function(t) t, StringComparer.OrdinalIgnoreCase), StringComparer.OrdinalIgnoreCase)
        For Each key In keys.Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(k) k.Split("="c))
            Dim columns = Inside(deletes.First(Function(d) String.Equals(Name(d.Target), key(0), StringComparison.OrdinalIgnoreCase))).OfType(Of ColumnReferenceExpression)
            Assert.True(columns.Any(Function(c) String.Equals(c.MultiPartIdentifier.Identifiers.Last.Value, key(1), StringComparison.OrdinalIgnoreCase)), $"{procedure} deletes {key(0)} by another column than {key(1)}, as {singleDelete} does")
        Next
        Dim sets = Inside(body).OfType(Of UpdateSpecification).SelectMany(Function(u) u.SetClauses.OfType(Of AssignmentSetClause).
            Select(Function(c) Name(u.Target) & "." & c.Column.MultiPartIdentifier.Identifiers.Last.Value)).ToList
        For Each column In updated.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            Assert.True(sets.Contains(column, StringComparer.OrdinalIgnoreCase), $"{procedure} takes back no {column}, which {singleDelete} takes back")
        Next
    End Sub

    ''' <summary>
    ''' Deleting serial changes, one or a list, gives each of their serials back the ID it had before them: before its
    ''' first DELETE the procedure sets ProductSerialNumberID from the changes' new and old IDs, taking the latest change
    ''' first in the order SaveChangeSNWithSP takes it.
    ''' </summary>
    <Theory>
    <InlineData("DeleteChangeSNWithSP")>
    <InlineData("MultiDeleteChangeSNWithSP")>
    Public Sub SerialChangeDeleteGivesTheSerialsBackTheirFormerID(procedure As String)
        Dim update = Function(p As String) Statements(p).TakeWhile(Function(s) Not TypeOf s Is DeleteStatement).OfType(Of UpdateStatement).
            Single(Function(u) Name(u.UpdateSpecification.Target) = "ProductSerialNumber")
        Dim order = Function(u As UpdateStatement) Inside(u).OfType(Of ExpressionWithSortOrder).
            Select(Function(o) CType(o.Expression, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last.Value & " " & o.SortOrder.ToString).ToList
        Dim latest = order(update("SaveChangeSNWithSP"))
        Dim taken = update(procedure)
        Assert.Equal(latest, order(taken).Take(latest.Count))
        Assert.Equal("ProductSerialNumberID", CType(taken.UpdateSpecification.SetClauses.Single, AssignmentSetClause).Column.MultiPartIdentifier.Identifiers.Last.Value)
        Dim read = Inside(taken).OfType(Of ColumnReferenceExpression).Select(Function(c) c.MultiPartIdentifier.Identifiers.Last.Value).ToList
        Assert.Contains("NewProductSerialNumberID", read)
        Assert.Contains("OldProductSerialNumberID", read)
    End Sub

    ''' <summary>Procedures delete from the tables, not from the views the table script makes over them (SQL Server refuses most).</summary>
    <Fact>
    Public Sub ProceduresDeleteFromTablesOnly()
        Dim errors As New List(Of String)
        Dim tables = QueryNames.Parse(IO.File.ReadAllText(Path.Combine(Mappings.Root, "002_BIS25", "src", "My", "Resources", "CreateTableScript.sql")), errors).
            Batches.SelectMany(Function(b) b.Statements).OfType(Of CreateTableStatement).Select(Function(t) t.SchemaObjectName.BaseIdentifier.Value).ToList
        For Each body In Procedures()
            For Each delete In Inside(body).OfType(Of DeleteSpecification)
                Assert.True(tables.Contains(Name(delete.Target), StringComparer.OrdinalIgnoreCase), $"{body.ProcedureReference.Name.BaseIdentifier.Value} deletes from {Name(delete.Target)}, no table")
            Next
        Next
    End Sub

    ''' <summary>CreateSPScript's procedures, parsed.</summary>
    Private Shared Function Procedures() As List(Of CreateProcedureStatement)
        Dim errors As New List(Of String)
        Dim script = QueryNames.Parse(IO.File.ReadAllText(Path.Combine(Mappings.Root, "002_BIS25", "src", "My", "Resources", "CreateSPScript.sql")), errors)
        Return script.Batches.SelectMany(Function(b) b.Statements).OfType(Of CreateProcedureStatement).ToList
    End Function

    ''' <summary>The statements of one procedure's BEGIN ... END.</summary>
    Private Shared Function Statements(procedure As String) As IList(Of TSqlStatement)
        Return Procedures.Single(Function(p) p.ProcedureReference.Name.BaseIdentifier.Value = procedure).StatementList.Statements.OfType(Of BeginEndBlockStatement).Single.StatementList.Statements
    End Function

    ''' <summary>Every fragment within one.</summary>
    Private Shared Function Inside(fragment As TSqlFragment) As List(Of TSqlFragment)
        Dim c As New ScriptsTests.Collector
        fragment.Accept(c)
        Return c.Fragments
    End Function

    Private Shared Function Name(target As TableReference) As String
        Return CType(target, NamedTableReference).SchemaObject.BaseIdentifier.Value
    End Function
End Class
