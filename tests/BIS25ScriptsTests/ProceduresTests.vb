Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit

''' <summary>BIS25's procedures held, as parsed, to the rules of the Query methods beside them.</summary>
Public Class ProceduresTests
    ''' <summary>
    ''' A list delete refuses what its single delete refuses: each table the single delete's checks (from the method's
    ''' start to Until) count or sum, and each column they read off the document, is read by the procedure before its
    ''' first DELETE, and the procedure can return there.
    ''' </summary>
    <Theory>
    <InlineData("Query.230.vb", "Function DeleteSalesWithSP(ByVal EditedSales As Sales", "CheckDeleteAuthorization", "MultiDeleteSales")>
    <InlineData("Query.231.vb", "Function DeletePurchaseWithSP(EditedPI As Purchase", "Dim _DB", "MultiDeletePurchase")>
    <InlineData("Query.129.vb", "Function DeleteRole(", "CheckDeleteAuthorization", "DeleteRoleWithSP")>
    <InlineData("Query.113.vb", "Function DeleteProduct(", "If EditedProduct.ProductTypeNo = 1", "MultiDeleteProductWithSP")>
    <InlineData("Query.107.vb", "Function DeleteCustomer(", "CheckDeleteAuthorization", "MultiDeleteCustomerWithSP")>
    <InlineData("Query.100.vb", "Function DeleteRejectReason(", "CheckDeleteAuthorization", "MultiDeleteRejectReasonWithSP")>
    <InlineData("Query.107.vb", "Function DeleteProspectiveCustomer(", "CheckDeleteAuthorization", "MultiDeleteProspectiveCustomerWithSP")>
    <InlineData("Query.120.vb", "Function DeleteItemTransferOut(", "CheckDeleteAuthorization", "MultiDeleteItemTransferOutWithSP")>
    <InlineData("Query.233.vb", "Function DeleteCustomerDPWithSP(", "CheckDeleteAuthorization", "MultiDeleteCustomerDPWithSP")>
    <InlineData("Query.108.vb", "Function DeleteTicketCategory(", "CheckDeleteAuthorization", "MultiDeleteTicketCategoryWithSP")>
    <InlineData("Query.108.vb", "Function DeleteTicket(", "CheckDeleteAuthorization", "MultiDeleteTicketWithSP")>
    <InlineData("Query.103.vb", "Function DeleteFixedAssetType(", "CheckDeleteAuthorization", "MultiDeleteFixedAssetTypeWithSP")>
    <InlineData("Query.108.vb", "Function DeleteGroup(", "CheckDeleteAuthorization", "MultiDeleteGroupWithSP")>
    <InlineData("Query.107.vb", "Function DeleteContact(", "CheckDeleteAuthorization", "MultiDeleteContactWithSP")>
    <InlineData("Query.237.vb", "Function DeleteWorkOrderWithSP(", "CheckDeleteAuthorization", "MultiDeleteWorkOrderWithSP")>
    <InlineData("Query.111.vb", "Function DeleteConvertionCost(", "CheckDeleteAuthorization", "MultiDeleteConvertionCostWithSP")>
    <InlineData("Query.234.vb", "Function DeleteSupplierDPWithSP(", "CheckDeleteAuthorization", "MultiDeleteSupplierDPWithSP")>
    <InlineData("Query.234.vb", "Function DeletePurchaseRequisitionWithSP(", "CheckDeleteAuthorization", "MultiDeletePurchaseRequisitionWithSP")>
    <InlineData("Query.235.vb", "Function DeletePOWithSP(", "CheckDeleteAuthorization", "MultiDeletePOWithSP")>
    <InlineData("Query.235.vb", "Function DeleteRIWithSP(", "CheckDeleteAuthorization", "MultiDeleteRIWithSP")>
    <InlineData("Query.231.vb", "Function DeletePurchaseReturnWithSP(", "CheckDeleteAuthorization", "MultiDeletePurchaseReturnWithSP")>
    <InlineData("Query.232.vb", "Function DeleteSalesQuoatationWithSP(", "CheckDeleteAuthorization", "MultiDeleteSalesQuotationWithSP")>
    <InlineData("Query.230.vb", "Function DeleteSOWithSP(", "CheckDeleteAuthorization", "MultiDeleteSOWithSP")>
    <InlineData("Query.232.vb", "Function DeleteDOWithSP(", "CheckDeleteAuthorization", "MultiDeleteDOWithSP")>
    <InlineData("Query.230.vb", "Function DeleteSalesReturnWithSP(", "CheckDeleteAuthorization", "MultiDeleteSalesReturnWithSP")>
    <InlineData("QueryMain.vb", "Function DeleteUser(", "CheckDeleteAuthorization", "MultiDeleteUserWithSP")>
    <InlineData("Query.108.vb", "Function DeleteTicketDepartment(", "CheckDeleteAuthorization", "MultiDeleteTicketDepartmentWithSP")>
    <InlineData("Query.114.vb", "Function DeleteAccount(", "CheckDeleteAuthorization", "MultiDeleteAccountWithSP")>
    <InlineData("Query.123.vb", "Function DeleteVoucher(", "CheckDeleteAuthorization", "MultiDeleteVoucherWithSP")>
    <InlineData("Query.111.vb", "Function DeleteBillOfMaterial(", "BeginTransaction", "MultiDeleteBillOfMaterialWithSP")>
    <InlineData("Query.112.vb", "Function DeleteMaterialRelease(", "CheckDeleteAuthorization", "MultiDeleteMaterialRelease")>
    <InlineData("Query.141.vb", "Function DeleteArea(", "CheckDeleteAuthorization", "MultiDeleteAreaWithSP")>
    <InlineData("Query.102.vb", "Function DeleteAttribute(", "CheckDeleteAuthorization", "MultiDeleteAttributeWithSP")>
    <InlineData("Query.141.vb", "Function DeleteBranch(", "CheckDeleteAuthorization", "MultiDeleteBranchWithSP")>
    <InlineData("Query.143.vb", "Function DeleteBrand(", "CheckDeleteAuthorization", "MultiDeleteBrandWithSP")>
    <InlineData("Query.110.vb", "Function DeleteCategory(", "CheckDeleteAuthorization", "MultiDeleteCategoryWithSP")>
    <InlineData("Query.141.vb", "Function DeleteCity(", "CheckDeleteAuthorization", "MultiDeleteCityWithSP")>
    <InlineData("Query.105.vb", "Function DeleteCollector(", "CheckDeleteAuthorization", "MultiDeleteCollectorWithSP")>
    <InlineData("Query.108.vb", "Function DeleteCostCenter(", "CheckDeleteAuthorization", "MultiDeleteCostCenterWithSP")>
    <InlineData("Query.141.vb", "Function DeleteCountry(", "CheckDeleteAuthorization", "MultiDeleteCountryWithSP")>
    <InlineData("Query.108.vb", "Function DeleteCurrency(", "CheckDeleteAuthorization", "MultiDeleteCurrencyWithSP")>
    <InlineData("Query.106.vb", "Function DeleteCustomerType(", "CheckDeleteAuthorization", "MultiDeleteCustomerTypeWithSP")>
    <InlineData("Query.141.vb", "Function DeleteFeedback(", "CheckDeleteAuthorization", "MultiDeleteFeedbackWithSP")>
    <InlineData("Query.141.vb", "Function DeleteLoker(", "CheckDeleteAuthorization", "MultiDeleteLokerWithSP")>
    <InlineData("Query.123.vb", "Function DeleteLotterySchedule(", "CheckDeleteAuthorization", "MultiDeleteLotteryScheduleWithSP")>
    <InlineData("Query.106.vb", "Function DeletePaymentMethode(", "CheckDeleteAuthorization", "MultiDeletePaymentMethodeWithSP")>
    <InlineData("Query.123.vb", "Function DeletePrize(", "CheckDeleteAuthorization", "MultiDeletePrizeWithSP")>
    <InlineData("Query.111.vb", "Function DeleteProductiomDepartment(", "CheckDeleteAuthorization", "MultiDeleteProductiomDepartmentWithSP")>
    <InlineData("Query.130.vb", "Function DeleteProductSerialNumber(", "CheckDeleteAuthorization", "MultiDeleteProductSerialNumberWithSP")>
    <InlineData("Query.141.vb", "Function DeleteProvince(", "CheckDeleteAuthorization", "MultiDeleteProvinceWithSP")>
    <InlineData("Query.142.vb", "Function DeleteQueueDepartment(", "CheckDeleteAuthorization", "MultiDeleteQueueDepartmentWithSP")>
    <InlineData("Query.141.vb", "Function DeleteRegion(", "CheckDeleteAuthorization", "MultiDeleteRegionWithSP")>
    <InlineData("Query.140.vb", "Function DeleteRoom(", "CheckDeleteAuthorization", "MultiDeleteRoomWithSP")>
    <InlineData("Query.104.vb", "Function DeleteSalesman(", "CheckDeleteAuthorization", "MultiDeleteSalesmanWithSP")>
    <InlineData("Query.105.vb", "Function DeleteSalesTeam(", "CheckDeleteAuthorization", "MultiDeleteSalesTeamWithSP")>
    <InlineData("Query.106.vb", "Function DeleteShipment(", "CheckDeleteAuthorization", "MultiDeleteShipmentWithSP")>
    <InlineData("Query.107.vb", "Function DeleteSupplierType(", "CheckDeleteAuthorization", "MultiDeleteSupplierTypeWithSP")>
    <InlineData("Query.104.vb", "Function DeleteSupplier(", "CheckDeleteAuthorization", "MultiDeleteSupplierWithSP")>
    <InlineData("Query.144.vb", "Function DeleteTable(", "CheckDeleteAuthorization", "MultiDeleteTableWithSP")>
    <InlineData("Query.105.vb", "Function DeleteTax(", "CheckDeleteAuthorization", "MultiDeleteTaxWithSP")>
    <InlineData("Query.142.vb", "Function DeleteTechnician(", "CheckDeleteAuthorization", "MultiDeleteTechnicianWithSP")>
    <InlineData("Query.106.vb", "Function DeleteTerm(", "CheckDeleteAuthorization", "MultiDeleteTermWithSP")>
    <InlineData("Query.144.vb", "Function DeleteTherapist(", "CheckDeleteAuthorization", "MultiDeleteTherapistWithSP")>
    <InlineData("Query.106.vb", "Function DeleteTransactionPointType(", "CheckDeleteAuthorization", "MultiDeleteTransactionPointTypeWihtSP")>
    <InlineData("Query.108.vb", "Function DeleteVoucherType(", "CheckDeleteAuthorization", "MultiDeleteVoucherTypeWithSP")>
    <InlineData("Query.105.vb", "Function DeleteWarehouse(", "CheckDeleteAuthorization", "MultiDeleteWarehouseWithSP")>
    Public Sub ListDeleteChecksWhatTheSingleDeleteChecksBeforeItDeletes(file As String, method As String, [until] As String, procedure As String)
        Dim source = IO.File.ReadAllText(Path.Combine(Mappings.Root, "001_ZENTAVIO", "src", "AlriVio", file))
        Dim start = source.IndexOf(method)
        Dim checks = source.Substring(start, source.IndexOf([until], start) - start)
        Dim counted = Regex.Matches(checks, "SelectRecord\(""\w+"", DbTable\.(\w+)").Cast(Of Match).
            Select(Function(m) CStr(GetType(ZENTAVIO.AlriVio.DbTable).GetField(m.Groups(1).Value).GetValue(Nothing))).ToList
        Dim edited = Regex.Match(checks, "\(\s*(?:ByVal\s+)?(\w+)\s+As").Groups(1).Value
        Dim fields = Regex.Matches(checks, "\b" & edited & "\.(\w+)").Cast(Of Match).Select(Function(m) m.Groups(1).Value).Distinct.ToList
        Assert.NotEmpty(fields)

        Dim statements = Procedures.Single(Function(p) p.ProcedureReference.Name.BaseIdentifier.Value = procedure).StatementList.Statements.OfType(Of BeginEndBlockStatement).Single.StatementList.Statements
        Dim before As New ScriptsTests.Collector
        For Each statement In statements.TakeWhile(Function(s) Not TypeOf s Is DeleteStatement)
            statement.Accept(before)
        Next
        Dim read = before.Fragments.OfType(Of NamedTableReference).Select(Function(t) t.SchemaObject.BaseIdentifier.Value).ToList
        For Each table In counted
            Assert.True(read.Contains(table, StringComparer.OrdinalIgnoreCase), $"{procedure} deletes before it reads {table}")
        Next
        Dim columns = before.Fragments.OfType(Of ColumnReferenceExpression).Where(Function(c) c.MultiPartIdentifier IsNot Nothing).Select(Function(c) c.MultiPartIdentifier.Identifiers.Last.Value).ToList
        For Each field In fields
            Assert.True(columns.Contains(field, StringComparer.OrdinalIgnoreCase), $"{procedure} deletes before it reads {field}")
        Next
        Assert.NotEmpty(before.Fragments.OfType(Of ReturnStatement))
    End Sub

    ''' <summary>
    ''' With @IsCommit a list delete refuses, before its first DELETE, a list holding a document that another user has
    ''' validated, as its single delete refuses it: under IF @IsCommit it reads HasValidate and ValidateBy against
    ''' @UserName and gives the single delete's message, its text and the document's columns it names.
    ''' </summary>
    <Theory>
    <InlineData("Query.230.vb", "Function DeleteSOWithSP(", "MultiDeleteSOWithSP")>
    <InlineData("Query.230.vb", "Function DeleteSalesWithSP(", "MultiDeleteSales")>
    <InlineData("Query.230.vb", "Function DeleteSalesReturnWithSP(", "MultiDeleteSalesReturnWithSP")>
    <InlineData("Query.231.vb", "Function DeletePurchaseWithSP(", "MultiDeletePurchase")>
    <InlineData("Query.231.vb", "Function DeletePurchaseReturnWithSP(", "MultiDeletePurchaseReturnWithSP")>
    <InlineData("Query.232.vb", "Function DeleteDOWithSP(", "MultiDeleteDOWithSP")>
    <InlineData("Query.232.vb", "Function DeleteSalesQuoatationWithSP(", "MultiDeleteSalesQuotationWithSP")>
    <InlineData("Query.235.vb", "Function DeletePOWithSP(", "MultiDeletePOWithSP")>
    <InlineData("Query.235.vb", "Function DeleteRIWithSP(", "MultiDeleteRIWithSP")>
    Public Sub ListDeleteRefusesWhatTheSingleDeleteRefusesAsValidatedByAnother(file As String, method As String, procedure As String)
        Dim text = ProceduresTests.Method(file, method)
        Assert.Matches("(\w+)\.HasValidate AndAlso (Not \1\.ValidateBy = |\1\.ValidateBy <> )_LoginUser\.UserName", text)
        Dim message = Regex.Match(text, "ErrorInfo\([\w.]+, (.*sudah divalidasi""), ErrorInfo\.ErrorType").Groups(1).Value

        Dim refusing = Statements(procedure).TakeWhile(Function(s) Not TypeOf s Is DeleteStatement).OfType(Of IfStatement).
            Where(Function(i) Inside(i.Predicate).OfType(Of VariableReference).Any(Function(v) v.Name = "@IsCommit")).SelectMany(Function(i) Inside(i.ThenStatement)).ToList
        Dim columns = refusing.OfType(Of ColumnReferenceExpression).Where(Function(c) c.MultiPartIdentifier IsNot Nothing).Select(Function(c) c.MultiPartIdentifier.Identifiers.Last.Value).ToList
        Dim texts = refusing.OfType(Of StringLiteral).Select(Function(l) l.Value).ToList
        For Each part In message.Split({" & "}, StringSplitOptions.None)
            If part.StartsWith("""") Then Assert.Contains(part.Trim(""""c), texts) Else Assert.Contains(part.Substring(part.IndexOf(".") + 1), columns)
        Next
        Assert.Contains("HasValidate", columns)
        Assert.Contains("ValidateBy", columns)
        Assert.Contains(refusing.OfType(Of VariableReference), Function(v) v.Name = "@UserName")
    End Sub

    ''' <summary>
    ''' A list delete deletes and takes back what its single delete does: each table the single delete deletes from
    ''' (AddDeleteQuery, or a DELETE it queues, also in a Delete… of its file that it hands the record, as
    ''' DeleteContactList) the procedure deletes from, naming the column whose value, or whose condition, the single
    ''' delete passes, and only with @IsCommit where the single delete does so only when IsCommit is True; it deletes
    ''' from no other table but the record's own (its last DELETE); and each count the single delete takes back
    ''' (AddIncrementUpdate, and UpdateParentAccount's balances above an account) it updates.
    ''' </summary>
    <Theory>
    <InlineData("Query.114.vb", "Function DeleteAccount(", "MultiDeleteAccountWithSP")>
    <InlineData("QueryMain.vb", "Function DeleteUser(", "MultiDeleteUserWithSP")>
    <InlineData("Query.143.vb", "Function DeleteServiceWorkOrder(", "MultiDeleteServiceWorkOrderWithSP")>
    <InlineData("Query.123.vb", "Function DeleteVoucher(", "MultiDeleteVoucherWithSP")>
    <InlineData("Query.105.vb", "Function DeleteHistoryPoint(", "MultiDeleteHistoryPointWithSP")>
    <InlineData("Query.108.vb", "Function DeleteTicket(", "MultiDeleteTicketWithSP")>
    <InlineData("Query.113.vb", "Function DeleteProduct(", "MultiDeleteProductWithSP")>
    <InlineData("Query.107.vb", "Function DeleteCustomer(", "MultiDeleteCustomerWithSP")>
    <InlineData("Query.104.vb", "Function DeleteSupplier(", "MultiDeleteSupplierWithSP")>
    <InlineData("Query.104.vb", "Function DeleteSalesman(", "MultiDeleteSalesmanWithSP")>
    <InlineData("Query.105.vb", "Function DeleteCollector(", "MultiDeleteCollectorWithSP")>
    <InlineData("Query.107.vb", "Function DeleteProspectiveCustomer(", "MultiDeleteProspectiveCustomerWithSP")>
    <InlineData("Query.110.vb", "Function DeleteCategory(", "MultiDeleteCategoryWithSP")>
    <InlineData("Query.100.vb", "Function DeleteSalesmanAttendance(", "MultiDeleteSalesmanAttendanceWithSP")>
    <InlineData("Query.140.vb", "Function DeleteRoom(", "MultiDeleteRoomWithSP")>
    <InlineData("Query.105.vb", "Function DeleteWarehouse(", "MultiDeleteWarehouseWithSP")>
    <InlineData("Query.130.vb", "Function DeleteProductSerialNumber(", "MultiDeleteProductSerialNumberWithSP")>
    <InlineData("Query.143.vb", "Function DeleteServiceHistory(", "MultiDeleteServiceHistoryWithSP")>
    Public Sub ListDeleteDeletesAndTakesBackWhatTheSingleDeleteDoes(file As String, method As String, procedure As String)
        Dim field = Function(type As Type, name As String) CStr(type.GetField(name).GetValue(Nothing))
        Dim expected As New List(Of String)
        Dim keys As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim updated As New List(Of String)
        Dim commitBlocks As New Stack(Of Boolean)
        Dim source = IO.File.ReadAllText(Path.Combine(Mappings.Root, "001_ZENTAVIO", "src", "AlriVio", file))
        Dim text = Regex.Replace(ProceduresTests.Method(file, method), "(?m)^\s*(Delete\w+)\(Edited\w+\)[ \t\r]*$",
            Function(c) If(source.Contains("Function " & c.Groups(1).Value & "("), ProceduresTests.Method(file, "Function " & c.Groups(1).Value & "("), c.Value))
        For Each line In text.Split(ControlChars.Lf).Select(Function(l) l.Trim).Where(Function(l) Not l.StartsWith("'"))
            If Regex.IsMatch(line, "^If\b.*\bThen$") Then commitBlocks.Push(Regex.IsMatch(line, "^If \(?IsCommit\)? Then$"))
            If line.StartsWith("End If") Then commitBlocks.Pop()
            Dim deleted = Regex.Match(line, "AddDeleteQuery\(DbTable\.(?<table>\w+), DbColumns\.\w+, .*\.(?<key>\w+)\)$|WHERE \{1\}=\{2\}"", DbTable\.(?<table>\w+), DbColumns\.(?<column>\w+),|" &
                                      "AddDeleteQuery\(DbTable\.(?<table>\w+), (?:DbColumns\.(?<column>\w+) &|\w+\)$)")
            If deleted.Success Then
                Dim table = field(GetType(ZENTAVIO.AlriVio.DbTable), deleted.Groups("table").Value)
                expected.Add(table & If(commitBlocks.Contains(True), " with @IsCommit", ""))
                If deleted.Groups("key").Success Then keys(table) = deleted.Groups("key").Value
                If deleted.Groups("column").Success Then keys(table) = field(GetType(ZENTAVIO.AlriVio.DbColumns), deleted.Groups("column").Value)
            End If
            For Each m As Match In Regex.Matches(line, "AddIncrementUpdate\(DbTable\.(\w+), DbColumns\.(\w+)|UpdateParentAccount\(")
                updated.Add(If(m.Groups(1).Success, field(GetType(ZENTAVIO.AlriVio.DbTable), m.Groups(1).Value) & "." & field(GetType(ZENTAVIO.AlriVio.DbColumns), m.Groups(2).Value),
                               ZENTAVIO.AlriVio.DbTable.Account & "." & ZENTAVIO.AlriVio.DbColumns.Balance))
            Next
        Next

        Dim body = Procedures.Single(Function(p) p.ProcedureReference.Name.BaseIdentifier.Value = procedure)
        Dim deletes = Inside(body).OfType(Of DeleteSpecification).ToList
        Dim withCommit = Inside(body).OfType(Of IfStatement).Where(Function(i) Inside(i.Predicate).OfType(Of VariableReference).Any(Function(v) v.Name = "@IsCommit")).
            SelectMany(Function(i) Inside(i.ThenStatement).OfType(Of DeleteSpecification)).ToList
        Dim found = deletes.Take(deletes.Count - 1).Select(Function(d) Name(d.Target) & If(withCommit.Contains(d), " with @IsCommit", ""))
        Assert.Equal(expected.OrderBy(Function(t) t, StringComparer.OrdinalIgnoreCase), found.OrderBy(Function(t) t, StringComparer.OrdinalIgnoreCase), StringComparer.OrdinalIgnoreCase)
        For Each key In keys
            Dim columns = Inside(deletes.First(Function(d) String.Equals(Name(d.Target), key.Key, StringComparison.OrdinalIgnoreCase))).OfType(Of ColumnReferenceExpression)
            Assert.True(columns.Any(Function(c) String.Equals(c.MultiPartIdentifier.Identifiers.Last.Value, key.Value, StringComparison.OrdinalIgnoreCase)), $"{procedure} deletes {key.Key} by another column than {key.Value}")
        Next
        Dim sets = Inside(body).OfType(Of UpdateSpecification).SelectMany(Function(u) u.SetClauses.OfType(Of AssignmentSetClause).
            Select(Function(c) Name(u.Target) & "." & c.Column.MultiPartIdentifier.Identifiers.Last.Value)).ToList
        For Each column In updated
            Assert.True(sets.Contains(column, StringComparer.OrdinalIgnoreCase), $"{procedure} takes back no {column}")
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

    ''' <summary>A method of 001_ZENTAVIO's AlriVio folder, from its name to its End Function.</summary>
    Private Shared Function Method(file As String, name As String) As String
        Dim source = IO.File.ReadAllText(Path.Combine(Mappings.Root, "001_ZENTAVIO", "src", "AlriVio", file))
        Dim start = source.IndexOf(name)
        Return source.Substring(start, source.IndexOf("End Function", start) - start)
    End Function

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
