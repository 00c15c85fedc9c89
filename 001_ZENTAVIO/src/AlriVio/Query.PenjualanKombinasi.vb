' Builds and runs SQL text for sales and purchase detail reports, with and without combination
' rows, filtered by lists of customers, salesmen, warehouses, regions, currencies, suppliers and
' products, a product ID pattern and an optional date range. Each method turns a list into a
' quoted IN (...) list and appends it to one filter string, directly or through PutAndOrWhere. The
' finished filter, usually ending in an ORDER BY, goes to CrossJoinCompanyProfile with a select
' type, and the SQL it returns is run by Fill as plain command text. No state is kept between
' calls.
Imports IxroRel.AdoNetOOP
Imports System.Data.Common

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Other Special People Query"

#Region "Report"

#Region "Combination Report"

    ''' <summary>
    ''' Combination sales detail report for a set of customers. An empty customer list yields no
    ''' rows, unlike the multi-filter methods below, where an empty list means no restriction.
    ''' </summary>
    Public Function CreateLaporanPenjualanDetailKombinasiByCustomerReport( _
FromDate As Date?, Todate As Date?, Customers As List(Of Customer)) As DataTable

        Dim customerFilter As String = ""

        ' When the list is empty, a new DataTable with no columns is returned and no query is run,
        ' so callers must not expect the report's schema in that case.
        If Customers.Count > 0 Then
            ' Single quotes in each key are doubled so that the value stays inside its quoted
            ' literal. For example, customers C01 and O'Neil become " IN ('C01','O''Neil')" after
            ' the join and wrap below.
            Dim SupplierFilter As IEnumerable(Of String) = From c In Customers
                                                           Select Replace(c.CustomerNo, "'", "''")

            customerFilter = String.Join("','", SupplierFilter.ToArray())
            customerFilter = " IN ('" & customerFilter & "')"
        Else
            Return New DataTable
        End If

        ' The customer condition and the quantity condition are joined here with plain AND,
        ' without PutAndOrWhere. Rows are kept only when the combination quantity is positive or
        ' NULL, so rows with a zero or negative combination quantity are dropped.
        Dim basicFilter As String = " WHERE " & DbTable.Sales & "." & DbColumns.CustomerNo & customerFilter & " AND ( " & _
           DbTable.SalesDetailCombination & "." & DbColumns.Qty & " > 0 OR " & _
           DbTable.SalesDetailCombination & "." & DbColumns.Qty & " IS NULL ) "


        ' Both date bounds use >= and <=, so the range includes its end dates. Each date is
        ' written as a quoted literal in MySettings.InternationalDateFormat. Todate is only read
        ' inside this branch.
        If FromDate IsNot Nothing Then
            basicFilter += " AND " & DbColumns.SalesDate & ">='" & _
            FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & _
            DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            ' With no FromDate, the filter is left as it is and every date is included.
            basicFilter = basicFilter
        End If


        ' The ORDER BY travels inside the filter string, so it has to be the last thing appended.
        ' Any condition added after this point would land behind the ORDER BY.
        basicFilter += " ORDER BY " & DbColumns.SalesNo & " , " & DbColumns.SalesDate

        ' The select type names the combination view. CrossJoinCompanyProfile combines it with
        ' this filter into the full SQL text.
        Dim Query As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesDetailWithCombinationView, basicFilter, Nothing)


        ' Fill runs the built text as CommandType.Text with no parameter collection. All values
        ' are already embedded in the string.
        Return Fill(CommandType.Text, Query, Nothing, True)

    End Function

    ''' <summary>
    ''' Same steps as the customer version above, but the rows are restricted by the salesman number
    ''' on the Sales table.
    ''' </summary>
    Public Function CreateLaporanPenjualanDetailKombinasiBySalesmanReport( _
FromDate As Date?, Todate As Date?, Salesman As List(Of Salesman)) As DataTable

        Dim salesmanFilter As String = ""

        ' An empty salesman list returns an empty DataTable with no columns instead of an
        ' unfiltered report.
        If Salesman.Count > 0 Then
            Dim SalesmanNoFilter As IEnumerable(Of String) = From sm In Salesman
                                                             Select Replace(sm.SalesmanNo, "'", "''")

            salesmanFilter = String.Join("','", SalesmanNoFilter.ToArray())
            salesmanFilter = " IN ('" & salesmanFilter & "')"

        Else
            Return New DataTable
        End If

        ' The salesman test applies to the sale header. Every detail row of a matching sale passes
        ' it, subject to the quantity test on the combination rows.
        Dim basicFilter As String = " WHERE " & DbTable.Sales & "." & DbColumns.SalesmanNo & salesmanFilter & " AND ( " & _
            DbTable.SalesDetailCombination & "." & DbColumns.Qty & " > 0 OR " & _
            DbTable.SalesDetailCombination & "." & DbColumns.Qty & " IS NULL ) "


        ' Inclusive date range in the same format as the other reports. Todate is needed whenever
        ' FromDate is given.
        If FromDate IsNot Nothing Then
            basicFilter += " AND " & DbColumns.SalesDate & ">='" & _
            FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & _
            DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            basicFilter = basicFilter
        End If


        basicFilter += " ORDER BY " & DbColumns.SalesNo & " , " & DbColumns.SalesDate

        Dim Query As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesDetailWithCombinationView, basicFilter, Nothing)


        Return Fill(CommandType.Text, Query, Nothing, True)

    End Function

    ''' <summary>
    ''' Same steps as the customer and salesman versions, but the warehouse test is on the
    ''' SalesDetail table. Rows are therefore kept or dropped per detail line, not per whole sale.
    ''' </summary>
    Public Function CreateLaporanPenjualanDetailKombinasiByWareHouseReport( _
FromDate As Date?, Todate As Date?, WareHouse As List(Of Warehouse)) As DataTable

        Dim warehouseFilter As String = ""

        If WareHouse.Count > 0 Then
            ' The query variable reuses the name from the salesman method but holds warehouse
            ' numbers. Quotes are doubled in the same way.
            Dim SalesmanNoFilter As IEnumerable(Of String) = From wh In WareHouse
                                                             Select Replace(wh.WarehouseNo, "'", "''")

            warehouseFilter = String.Join("','", SalesmanNoFilter.ToArray())
            warehouseFilter = " IN ('" & warehouseFilter & "')"

        Else
            Return New DataTable
        End If

        ' The warehouse IN list and the combination quantity test are joined with plain AND inside
        ' a single WHERE.
        Dim basicFilter As String = " WHERE " & DbTable.SalesDetail & "." & DbColumns.WarehouseNo & warehouseFilter & " AND ( " & _
            DbTable.SalesDetailCombination & "." & DbColumns.Qty & " > 0 OR " & _
            DbTable.SalesDetailCombination & "." & DbColumns.Qty & " IS NULL ) "


        If FromDate IsNot Nothing Then
            basicFilter += " AND " & DbColumns.SalesDate & ">='" & _
            FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & _
            DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            basicFilter = basicFilter
        End If


        ' Same ordering as the other combination reports: by sales number, then by sales date.
        basicFilter += " ORDER BY " & DbColumns.SalesNo & " , " & DbColumns.SalesDate

        Dim Query As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesDetailWithCombinationView, basicFilter, Nothing)


        Return Fill(CommandType.Text, Query, Nothing, True)

    End Function


    ''' <summary>
    ''' Multi-filter combination sales report. Each list that is Nothing or empty adds no condition,
    ''' so passing nothing at all returns every row with a positive or NULL combination quantity.
    ''' Every condition that is added narrows the result further.
    ''' </summary>
    Public Function CreateLaporanPenjualanDetailKombinasiReportMultiFilter( _
FromDate As Date?, Todate As Date?, WareHouse As List(Of Warehouse), Salesman As List(Of Salesman), Customers As List(Of Customer), Product As List(Of Product), ProductID As String) As DataTable
        ' The filter already starts with a WHERE clause holding the quantity test, so every later
        ' condition is added through PutAndOrWhere onto an existing WHERE.
        Dim innerFilter As String = " WHERE ( " & _
            DbTable.SalesDetailCombination & "." & DbColumns.Qty & " > 0 OR " & _
            DbTable.SalesDetailCombination & "." & DbColumns.Qty & " IS NULL ) "


        'Contains ProductID filter
        If ProductID IsNot Nothing AndAlso ProductID.Trim <> "" Then
            ' A "?" in the pattern becomes the SQL single-character wildcard "_" and is not
            ' wrapped in "%", so the pattern must match the whole product ID. For example, "AB?1"
            ' becomes "AB_1" and matches AB01 but not XAB01. Without a "?", "AB" becomes "%AB%"
            ' and matches any ID containing AB.
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If

            ' Quote doubling runs after the wildcard step. The % and _ inserted above reach LIKE
            ' unchanged, while a literal quote typed by the user becomes ''.
            Dim productIDFilter As String = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            innerFilter = PutAndOrWhere(innerFilter, productIDFilter)
        End If

        Dim criteria As String = ""
        ' A list that is Nothing or empty leaves criteria empty, and the check below then skips
        ' this filter.
        If WareHouse IsNot Nothing AndAlso WareHouse.Count > 0 Then
            Dim Warehousefilter As IEnumerable(Of String) = _
                From c In WareHouse
                Select Replace(c.WarehouseNo, "'", "''")

            criteria = String.Join("','", Warehousefilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        If criteria <> "" Then
            ' The warehouse condition is matched against the detail line's warehouse.
            innerFilter = PutAndOrWhere(innerFilter, DbTable.SalesDetail & "." & DbColumns.WarehouseNo & criteria)
        End If

        ' The criteria variable is shared by all list filters, so it is cleared before each one.
        ' Otherwise an empty list would reuse the previous list's IN clause against a different
        ' column.
        criteria = ""

        If Salesman IsNot Nothing AndAlso Salesman.Count > 0 Then

            Dim salesmannofilter As IEnumerable(Of String) = _
                From c In Salesman
                Select Replace(c.SalesmanNo, "'", "''")

            criteria = String.Join("','", salesmannofilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        ' Trim makes no difference here, because a non-empty criteria always starts with " IN (".
        If criteria.Trim <> "" Then
            innerFilter = PutAndOrWhere(innerFilter,
                                        DbTable.Sales & "." & DbColumns.SalesmanNo & criteria)
        End If


        criteria = ""

        ' The customer keys are quoted and joined the same way as the other lists and matched
        ' against the Sales header's customer number.
        If Customers IsNot Nothing AndAlso Customers.Count > 0 Then

            Dim supplierfilter As IEnumerable(Of String) = _
                From c In Customers
                Select Replace(c.CustomerNo, "'", "''")

            criteria = String.Join("','", supplierfilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        If criteria.Trim <> "" Then
            innerFilter = PutAndOrWhere(innerFilter,
                                        DbTable.Sales & "." & DbColumns.CustomerNo & criteria)
        End If

        criteria = ""

        If Product IsNot Nothing AndAlso Product.Count > 0 Then

            ' ProdID only names the projected string. The values come from each product's
            ' ProductID with quotes doubled.
            Dim Productfilter As IEnumerable(Of String) = _
                From c In Product
                Select ProdID = Replace(c.ProductID, "'", "''")

            criteria = String.Join("','", Productfilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        If criteria.Trim <> "" Then
            ' The product list is compared against SalesDetail.ProductNo.
            innerFilter = PutAndOrWhere(innerFilter,
                                        DbTable.SalesDetail & "." & DbColumns.ProductNo & criteria)
        End If


        ' The whole date range is passed to PutAndOrWhere as a single condition containing its own
        ' AND. It is added after all the list filters.
        If FromDate IsNot Nothing Then
            innerFilter = PutAndOrWhere(innerFilter, DbColumns.SalesDate & ">='" & _
            FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & _
            DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            innerFilter = innerFilter
        End If

        ' The ORDER BY is appended only after every WHERE condition is in place.
        innerFilter += " ORDER BY " & DbColumns.SalesNo & " , " & DbColumns.SalesDate

        ' Same combination view as the single-list reports, so all of these share one result
        ' layout.
        Dim Query As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesDetailWithCombinationView, innerFilter, Nothing)

        Return Fill(CommandType.Text, Query, Nothing, True)

    End Function

    ''' <summary>
    ''' Sales report filtered by customer region, salesman, customer and customer currency. The
    ''' filter starts empty, with no quantity test and no ORDER BY appended, so the row order
    ''' depends on CrossJoinCompanyProfile and the database.
    ''' </summary>
    Public Function CreatePenjualanMultiFilterReport(FromDate As Date?, Todate As Date?, Region As List(Of Region), Salesman As List(Of Salesman), Customers As List(Of Customer), Currency As List(Of Currency)) As DataTable
        Dim basicFilter As String = ""
        Dim criteria As String = ""
        ' A list that is Nothing or empty adds no condition. When every list is empty and there is
        ' no FromDate, an empty filter string is passed on.
        If Region IsNot Nothing AndAlso Region.Count > 0 Then

            Dim regionFilter As IEnumerable(Of String) = _
                From c In Region
                Select Replace(c.RegionNo, "'", "''")

            criteria = String.Join("','", regionFilter.ToArray())
            criteria = " IN ('" & criteria & "')"

        Else
        End If

        If criteria <> "" Then
            ' Region is read from the Customer table. A sale is selected by its customer's region,
            ' not by any region stored on the sale.
            basicFilter = PutAndOrWhere(basicFilter, DbTable.Customer & "." & DbColumns.RegionNo & criteria)
        End If

        criteria = ""

        If Salesman IsNot Nothing AndAlso Salesman.Count > 0 Then

            Dim salesmannofilter As IEnumerable(Of String) = _
                From c In Salesman
                Select Replace(c.SalesmanNo, "'", "''")

            criteria = String.Join("','", salesmannofilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        If criteria.Trim <> "" Then
            basicFilter = PutAndOrWhere(basicFilter,
                                        DbTable.Sales & "." & DbColumns.SalesmanNo & criteria)
        End If


        ' The criteria variable is cleared so that the customer step starts fresh even if the
        ' salesman list was empty.
        criteria = ""

        If Customers IsNot Nothing AndAlso Customers.Count > 0 Then

            Dim supplierfilter As IEnumerable(Of String) = _
                From c In Customers
                Select Replace(c.CustomerNo, "'", "''")

            criteria = String.Join("','", supplierfilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        If criteria.Trim <> "" Then
            basicFilter = PutAndOrWhere(basicFilter,
                                        DbTable.Sales & "." & DbColumns.CustomerNo & criteria)
        End If

        criteria = ""

        ' Currency is also tested on the Customer table, so it filters by each customer's currency
        ' number.
        If Currency IsNot Nothing AndAlso Currency.Count > 0 Then

            Dim Currencyfilter As IEnumerable(Of String) = _
                From c In Currency
                Select Replace(c.CurrencyNo, "'", "''")

            criteria = String.Join("','", Currencyfilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        If criteria.Trim <> "" Then
            basicFilter = PutAndOrWhere(basicFilter,
                                        DbTable.Customer & "." & DbColumns.CurrencyNo & criteria)
        End If

        ' The date range is added through PutAndOrWhere like the other conditions.
        ' Whenever FromDate has a value, Todate must have one too.
        If FromDate IsNot Nothing Then
            basicFilter = PutAndOrWhere(basicFilter, DbColumns.SalesDate & ">='" & _
            FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & _
            DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            basicFilter = basicFilter
        End If

        ' SalesInherit is used here, not one of the detail views, so this report returns sales
        ' rather than detail or combination lines.
        Dim Query As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesInherit, basicFilter, Nothing)


        Return Fill(CommandType.Text, Query, Nothing, True)

    End Function
#End Region

#Region "Jualan Report"
    ''' <summary>
    ''' Non-combination sales detail report. It has the same filters as the combination multi-filter
    ''' method but starts from an empty filter with no quantity test, so detail lines of any
    ''' quantity are returned.
    ''' </summary>
    Public Function CreateLaporanPenjualanDetailMultiFilter( _
FromDate As Date?, Todate As Date?, WareHouse As List(Of Warehouse), Salesman As List(Of Salesman), Customers As List(Of Customer), Product As List(Of Product), ProductID As String) As DataTable

        Dim innerFilter As String = ""

        'Contains ProductID filter
        If ProductID IsNot Nothing AndAlso ProductID.Trim <> "" Then
            ' The same "?" to "_" and "%...%" rules as above. For example, "K?" matches only
            ' two-character IDs starting with K, and "K" matches any ID containing K.
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If

            Dim productIDFilter As String = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            ' When ProductID is given, this is the first condition, so PutAndOrWhere receives an
            ' empty filter here.
            innerFilter = PutAndOrWhere(innerFilter, productIDFilter)
        End If

        Dim criteria As String = ""
        If WareHouse IsNot Nothing AndAlso WareHouse.Count > 0 Then
            Dim Warehousefilter As IEnumerable(Of String) = _
                From c In WareHouse
                Select Replace(c.WarehouseNo, "'", "''")

            criteria = String.Join("','", Warehousefilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        ' Warehouse is matched per SalesDetail line, as in the combination report.
        If criteria <> "" Then
            innerFilter = PutAndOrWhere(innerFilter, DbTable.SalesDetail & "." & DbColumns.WarehouseNo & criteria)
        End If

        criteria = ""

        If Salesman IsNot Nothing AndAlso Salesman.Count > 0 Then

            Dim salesmannofilter As IEnumerable(Of String) = _
                From c In Salesman
                Select Replace(c.SalesmanNo, "'", "''")

            criteria = String.Join("','", salesmannofilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        If criteria.Trim <> "" Then
            innerFilter = PutAndOrWhere(innerFilter,
                                        DbTable.Sales & "." & DbColumns.SalesmanNo & criteria)
        End If


        criteria = ""

        ' The customer filter is matched against Sales.CustomerNo.
        If Customers IsNot Nothing AndAlso Customers.Count > 0 Then

            Dim supplierfilter As IEnumerable(Of String) = _
                From c In Customers
                Select Replace(c.CustomerNo, "'", "''")

            criteria = String.Join("','", supplierfilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        If criteria.Trim <> "" Then
            innerFilter = PutAndOrWhere(innerFilter,
                                        DbTable.Sales & "." & DbColumns.CustomerNo & criteria)
        End If

        criteria = ""

        ' Selected products are compared against SalesDetail.ProductNo using each product's
        ' ProductID.
        If Product IsNot Nothing AndAlso Product.Count > 0 Then

            Dim Productfilter As IEnumerable(Of String) = _
                From c In Product
                Select ProdID = Replace(c.ProductID, "'", "''")

            criteria = String.Join("','", Productfilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        If criteria.Trim <> "" Then
            innerFilter = PutAndOrWhere(innerFilter,
                                        DbTable.SalesDetail & "." & DbColumns.ProductNo & criteria)
        End If


        ' When FromDate is given, Todate must also be given. Both bounds are inclusive and are
        ' added as one condition.
        If FromDate IsNot Nothing Then
            innerFilter = PutAndOrWhere(innerFilter, DbColumns.SalesDate & ">='" & _
            FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & _
            DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            innerFilter = innerFilter
        End If

        innerFilter += " ORDER BY " & DbColumns.SalesNo & " , " & DbColumns.SalesDate

        ' SalesDetailInherit selects the plain detail view, not the combination view.
        Dim Query As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesDetailInherit, innerFilter, Nothing)

        Return Fill(CommandType.Text, Query, Nothing, True)

    End Function

#End Region

#Region "Beli Report"

    ''' <summary>
    ''' Purchase detail report. Warehouse and product filters test the PurchaseDetail lines, the
    ''' supplier filter tests the Purchase header, and the dates use PurchaseDate. An empty or
    ''' Nothing list adds no condition.
    ''' </summary>
    Public Function CreateLaporanPembelianDetailMultiFilter( _
    FromDate As Date?, Todate As Date?, WareHouse As List(Of Warehouse), Supplier As List(Of Supplier), Product As List(Of Product), ProductID As String) As DataTable

        Dim innerFilter As String = ""


        'Contains ProductID filter
        If ProductID IsNot Nothing AndAlso ProductID.Trim <> "" Then
            ' Product ID pattern rules are the same as for sales. For example, "P?" becomes "P_"
            ' and "P" becomes "%P%".
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If

            Dim productIDFilter As String = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            innerFilter = PutAndOrWhere(innerFilter, productIDFilter)
        End If

        Dim criteria As String = ""
        ' Warehouse numbers are quoted and joined into an IN list for PurchaseDetail.WarehouseNo.
        If WareHouse IsNot Nothing AndAlso WareHouse.Count > 0 Then
            Dim Warehousefilter As IEnumerable(Of String) = _
                From c In WareHouse
                Select Replace(c.WarehouseNo, "'", "''")

            criteria = String.Join("','", Warehousefilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        If criteria <> "" Then
            innerFilter = PutAndOrWhere(innerFilter, DbTable.PurchaseDetail & "." & DbColumns.WarehouseNo & criteria)
        End If

        criteria = ""

        ' The supplier list plays the role that the customer list plays in the sales reports and
        ' is tested against Purchase.SupplierNo.
        If Supplier IsNot Nothing AndAlso Supplier.Count > 0 Then

            Dim supplierfilter As IEnumerable(Of String) = _
                From c In Supplier
                Select Replace(c.SupplierNo, "'", "''")

            criteria = String.Join("','", supplierfilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        If criteria.Trim <> "" Then
            innerFilter = PutAndOrWhere(innerFilter,
                                        DbTable.Purchase & "." & DbColumns.SupplierNo & criteria)
        End If

        ' The criteria variable is cleared before the product step for the same reason as in the
        ' sales methods.
        criteria = ""

        If Product IsNot Nothing AndAlso Product.Count > 0 Then

            Dim Productfilter As IEnumerable(Of String) = _
                From c In Product
                Select ProdID = Replace(c.ProductID, "'", "''")

            criteria = String.Join("','", Productfilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        If criteria.Trim <> "" Then
            innerFilter = PutAndOrWhere(innerFilter,
                                        DbTable.PurchaseDetail & "." & DbColumns.ProductNo & criteria)
        End If

        ' The date range uses PurchaseDate at both bounds, inclusive, formatted like the sales
        ' reports.
        If FromDate IsNot Nothing Then
            innerFilter = PutAndOrWhere(innerFilter, DbColumns.PurchaseDate & ">='" & _
            FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & _
            DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            innerFilter = innerFilter
        End If

        ' Ordering is by purchase number, then purchase date, appended after all conditions.
        innerFilter += " ORDER BY " & DbColumns.PurchaseNo & " , " & DbColumns.PurchaseDate

        ' PurchaseDetailInherit selects the plain purchase detail view.
        Dim Query As String = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseDetailInherit, innerFilter, Nothing)
        Return Fill(CommandType.Text, Query, Nothing, True)

    End Function

    ''' <summary>
    ''' Combination purchase report. It follows the purchase detail method, but it starts with a
    ''' WHERE that keeps only rows whose PurchaseDetailCombination quantity is positive or NULL, and
    ''' it selects the purchase combination view.
    ''' </summary>
    Public Function CreateLaporanPembelianDetailKombinasiReportMultiFilter( _
FromDate As Date?, Todate As Date?, WareHouse As List(Of Warehouse), Supplier As List(Of Supplier), Product As List(Of Product), ProductID As String) As DataTable

        ' The keyword is written "Where" here rather than "WHERE". SQL keywords are
        ' case-insensitive, and PutAndOrWhere is then handed a filter that already has a WHERE
        ' clause.
        Dim innerFilter As String = " Where ( " & _
            DbTable.PurchaseDetailCombination & "." & DbColumns.Qty & " > 0 OR " & _
            DbTable.PurchaseDetailCombination & "." & DbColumns.Qty & " IS NULL ) "

        'Contains ProductID filter
        If ProductID IsNot Nothing AndAlso ProductID.Trim <> "" Then
            ' The same "?" and "%" pattern rules as in the other multi-filter methods.
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If

            Dim productIDFilter As String = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            innerFilter = PutAndOrWhere(innerFilter, productIDFilter)
        End If

        Dim criteria As String = ""
        If WareHouse IsNot Nothing AndAlso WareHouse.Count > 0 Then
            Dim Warehousefilter As IEnumerable(Of String) = _
                From c In WareHouse
                Select Replace(c.WarehouseNo, "'", "''")

            criteria = String.Join("','", Warehousefilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        ' Warehouse is tested on PurchaseDetail, not on the combination table, so a whole detail
        ' line's combination rows are kept or dropped together.
        If criteria <> "" Then
            innerFilter = PutAndOrWhere(innerFilter, DbTable.PurchaseDetail & "." & DbColumns.WarehouseNo & criteria)
        End If

        criteria = ""

        If Supplier IsNot Nothing AndAlso Supplier.Count > 0 Then

            Dim supplierfilter As IEnumerable(Of String) = _
                From c In Supplier
                Select Replace(c.SupplierNo, "'", "''")

            criteria = String.Join("','", supplierfilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        ' The supplier IN list is added only when at least one supplier was given.
        If criteria.Trim <> "" Then
            innerFilter = PutAndOrWhere(innerFilter,
                                        DbTable.Purchase & "." & DbColumns.SupplierNo & criteria)
        End If

        criteria = ""

        If Product IsNot Nothing AndAlso Product.Count > 0 Then

            Dim Productfilter As IEnumerable(Of String) = _
                From c In Product
                Select ProdID = Replace(c.ProductID, "'", "''")

            criteria = String.Join("','", Productfilter.ToArray())
            criteria = " IN ('" & criteria & "')"
        Else
        End If

        ' Products are matched on PurchaseDetail.ProductNo using each product's ProductID.
        If criteria.Trim <> "" Then
            innerFilter = PutAndOrWhere(innerFilter,
                                        DbTable.PurchaseDetail & "." & DbColumns.ProductNo & criteria)
        End If

        ' Inclusive PurchaseDate range. FromDate without Todate is not supported.
        If FromDate IsNot Nothing Then
            innerFilter = PutAndOrWhere(innerFilter, DbColumns.PurchaseDate & ">='" & _
            FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & _
            DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            innerFilter = innerFilter
        End If

        ' The ORDER BY must remain the final part of the filter string.
        innerFilter += " ORDER BY " & DbColumns.PurchaseNo & " , " & DbColumns.PurchaseDate

        ' The purchase combination view is used so that the rows kept by the quantity test above
        ' are the ones returned.
        Dim Query As String = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseDetailWithCombinationView, innerFilter, Nothing)
        Return Fill(CommandType.Text, Query, Nothing, True)


    End Function
#End Region

#End Region

#End Region

End Class

End Namespace
