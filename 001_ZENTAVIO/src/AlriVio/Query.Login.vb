' Signs a user in through a single stored-procedure call and caches everything that call returns
' in fields of the partial Query class: the user, the role, company profile, modules, settings,
' reports, accounts and the per-role permission rows. It then turns those permission rows into
' ready-made SQL condition fragments (such as _BranchIn, _ProductIn, _AccountIn), which other
' queries can append to their WHERE clauses. Those fragments and cached lists reflect the last
' call to Login that got past the user checks, so Login has to run before any query that relies on
' them. Two helpers load products and product units for a list of product numbers by building a
' quoted IN list.
Imports System.Text
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    'Filter role

    Public Function Login(UserName As String, _
                          Password As String) As Boolean
        ' One stored-procedure call returns a mixed list of entity objects, and every field below
        ' is filled by picking items of one type out of it with OfType. Nothing here queries the
        ' database again except GetServerDateTime for the expiry check.
        Dim TheReturn As List(Of Object) = Me.SelectLoadDetailUsingSP(Query.EnumSelectStoreProcedure.Login, UserName, Password)
        ' If the procedure returned no User row, the login fails before any other cached field is
        ' touched.
        Dim me_LoginUser As User = TheReturn.OfType(Of User).FirstOrDefault
        If Not me_LoginUser Is Nothing Then
            'Check User IsSuspended in Query.Login()
            _LoginUser = me_LoginUser
            If _LoginUser.IsSuspended Then Return False
            If _LoginUser.ExpiredDate IsNot Nothing Then
                ' Only the date parts are compared, and the server's clock is used rather than the
                ' local one. With ExpiredDate on the 10th, a login at 23:59 on the 10th passes,
                ' while any time on the 11th returns False.
                If Me.GetServerDateTime.Date > _LoginUser.ExpiredDate.Value.Date Then Return False
            End If
        Else
            Return False 'Laporkan Password Salah
        End If

        ' FirstOrDefault gives Nothing if no Role row came back. The filter code further down
        ' reads _LoginRole.IsAllRole and other members with no null check, so the procedure must
        ' return a Role whenever it returns a User.
        _LoginRole = TheReturn.OfType(Of Role).FirstOrDefault
        _LoginRoleOtherSetting = TheReturn.OfType(Of RoleOtherSetting).ToList
        _TheCompanyProfile = TheReturn.OfType(Of CompanyProfile).FirstOrDefault
        _AllModule = TheReturn.OfType(Of [Module]).ToList
        _AllOtherModule = TheReturn.OfType(Of OtherModule).ToList
        _AllSettings = TheReturn.OfType(Of Setting).ToList
        _AllCustomSettings = TheReturn.OfType(Of CustomSetting).ToList
        _AllInvoiceTemplate = TheReturn.OfType(Of InvoiceTemplate).ToList
        _AllCustomModule = TheReturn.OfType(Of CustomModule).ToList
        _AllCustomOtherModule = TheReturn.OfType(Of CustomOtherModule).ToList
        _AllAccount = TheReturn.OfType(Of Account).ToList
        _AllReport = TheReturn.OfType(Of Report).ToList
        _AllCustomReport = TheReturn.OfType(Of CustomReport).ToList

        'Select Role 
        Dim AddOnTable As String = " WHERE " & _
                     DbColumns.RoleNo & "=" & _LoginUser.RoleNo & ";"
        ' {0} is filled with a table name by each String.Format below, giving one "SELECT * FROM
        ' <table> WHERE <RoleNo column>=<RoleNo>;" statement per table.
        Dim SQLStr As String = "SELECT * FROM {0} " & AddOnTable
        Dim SQLStrBuilder As New StringBuilder

        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleCustomModule))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleCustomOtherModule))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleCustomReport))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleReport))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleReportCategory))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleModule))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleOtherModule))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleCustomer))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleCustomerType))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleSupplier))

        ' These role lists are read from the result of the login procedure (TheReturn), not from
        ' the statements just built in SQLStrBuilder.
        _LoginRoleCustomModule = TheReturn.OfType(Of RoleCustomModule).ToList
        _LoginRoleCustomOtherModule = TheReturn.OfType(Of RoleCustomOtherModule).ToList
        _LoginCustomReport = TheReturn.OfType(Of RoleCustomReport).ToList
        _LoginReport = TheReturn.OfType(Of RoleReport).ToList
        _LoginReportCategory = TheReturn.OfType(Of RoleReportCategory).ToList
        _LoginRoleModule = TheReturn.OfType(Of RoleModule).ToList
        _LoginRoleOtherModule = TheReturn.OfType(Of RoleOtherModule).ToList
        _LoginRoleCustomer = TheReturn.OfType(Of RoleCustomer).ToList
        _LoginRoleCustomerType = TheReturn.OfType(Of RoleCustomerType).ToList
        _LoginRoleSupplier = TheReturn.OfType(Of RoleSupplier).ToList


        ' Clear empties the builder, so after this line it holds only the second batch of
        ' statements.
        SQLStrBuilder.Clear()
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleSupplier))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleSupplierType))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleProduct))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleCategory))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleChat))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleAccount))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleAccountType))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleAccountAuthorization))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleAccountVerification))
        SQLStrBuilder.Append(String.Format(SQLStr, DbTable.RoleKitchenCategory))

        ' _LoginRoleSupplier was already set from TheReturn above, and this assignment gives it
        ' the same contents again.
        _LoginRoleSupplier = TheReturn.OfType(Of RoleSupplier).ToList
        _LoginRoleSupplierType = TheReturn.OfType(Of RoleSupplierType).ToList
        _LoginRoleProduct = TheReturn.OfType(Of RoleProduct).ToList
        _LoginRoleCategory = TheReturn.OfType(Of RoleCategory).ToList
        _LoginRoleChat = TheReturn.OfType(Of RoleChat).ToList
        _LoginRoleAccount = TheReturn.OfType(Of RoleAccount).ToList
        _LoginRoleAccountType = TheReturn.OfType(Of RoleAccountType).ToList
        _LoginRoleAccountAuithorization = TheReturn.OfType(Of RoleAccountAuthorization).ToList
        _LoginRoleAccountVerification = TheReturn.OfType(Of RoleAccountVerification).ToList
        _LoginRoleKitchenCategory = TheReturn.OfType(Of RoleKitchenCategory).ToList
        _LoginRoleReminder = TheReturn.OfType(Of RoleReminder).ToList

        _LoginAdvanceReport = TheReturn.OfType(Of RoleAdvanceReport).ToList
        _LoginBranch = TheReturn.OfType(Of RoleBranch).ToList

        _AllAllowedRole = TheReturn.OfType(Of AllowedRole).ToList

        'Filter Role ='init('1,2,3');
        If Not _LoginRole.IsAllRole Then
            ' When the role is limited but has no allowed roles, the IN list becomes a single
            ' empty literal, In (''), instead of an empty In () list.
            Dim AllAllowedRoleStr As String = "''"

            If _AllAllowedRole IsNot Nothing AndAlso _AllAllowedRole.Count > 0 Then
                Dim AllAllowedRole As IEnumerable(Of String) = From TempStr As AllowedRole In _AllAllowedRole Select TempStr.AllowedRoleNo
                ' AllowedRoleNo values are joined without quotes, so they are inserted as bare
                ' values; for example 1, 2 and 3 give "<Roles>.<RoleNo> In (1,2,3)".
                AllAllowedRoleStr = String.Join(",", AllAllowedRole.ToArray)
            End If
            ' An empty _FilterAllowedRoleIN means no role filter at all. Consumers therefore have
            ' to check for an empty string before adding it to a WHERE clause.
            _FilterAllowedRoleIN = " " & DbTable.Roles & "." & DbColumns.RoleNo & " In (" & AllAllowedRoleStr & ")"
        Else
            _FilterAllowedRoleIN = ""
        End If

        'Default Form Show All Advance Report 
        If Not _LoginRole.ShowAllAdvanceReport Then
            ' Unlike the allowed-role filter, an empty list here produces no filter at all rather
            ' than an empty-literal IN list.
            If _LoginAdvanceReport.Count > 0 Then
                Dim AllAdvanceReportNoStr As String = ""
                Dim AllAdvanceReportNo As IEnumerable(Of String) = From TempStr As RoleAdvanceReport In _LoginAdvanceReport Select TempStr.AdvanceReportNo
                AllAdvanceReportNoStr = String.Join(",", AllAdvanceReportNo.ToArray)
                _AdvanceReportIn = " " & DbTable.AdvanceReport & "." & DbColumns.AdvanceReportNo & " In (" & AllAdvanceReportNoStr & ")"
            Else 'Tampilkan Semua jika Allowed Role kosong
                _AdvanceReportIn = ""
            End If
        Else
            _AdvanceReportIn = ""
        End If

        'Default Form Show All Branch 
        If _LoginRole.FilterSalesMethodNo = EnumFilterSalesMethod.Branch Then
            ' The sales branch filter is applied only when the role's method is Branch and at
            ' least one branch is assigned. With no branch rows the filter stays empty, so nothing
            ' is restricted.
            If _LoginBranch.Count > 0 Then
                Dim AllBranchStr As String = ""
                Dim AllBranch As IEnumerable(Of String) = From TempStr As RoleBranch In _LoginBranch Select TempStr.BranchNo
                AllBranchStr = String.Join(",", AllBranch.ToArray)
                ' The same branch list feeds two fragments, one qualified by the Branch table and
                ' one by the Sales table, so the list can be used on either table's BranchNo.
                ' Branches 1 and 3 give "... In (1,3)" for both.
                _BranchIn = " " & DbTable.Branch & "." & DbColumns.BranchNo & " In (" & AllBranchStr & ")"
                _SalesBranchIn = " " & DbTable.Sales & "." & DbColumns.BranchNo & " In (" & AllBranchStr & ")"
            Else
                _BranchIn = ""
                _SalesBranchIn = ""
            End If
        Else
            _BranchIn = ""
            _SalesBranchIn = ""
        End If

        If _LoginRole.FilterJVMethodNo = EnumFilterJVMethod.Branch Then
            Dim AllBranchStr As String = ""
            Dim AllBranch As IEnumerable(Of String) = From TempStr As RoleBranch In _LoginBranch Select TempStr.BranchNo
            AllBranchStr = String.Join(",", AllBranch.ToArray)
            ' For journal vouchers, no assigned branch gives In ('') rather than an empty string,
            ' so the filter stays in force. This differs from the sales branch filter above, which
            ' falls back to no filter.
            If AllBranchStr = "" Then AllBranchStr = "''"
            ' The single branch list is applied to three tables: journal vouchers, other deposits
            ' and other payments.
            _JVBranchIn = " " & DbTable.JournalVoucher & "." & DbColumns.BranchNo & " In (" & AllBranchStr & ")"
            _OtherDepositBranchIn = " " & DbTable.OtherDeposits & "." & DbColumns.BranchNo & " In (" & AllBranchStr & ")"
            _OtherPaymentBranchIn = " " & DbTable.OtherPayments & "." & DbColumns.BranchNo & " In (" & AllBranchStr & ")"
        Else
            _JVBranchIn = ""
            _OtherDepositBranchIn = ""
            _OtherPaymentBranchIn = ""
        End If

        ' The report, category and custom-report filters read through the LoginReport,
        ' LoginReportCategory and LoginCustomReport members rather than the underscore fields
        ' assigned above.
        If LoginReport.Count > 0 Then
            Dim AllReportNoStr As String = ""
            Dim AllReportNo As IEnumerable(Of String) = From TempStr As RoleReport In LoginReport Select TempStr.ReportNo
            AllReportNoStr = String.Join(",", AllReportNo.ToArray)
            _ReportIn = " " & DbTable.Report & "." & DbColumns.ReportNo & " In (" & AllReportNoStr & ")"
        Else
            _ReportIn = ""
        End If

        If LoginReportCategory.Count > 0 Then
            Dim AllReportCategoryStr As String = ""
            Dim AllReportCategory As IEnumerable(Of String) = From TempStr As RoleReportCategory In LoginReportCategory Select TempStr.ReportCategoryNo
            AllReportCategoryStr = String.Join(",", AllReportCategory.ToArray)
            _ReportCategoryIn = " " & DbTable.ReportCategory & "." & DbColumns.ReportCategoryNo & " In (" & AllReportCategoryStr & ")"
        Else
            _ReportCategoryIn = ""
        End If

        If LoginCustomReport.Count > 0 Then
            Dim AllCustomReportNoStr As String = ""
            Dim AllCustomReportNo As IEnumerable(Of String) = From TempStr As RoleCustomReport In LoginCustomReport Select TempStr.ReportNo
            AllCustomReportNoStr = String.Join(",", AllCustomReportNo.ToArray)
            _CustomReportIn = " " & DbTable.CustomReport & "." & DbColumns.ReportNo & " In (" & AllCustomReportNoStr & ")"
        Else
            _CustomReportIn = ""
        End If

        If LoginRoleCategory.Count > 0 Then
            Dim AllCategoryNoStr As String = ""
            Dim AllCategoryNo As IEnumerable(Of String) = From TempStr As RoleCategory In LoginRoleCategory Select TempStr.CategoryNo
            AllCategoryNoStr = String.Join(",", AllCategoryNo.ToArray)
            ' Products with a NULL category always pass the category filter; only products that
            ' have a category must be in the role's list. Categories 4 and 7 give "
            ' (<Product>.<CategoryNo> IS NULL OR <Product>.<CategoryNo> In (4,7))".
            _CategoryIn = " (" & DbTable.Product & "." & DbColumns.CategoryNo & " IS NULL OR " & DbTable.Product & "." & DbColumns.CategoryNo & " In (" & AllCategoryNoStr & "))"
        Else
            _CategoryIn = ""
        End If

        If LoginRoleKitchenCategory.Count > 0 Then
            Dim AllKitchenCategoryNoStr As String = ""
            Dim AllKitchenCategoryNo As IEnumerable(Of String) = From TempStr As RoleKitchenCategory In LoginRoleKitchenCategory Select TempStr.CategoryNo
            AllKitchenCategoryNoStr = String.Join(",", AllKitchenCategoryNo.ToArray)
            ' Unlike _CategoryIn, the kitchen filter has no IS NULL branch, so products without a
            ' category are left out.
            _KitchenCategoryIn = " (" & DbTable.Product & "." & DbColumns.CategoryNo & " In (" & AllKitchenCategoryNoStr & "))"
        Else
            _KitchenCategoryIn = ""
        End If

        If LoginRoleProduct.Count > 0 Then
            Dim AllProductNoStr As String = ""
            Dim AllProductNo As IEnumerable(Of String) = From TempStr As RoleProduct In LoginRoleProduct Select TempStr.ProductNo
            ' Product numbers are joined with "','" and then wrapped in outer quotes, which makes
            ' each one a string literal: "P1" and "P2" give "In ('P1','P2')". Quote characters
            ' inside the values are not doubled here, unlike in SelectProductsFromSource.
            AllProductNoStr = String.Join("','", AllProductNo.ToArray)
            _ProductIn = " " & DbTable.Product & "." & DbColumns.ProductNo & " In ('" & AllProductNoStr & "')"
        Else
            _ProductIn = ""
        End If

        If LoginRoleSupplier.Count > 0 Then
            Dim AllSupplierNoStr As String = ""
            Dim AllSupplierNo As IEnumerable(Of String) = From TempStr As RoleSupplier In LoginRoleSupplier Select TempStr.SupplierNo
            AllSupplierNoStr = String.Join("','", AllSupplierNo.ToArray)
            _SupplierIn = " " & DbTable.Supplier & "." & DbColumns.SupplierNo & " In ('" & AllSupplierNoStr & "')"
        Else
            _SupplierIn = ""
        End If

        If LoginRoleSupplierType.Count > 0 Then
            Dim AllSupplierTypeNoStr As String = ""
            Dim AllSupplierTypeNo As IEnumerable(Of String) = From TempStr As RoleSupplierType In LoginRoleSupplierType Select TempStr.SupplierTypeNo
            AllSupplierTypeNoStr = String.Join(",", AllSupplierTypeNo.ToArray)
            ' The supplier-type fragment has no table prefix, so it depends on the consuming query
            ' having a single unambiguous SupplierTypeNo column. The same applies to
            ' CustomerTypeNo below.
            _SupplierTypeIn = " " & DbColumns.SupplierTypeNo & " In (" & AllSupplierTypeNoStr & ")"
        Else
            _SupplierTypeIn = ""
        End If

        If LoginRoleCustomer.Count > 0 Then
            Dim AllCustomerNoStr As String = ""
            Dim AllCustomerNo As IEnumerable(Of String) = From TempStr As RoleCustomer In LoginRoleCustomer Select TempStr.CustomerNo
            AllCustomerNoStr = String.Join("','", AllCustomerNo.ToArray)
            _CustomerIn = " " & DbTable.Customer & "." & DbColumns.CustomerNo & " In ('" & AllCustomerNoStr & "')"
        Else
            _CustomerIn = ""
        End If

        If LoginRoleCustomerType.Count > 0 Then
            Dim AllCustomerTypeNoStr As String = ""
            Dim AllCustomerTypeNo As IEnumerable(Of String) = From TempStr As RoleCustomerType In LoginRoleCustomerType Select TempStr.CustomerTypeNo
            AllCustomerTypeNoStr = String.Join(",", AllCustomerTypeNo.ToArray)
            _CustomerTypeIn = " " & DbColumns.CustomerTypeNo & " In (" & AllCustomerTypeNoStr & ")"
        Else
            _CustomerTypeIn = ""
        End If

        If LoginRoleAccount.Count > 0 Then
            Dim AllAccountNoStr As String = ""
            Dim AllAccountNo As IEnumerable(Of String) = From TempStr As RoleAccount In LoginRoleAccount Select TempStr.AccountNo
            AllAccountNoStr = String.Join("','", AllAccountNo.ToArray)
            _AccountIn = " " & DbTable.Account & "." & DbColumns.AccountNo & " In ('" & AllAccountNoStr & "')"
        Else
            _AccountIn = ""
        End If

        ' This repeats the _AccountIn block above with the same inputs, so the resulting value is
        ' identical.
        If LoginRoleAccount.Count > 0 Then
            Dim AllAccountNoStr As String = ""
            Dim AllAccountNo As IEnumerable(Of String) = From TempStr As RoleAccount In LoginRoleAccount Select TempStr.AccountNo
            AllAccountNoStr = String.Join("','", AllAccountNo.ToArray)
            _AccountIn = " " & DbTable.Account & "." & DbColumns.AccountNo & " In ('" & AllAccountNoStr & "')"
        Else
            _AccountIn = ""
        End If

        If LoginRoleAccountType.Count > 0 Then
            Dim AllAccountTypeNoStr As String = ""
            Dim AllAccountTypeNo As IEnumerable(Of String) = From TempStr As RoleAccountType In LoginRoleAccountType Select TempStr.AccountTypeNo
            AllAccountTypeNoStr = String.Join(",", AllAccountTypeNo.ToArray)
            _AccountTypeIn = " " & DbTable.Account & "." & DbColumns.AccountTypeNo & " In (" & AllAccountTypeNoStr & ")"
        Else
            _AccountTypeIn = ""
        End If

        ' The logged-in user's name is copied onto LogUser, and the object is then assigned back
        ' through Me.LogUser.
        LogUser.UserName = LoginUser.UserName

        Me.LogUser = LogUser


        ' A null or blank default warehouse leaves _DefaultPOSWarehouse unchanged, so it keeps
        ' whatever value it held before this call. Likewise, a null DefaultAreaNo leaves
        ' _DefaultAreaNo unchanged.
        If Not _LoginRole.DefaultWarehouseNo Is Nothing AndAlso Not _LoginRole.DefaultWarehouseNo.Trim = "" Then _DefaultPOSWarehouse = _LoginRole.DefaultWarehouseNo
        If Not _LoginRole.DefaultAreaNo Is Nothing Then _DefaultAreaNo = _LoginRole.DefaultAreaNo.Value

        ' True is reached only after every fragment above has been rebuilt. The early False
        ' returns leave all of them as they were before the call.
        Return True

    End Function

    Public Function SelectProductsFromSource(ByVal ProductNo() As String) As List(Of Product)
        Dim TheProductNoStr As String = ""
        ' Each number becomes a quoted SQL literal: Nothing turns into an empty string and single
        ' quotes are doubled. {"A1", "B'2"} gives " IN ('A1','B''2')", while an empty array gives
        ' " IN ('')".
        TheProductNoStr = String.Join("','", ProductNo.Select(Function(TheNo) If(TheNo, "").Replace("'", "''")))
        TheProductNoStr = " IN ('" & TheProductNoStr & "')"

        ' The condition is passed as "<ProductNo column> IN (...)" with -1 and _XLOCK as the other
        ' arguments. The unit query below passes an empty string in that last position instead.
        Return Me.SelectTable(Of Product)(DbColumns.ProductNo & TheProductNoStr, -1, _XLOCK)
    End Function

    Public Function SelectProductsUnitFromSource(ByVal ProductNo() As String) As List(Of ProductUnit)
        Dim TheProductNoStr As String = ""
        TheProductNoStr = String.Join("','", ProductNo.Select(Function(TheNo) If(TheNo, "").Replace("'", "''")))
        TheProductNoStr = " IN ('" & TheProductNoStr & "')"

        ' The condition is built the same way as for products, so a given array selects units by
        ' exactly the same product numbers.
        Return Me.SelectTable(Of ProductUnit)(DbColumns.ProductNo & TheProductNoStr, -1, "")
    End Function

End Class
End Namespace
