' Each public method turns the caller's selections (warehouses, products, suppliers, shipments or
' customers, plus an optional date range) into SQL filter text. It hands that text to
' CrossJoinCompanyProfile together with an SpName template and runs the resulting command text
' through fill, returning a DataTable. Single-list methods require a non-empty list and otherwise
' return an empty table without querying. The multi-filter and transfer methods treat every list
' as optional and join whichever conditions apply. Every key list is rendered by ToSqlInList, and
' a date range is added only when FromDate has a value, with both bounds inclusive.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP

Namespace AlriVio
	
Partial Public Class Query
	Inherits SQLFramework
	
    ''' <summary>
    ''' Returns the combination report restricted to purchase detail rows stored in the given
    ''' warehouses, optionally within a purchase date range, ordered by purchase number and then
    ''' date.
    ''' </summary>
    Public Function CreateLaporanPembelianDetailKombinasiByWareHouseReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal WareHouse As List(Of Warehouse)) As DataTable
        Dim WareHouseNo As String = ""
        ' An empty list ends the method before any SQL is built, so this report never runs
        ' unfiltered by warehouse.
        If WareHouse.Count > 0 Then
            Dim WareHouseNos = (From a In WareHouse
                          Select WhNo = a.WarehouseNo)
            WareHouseNo = ToSqlInList(WareHouseNos)
        Else
            ' The returned table has no columns or rows; callers that bind it get an empty grid
            ' rather than every warehouse's data.
            Return New DataTable
        End If

        ' The Qty test keeps combination rows with a positive quantity and rows where Qty is NULL,
        ' and drops zero or negative quantities; "> 0" alone would also drop the NULL rows,
        ' because comparisons with NULL are not true in SQL.
        Dim WhereString = " WHERE " & DbTable.PurchaseDetail & "." & DbColumns.WarehouseNo & WareHouseNo & " AND ( " & DbTable.PurchaseDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.PurchaseDetailCombination & "." & DbColumns.Qty & " IS NULL ) "

        If FromDate IsNot Nothing Then
            ' Todate is read only when FromDate has a value. Both ends use >= and <=, so selecting
            ' the same day for FromDate and Todate yields one day's purchases, given that the
            ' formatted literal compares to whole dates.
            WhereString &= " AND " & DbColumns.PurchaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
        End If

        ' The ORDER BY goes after every condition because SQL requires it to follow the WHERE
        ' text; adding another filter after this line would put it behind the ordering clause.
        WhereString &= " ORDER BY " & DbColumns.PurchaseNo & " , " & DbColumns.PurchaseDate
        Dim tbh As Integer? = Nothing
        ' The SpName value picks the query template, and the assembled WHERE/ORDER BY string is
        ' combined with it; tbh is passed with no value.
        Dim SQLString As String = CrossJoinCompanyProfile(ZENTAVIO.AlriVio.SpName.LaporanPembelianDetailKombinasi, WhereString, tbh)
        ' The filter values are already embedded in SQLString as literals, so the command is run
        ' as plain text with no parameter collection.
        Return fill(CommandType.Text, SQLString, Nothing, True)

    End Function

    ''' <summary>
    ''' Same flow as the warehouse variant and the same template, but the IN list is matched against
    ''' the purchase detail's product number.
    ''' </summary>
    Public Function CreateLaporanPembelianDetailKombinasiByProduct(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Product As List(Of Product)) As DataTable
        Dim ProductNo As String = ""
        If Product.Count > 0 Then
            Dim ProductNo0 = (From a In Product
                          Select PNo = a.ProductNo)
            ProductNo = ToSqlInList(ProductNo0)
        Else
            Return New DataTable
        End If

        Dim WhereString = " WHERE " & DbTable.PurchaseDetail & "." & DbColumns.ProductNo & ProductNo & " AND ( " & DbTable.PurchaseDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.PurchaseDetailCombination & "." & DbColumns.Qty & " IS NULL ) "

        If FromDate IsNot Nothing Then
            WhereString &= " AND " & DbColumns.PurchaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
        End If

        WhereString &= " ORDER BY " & DbColumns.PurchaseNo & " , " & DbColumns.PurchaseDate
        Dim tbh As Integer? = Nothing
        Dim SQLString As String = CrossJoinCompanyProfile(ZENTAVIO.AlriVio.SpName.LaporanPembelianDetailKombinasi, WhereString, tbh)
        Return fill(CommandType.Text, SQLString, Nothing, True)

    End Function

    ''' <summary>
    ''' Same template as the warehouse and product variants, but suppliers are matched on the
    ''' purchase header table rather than on the detail table.
    ''' </summary>
    Public Function CreateLaporanPembelianDetailKombinasiBySupplierReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Supplier As List(Of Supplier)) As DataTable
        Dim SupplierNo As String = ""
        If Supplier.Count > 0 Then
            Dim SupplierNos = (From a In Supplier
                          Select SNo = a.SupplierNo)
            SupplierNo = ToSqlInList(SupplierNos)
        Else
            Return New DataTable
        End If

        Dim WhereString = " WHERE " & DbTable.Purchase & "." & DbColumns.SupplierNo & SupplierNo & " AND ( " & DbTable.PurchaseDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.PurchaseDetailCombination & "." & DbColumns.Qty & " IS NULL ) "

        If FromDate IsNot Nothing Then
            WhereString &= " AND " & DbColumns.PurchaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
        End If

        WhereString &= " ORDER BY " & DbColumns.PurchaseNo & " , " & DbColumns.PurchaseDate
        Dim tbh As Integer? = Nothing
        Dim SQLString As String = CrossJoinCompanyProfile(ZENTAVIO.AlriVio.SpName.LaporanPembelianDetailKombinasi, WhereString, tbh)
        Return fill(CommandType.Text, SQLString, Nothing, True)

    End Function
    ''' <summary>
    ''' Supplier and shipment filters are both optional here: an empty supplier list or a null or
    ''' empty shipment list just adds no condition. With neither and no FromDate, Where stays empty
    ''' and the whole report is returned.
    ''' </summary>
    Public Function CreatePembelianReportMultiFilter(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Supplier As List(Of Supplier), ByVal Shipment As List(Of Shipment)) As DataTable
        Dim Where As String = ""
        Dim SupplierNo As String = ""
        If Supplier.Count > 0 Then
            Dim SupplierNos = (From a In Supplier
                          Select SNo = a.SupplierNo)
            SupplierNo = ToSqlInList(SupplierNos)
            ' Each condition is handed to PutAndOrWhere with the text built so far, so the joining
            ' keywords are decided there rather than written inline as in the single-list methods.
            Where = PutAndOrWhere(Where, DbTable.Purchase & "." & DbColumns.SupplierNo & SupplierNo)
        Else
        End If

        If Shipment IsNot Nothing AndAlso Shipment.Count > 0 Then
            Dim ShipmentNo0 = (From a In Shipment
                          Select a.ShipmentNo)
            ' SupplierNo is reused to hold the shipment IN list; the supplier condition has
            ' already been copied into Where, so overwriting the variable does not change it.
            SupplierNo = ToSqlInList(ShipmentNo0)
            Where = PutAndOrWhere(Where, DbTable.Purchase & "." & DbColumns.ShipmentNo & SupplierNo)
        End If

        If FromDate IsNot Nothing Then
            Where = PutAndOrWhere(Where, DbColumns.PurchaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
        End If

        Dim tbh As Integer? = Nothing
        ' This is the same template CreatePembelianReport uses, so the column layout matches
        ' between the two.
        Dim SQLString As String = CrossJoinCompanyProfile(ZENTAVIO.AlriVio.SpName.PembelianReport, Where, tbh)
        Return fill(CommandType.Text, SQLString, Nothing, True)

    End Function

    ''' <summary>
    ''' Purchase header report for the chosen suppliers, optionally within a date range; an empty
    ''' supplier list returns an empty table without a query.
    ''' </summary>
    Public Function CreatePembelianReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Supplier As List(Of Supplier)) As DataTable
        Dim SupplierNo As String = ""
        If Supplier.Count > 0 Then
            Dim SupplierNos = (From a In Supplier
                          Select SNo = a.SupplierNo)
            SupplierNo = ToSqlInList(SupplierNos)
        Else
            Return New DataTable
        End If

        Dim WhereString = " WHERE " & DbTable.Purchase & "." & DbColumns.SupplierNo & SupplierNo

        If FromDate IsNot Nothing Then
            WhereString &= " AND " & DbColumns.PurchaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
        End If

        Dim tbh As Integer? = Nothing
        Dim SQLString As String = CrossJoinCompanyProfile(ZENTAVIO.AlriVio.SpName.PembelianReport, WhereString, tbh)
        Return fill(CommandType.Text, SQLString, Nothing, True)

    End Function

    ''' <summary>
    ''' Both warehouse lists are optional, and the WHERE text is assembled by hand. The first
    ''' condition that applies opens with " WHERE " and later ones are joined with " AND ". For
    ''' example, with only ToWareHouse {"G2"} the result is " WHERE &lt;ToWarehouseNo&gt; IN
    ''' ('G2')", and with no lists and no date the string stays empty and every transfer is
    ''' returned.
    ''' </summary>
    Public Function CreateMutasiDetailReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal FromWareHouse As List(Of Warehouse), ByVal ToWareHouse As List(Of Warehouse)) As DataTable
        Dim FromWareHouseNo As String = ""
        If FromWareHouse IsNot Nothing AndAlso FromWareHouse.Count > 0 Then
            Dim WareHouseNos = (From a In FromWareHouse
                          Select a.WareHouseNo)
            FromWareHouseNo = ToSqlInList(WareHouseNos)
        Else
        End If

        Dim ToWareHouseNo As String = ""
        If ToWareHouse IsNot Nothing AndAlso ToWareHouse.Count > 0 Then
            Dim WareHouseNos = (From a In ToWareHouse
                          Select a.WareHouseNo)
            ToWareHouseNo = ToSqlInList(WareHouseNos)
        End If

        Dim WhereString As String = ""

        ' The source-warehouse condition is checked first, so when it is present it is the one
        ' that opens the WHERE clause.
        If Not FromWareHouseNo = "" Then
            WhereString &= " WHERE " & DbColumns.FromWarehouseNo & FromWareHouseNo
        End If
        If Not ToWareHouseNo = "" Then
            ' An empty string means no earlier condition was added, so this condition must open
            ' the clause instead of being joined with AND.
            If WhereString = "" Then
                WhereString &= " WHERE "
            Else
                WhereString &= " AND "
            End If
            WhereString &= DbColumns.ToWarehouseNo & ToWareHouseNo
        End If

        If FromDate IsNot Nothing Then
            If WhereString = "" Then
                WhereString &= " WHERE "
            Else
                WhereString &= " AND "
            End If
            ' The range is applied to the transfer date column, inclusive at both ends, and Todate
            ' is read only inside this branch.
            WhereString &= DbColumns.WarehouseTransferDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.WarehouseTransferDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
        End If

        Dim tbh As Integer? = Nothing
        Dim SQLString As String = CrossJoinCompanyProfile(ZENTAVIO.AlriVio.SpName.MutasiDetailReport, WhereString, tbh)
        Return fill(CommandType.Text, SQLString, Nothing, True)

    End Function
    ''' <summary>
    ''' The filter logic matches CreateMutasiDetailReport line for line; only the template differs,
    ''' so a change to one method's filters usually needs the same change here.
    ''' </summary>
    Public Function CreateMutasiDetailSNReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal FromWareHouse As List(Of Warehouse), ByVal ToWareHouse As List(Of Warehouse)) As DataTable
        Dim FromWareHouseNo As String = ""
        If FromWareHouse IsNot Nothing AndAlso FromWareHouse.Count > 0 Then
            Dim WareHouseNos = (From a In FromWareHouse
                          Select a.WareHouseNo)
            FromWareHouseNo = ToSqlInList(WareHouseNos)
        Else
        End If

        Dim ToWareHouseNo As String = ""
        If ToWareHouse IsNot Nothing AndAlso ToWareHouse.Count > 0 Then
            Dim WareHouseNos = (From a In ToWareHouse
                          Select a.WareHouseNo)
            ToWareHouseNo = ToSqlInList(WareHouseNos)
        End If

        Dim WhereString As String = ""

        If Not FromWareHouseNo = "" Then
            WhereString &= " WHERE " & DbColumns.FromWarehouseNo & FromWareHouseNo
        End If
        If Not ToWareHouseNo = "" Then
            If WhereString = "" Then
                WhereString &= " WHERE "
            Else
                WhereString &= " AND "
            End If
            WhereString &= DbColumns.ToWarehouseNo & ToWareHouseNo
        End If

        If FromDate IsNot Nothing Then
            If WhereString = "" Then
                WhereString &= " WHERE "
            Else
                WhereString &= " AND "
            End If
            WhereString &= DbColumns.WarehouseTransferDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.WarehouseTransferDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
        End If

        Dim tbh As Integer? = Nothing
        Dim SQLString As String = CrossJoinCompanyProfile(ZENTAVIO.AlriVio.SpName.MutasiDetailSNReport, WhereString, tbh)
        Return fill(CommandType.Text, SQLString, Nothing, True)
    End Function
    ''' <summary>
    ''' Serial-number purchase detail for the chosen suppliers; like the other single-list methods
    ''' it requires a non-empty list and filters suppliers on the purchase header.
    ''' </summary>
    Public Function CreatePembelianDetailSNReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Supplier As List(Of Supplier)) As DataTable
        Dim SupplierNo As String = ""
        If Supplier.Count > 0 Then
            Dim SupplierNos = (From a In Supplier
                          Select SNo = a.SupplierNo)
            SupplierNo = ToSqlInList(SupplierNos)
        Else
            Return New DataTable
        End If

        Dim WhereString = " WHERE " & DbTable.Purchase & "." & DbColumns.SupplierNo & SupplierNo

        If FromDate IsNot Nothing Then
            WhereString &= " AND " & DbColumns.PurchaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
        End If

        Dim tbh As Integer? = Nothing
        Dim SQLString As String = CrossJoinCompanyProfile(ZENTAVIO.AlriVio.SpName.PembelianSNDetailReport, WhereString, tbh)
        Return fill(CommandType.Text, SQLString, Nothing, True)

    End Function
    ''' <summary>
    ''' Every filter is optional, including a null ProductID. Each supplied filter becomes one
    ''' condition joined through PutAndOrWhere, and the template is the same one
    ''' CreatePembelianDetailSNReport uses.
    ''' </summary>
    Public Function CreatePembelianDetailSNMultiFilterReport(ByVal FromDate As Date?, ByVal Todate As Date?,ByVal WareHouse As List(Of Warehouse), ByVal Supplier As List(Of Supplier),ByVal Product As List(Of Product),ByVal ProductID AS String) As DataTable
        Dim Where As String = ""

        If ProductID IsNot Nothing AndAlso Not ProductID.Trim = "" Then
            Dim SproductID As String
            ' A "?" in the input switches to exact-length matching: each "?" becomes SQL's
            ' single-character wildcard "_" and no "%" is added, so "AB?1" matches AB01 but not
            ' XAB01. Without "?", the value is wrapped in "%" for a contains match, so "abc"
            ' becomes "%abc%".
            If ProductID.Contains("?") Then
                SproductID = Replace(ProductID, "?", "_")
            Else
                SproductID = "%" & ProductID & "%"
            End If
            ' Single quotes are doubled after the wildcard rewrite so the pattern stays inside its
            ' SQL string literal.
            Dim ProductIDFilter = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(SproductID, "'", "''") & "'"
            Where = PutAndOrWhere(Where, ProductIDFilter)
        Else
        End If

        Dim WareHouseNo As String = ""
        If WareHouse IsNot Nothing AndAlso WareHouse.Count > 0 Then
            Dim dbCollection = (From a In WareHouse
                          Select WhNo = a.WareHouseNo)
            WareHouseNo = ToSqlInList(dbCollection)
        Else
        End If
        ' The condition is added only when an IN list was actually produced, so a null or empty
        ' warehouse list leaves warehouses unrestricted.
        If Not WareHouseNo = "" Then
            Where = PutAndOrWhere(Where, DbTable.PurchaseDetail & "." & DbColumns.WarehouseNo & WareHouseNo)
        End If

        Dim SupplierNo As String = ""
        If Supplier IsNot Nothing AndAlso Supplier.Count > 0 Then
            Dim dbCollection = (From a In Supplier
                          Select SNo = a.SupplierNo)
            SupplierNo = ToSqlInList(dbCollection)
        Else
        End If
        If Not SupplierNo.trim = "" Then
            Where = PutAndOrWhere(Where, DbTable.Purchase & "." & DbColumns.SupplierNo & SupplierNo)
        End If

        Dim ProductNo As String = ""
        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            ' The query collects ProductNo values despite the variable's name.
            Dim SalesPersonNo0 = (From a In Product
                          Select PNo = a.ProductNo)
            ProductNo = ToSqlInList(SalesPersonNo0)
        Else
        End If
        If Not ProductNo.trim = "" Then
            Where = PutAndOrWhere(Where, DbTable.PurchaseDetail & "." & DbColumns.ProductNo & ProductNo)
        End If

        If FromDate IsNot Nothing Then
            Where = PutAndOrWhere(Where, DbColumns.PurchaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
        End If

        Dim tbh As Integer? = Nothing
        Dim SQLString As String = CrossJoinCompanyProfile(ZENTAVIO.AlriVio.SpName.PembelianSNDetailReport, Where, tbh)
        Return fill(CommandType.Text, SQLString, Nothing, True)

    End Function
    ''' <summary>
    ''' Return counterpart of the serial-number multi-filter purchase report. Suppliers are matched
    ''' on the return header, products on the return detail, and the ProductID pattern follows the
    ''' same "?" and "%" rules; the date range applies to the return date.
    ''' </summary>
    Public Function CreateReturPembelianDetailMultiFilterSNReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Supplier As List(Of Supplier), ByVal product As List(Of Product), ByVal ProductID As String) As DataTable
        Dim SupplierNo As String = ""
        Dim Where As String = ""
        If Supplier IsNot Nothing AndAlso Supplier.Count > 0 Then
            Dim SupplierNos = (From a In Supplier
                          Select SNo = a.SupplierNo)
            SupplierNo = ToSqlInList(SupplierNos)
            Where = PutAndOrWhere(Where, DbTable.PurchaseReturn & "." & DbColumns.SupplierNo & SupplierNo)
        Else
        End If
        Dim SalesNo As String = ""
        If product IsNot Nothing AndAlso product.Count > 0 Then
            Dim SalesNo0 = (From a In product
                          Select a.ProductNo)
            SalesNo = ToSqlInList(SalesNo0)
            Where = PutAndOrWhere(Where, DbTable.PurchaseReturnDetail & "." & DbColumns.ProductNo & SalesNo)
        Else
        End If

        ' The ProductID parameter itself is overwritten with the LIKE pattern; it is passed ByVal,
        ' so the caller's variable keeps its original value.
        If Not ProductID.Trim = "" Then
            Dim PaymentMethodIDFilter As String
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            PaymentMethodIDFilter = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            Where = PutAndOrWhere(Where, PaymentMethodIDFilter)
        End If

        If FromDate IsNot Nothing Then
            Where = PutAndOrWhere(Where, DbColumns.PurchaseReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
        End If

        Dim tbh As Integer? = Nothing
        Dim SQLString As String = CrossJoinCompanyProfile(ZENTAVIO.AlriVio.SpName.ReturPembelianSNDetailReport, Where, tbh)
        Return fill(CommandType.Text, SQLString, Nothing, True)

    End Function
    ''' <summary>
    ''' Return serial-number report limited to the chosen suppliers on the return header; an empty
    ''' list returns an empty table and skips the query.
    ''' </summary>
    Public Function CreateReturPembelianDetailSNReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Supplier As List(Of Supplier)) As DataTable
        Dim SupplierNo As String = ""
        If Supplier.Count > 0 Then
            Dim SupplierNos = (From a In Supplier
                          Select SNo = a.SupplierNo)
            SupplierNo = ToSqlInList(SupplierNos)
        Else
            Return New DataTable
        End If

        Dim WhereString = " WHERE " & DbTable.PurchaseReturn & "." & DbColumns.SupplierNo & SupplierNo

        If FromDate IsNot Nothing Then
            WhereString &= " AND " & DbColumns.PurchaseReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
        End If

        Dim tbh As Integer? = Nothing
        Dim SQLString As String = CrossJoinCompanyProfile(ZENTAVIO.AlriVio.SpName.ReturPembelianSNDetailReport, WhereString, tbh)
        Return fill(CommandType.Text, SQLString, Nothing, True)

    End Function
    ''' <summary>
    ''' Sales-side return report filtered by customer on the sales return header and by the sales
    ''' return date, otherwise built exactly like the supplier-based single-list methods.
    ''' </summary>
    Public Function CreateReturPenjualanDetailSNReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Customer As List(Of Customer)) As DataTable
        Dim CustomerNo As String = ""
        If Customer.Count > 0 Then
            Dim CustomerNo0 = (From a In Customer
                          Select CNo = a.CustomerNo)
            CustomerNo = ToSqlInList(CustomerNo0)
        Else
            Return New DataTable
        End If

        Dim WhereString = " WHERE " & DbTable.SalesReturn & "." & DbColumns.CustomerNo & CustomerNo

        If FromDate IsNot Nothing Then
            WhereString &= " AND " & DbColumns.SalesReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
        End If

        Dim tbh As Integer? = Nothing
        Dim SQLString As String = CrossJoinCompanyProfile(ZENTAVIO.AlriVio.SpName.ReturPenjualanSNDetailReport, WhereString, tbh)
        Return fill(CommandType.Text, SQLString, Nothing, True)

    End Function

    ''' <summary>
    ''' Builds the " IN (...)" suffix that every caller appends directly after a column name. For
    ''' values "W01" and "O'K" it returns " IN ('W01','O''K')". Callers only invoke it with a
    ''' non-empty list; an empty sequence would give " IN ('')".
    ''' </summary>
    Private Shared Function ToSqlInList(Of T)(ByVal values As IEnumerable(Of T)) As String
        Dim items = (From v In values
                     Select Replace(Convert.ToString(CObj(v)), "'", "''"))
        ' Joining with "','" and adding the outer quotes gives every item its own quoted literal,
        ' separated by commas.
        Return " IN ('" & String.Join("','", items.ToArray) & "')"
    End Function
End Class

''' <summary>
''' The names these purchase, transfer and return reports give their query templates in
''' Query.EnumSelectInheritType.
''' </summary>
Public Enum SpName
    LaporanPembelianDetailKombinasi = Query.EnumSelectInheritType.PurchaseDetailCombinationView
    PembelianReport = Query.EnumSelectInheritType.PurchaseInherit
    ''' <summary>
    ''' Two methods use this template, the supplier-only and multi-filter serial-number purchase
    ''' reports, so changing its mapping affects both.
    ''' </summary>
    PembelianSNDetailReport = Query.EnumSelectInheritType.PurchaseSNView
    MutasiDetailReport = Query.EnumSelectInheritType.WarehouseTransferDetailView
    MutasiDetailSNReport = Query.EnumSelectInheritType.WarehouseTransferSNView
    ''' <summary>
    ''' Shared by both serial-number purchase return methods, the supplier-only one and the
    ''' multi-filter one.
    ''' </summary>
    ReturPembelianSNDetailReport = Query.EnumSelectInheritType.PurchaseReturnSNView
    ReturPenjualanSNDetailReport = Query.EnumSelectInheritType.SalesReturnSNView
End Enum
End Namespace
