' Builds report queries for POS sales details and for product, warehouse and combination stock.
' Each method assembles a SQL WHERE fragment from its filters, passes it with an
' EnumSelectInheritType value to CrossJoinCompanyProfile, and runs the returned text through Fill
' into a DataTable. List filters turn their items' numbers into a quoted IN list through
' ToSqlInList, and text filters have single quotes doubled before they go into the SQL. Several
' methods return an empty DataTable, without querying, when their required list is null or empty.
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Namespace AlriVio
Partial Public Class Query : Inherits SQLFramework

    ''' <summary>
    ''' Returns POS sale detail rows whose POSSales status equals Status and whose POSCombinations
    ''' Qty is above zero. The rows can be narrowed by a date range, a product ID pattern, brands,
    ''' warehouses, salesmen and customers. Each filter is added through PutAndOrWhere only when its
    ''' input is non-empty, so a null or empty list means no restriction rather than no rows.
    ''' </summary>
    Public Function CreatePOSSalesDetailHanyaKombinasiReport(FromDate As Date?, ToDate As Date?, Brands As List(Of Brand), WareHouses As List(Of Warehouse), Salesman As List(Of Salesman), Customer As List(Of Customer), ProductID As String, Status As EnumPOSSalesStatus) As DataTable

        Dim crossOut As String
        Dim paramValueWarehouseNo As String
        Dim productNos As IEnumerable(Of String)
        Dim warehouseNos As IEnumerable(Of String)
        Dim SalesmanNos As IEnumerable(Of String)
        Dim CustomerNos As IEnumerable(Of String)
        ' Qty > 0 drops rows whose combination quantity is NULL, because a comparison with NULL is
        ' not true in SQL; the CreateLaporanPOSDetailKombinasi methods below keep those NULL rows
        ' instead.
        Dim queryOut As String = " Where " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & Status & " AND " &
        DbTable.POSCombinations & "." & DbColumns.Qty & " > 0"


        ' ToDate must hold a value whenever FromDate does, because its Value is read here. Both
        ' bounds are inclusive and formatted with MySettings.InternationalDateFormat inside
        ' quotes.
        If FromDate IsNot Nothing Then
            queryOut = PutAndOrWhere(queryOut, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        End If

        ' ProductID must not be Nothing, since Trim is called on it. A '?' becomes the LIKE
        ' single-character wildcard and the pattern is then matched as a whole, e.g. AB?1 gives
        ' AB_1; without '?' the text is wrapped for a substring match, e.g. AB gives %AB%.
        If ProductID.Trim <> "" Then
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ' Doubling single quotes after the wildcard step keeps the pattern inside its SQL
            ' string literal, e.g. O'K becomes %O''K%.
            ProductID = ProductID.Replace("'", "''")
            Dim paramValueProductNo As String = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID & "'"
            queryOut = PutAndOrWhere(queryOut, paramValueProductNo)
        End If

        Dim BrandNos As IEnumerable(Of String)
        Dim paramValueBrandNo As String = ""
        Dim productNo As String = ""
        ' Brand numbers are matched against Product.BrandNo; unlike the brand stock and brand POS
        ' reports, products without a brand are not let through here.
        If Brands IsNot Nothing AndAlso Brands.Count > 0 Then
            BrandNos = From x In Brands Select x.BrandNo
            If BrandNos IsNot Nothing AndAlso BrandNos.Count > 0 Then
                productNo = ToSqlInList(BrandNos)
            End If
        End If

        paramValueBrandNo &= ""


        If productNo <> "" Then
            paramValueBrandNo = DbTable.Product & "." & DbColumns.BrandNo & " IN ('" & productNo & "')"
            queryOut = PutAndOrWhere(queryOut, paramValueBrandNo)
        End If


        Dim productNo2 As String = ""
        Dim wareHouseNo As String = ""
        ' Warehouse numbers are matched on POSSalesDetail.WarehouseNo, so the test applies to each
        ' detail line rather than to the sale header.
        If WareHouses IsNot Nothing AndAlso WareHouses.Count > 0 Then
            warehouseNos = From x In WareHouses Select WhNo = x.WarehouseNo
            If warehouseNos IsNot Nothing AndAlso warehouseNos.Count > 0 Then
                productNo2 = ToSqlInList(warehouseNos)
            End If
        End If


        If productNo2 <> "" Then
            wareHouseNo = DbTable.POSSalesDetail & "." & DbColumns.WarehouseNo & " IN ('" & productNo2 & "')"
            queryOut = PutAndOrWhere(queryOut, wareHouseNo)
        End If

        Dim SalesmanNo As String = ""
        If Salesman IsNot Nothing AndAlso Salesman.Count > 0 Then
            SalesmanNos = From x In Salesman Select SmNo = x.SalesmanNo
            If SalesmanNos IsNot Nothing AndAlso SalesmanNos.Count > 0 Then
                SalesmanNo = ToSqlInList(SalesmanNos)
            End If
        End If

        paramValueWarehouseNo &= ""


        ' Salesman numbers are matched on the POSSales header table.
        If SalesmanNo <> "" Then
            paramValueWarehouseNo = DbTable.POSSales & "." & DbColumns.SalesmanNo & " IN ('" & SalesmanNo & "')"
            queryOut = PutAndOrWhere(queryOut, paramValueWarehouseNo)
        End If



        ' SalesmanNo is reused to hold the customer list only after the salesman condition has
        ' been appended, so the earlier filter is unchanged.
        If Customer IsNot Nothing AndAlso Customer.Count > 0 Then
            CustomerNos = From x In Customer Select x.CustomerNo
            If CustomerNos IsNot Nothing AndAlso CustomerNos.Count > 0 Then
                SalesmanNo = ToSqlInList(CustomerNos)
                queryOut = PutAndOrWhere(queryOut, DbTable.POSSales & "." & DbColumns.CustomerNo & " IN ('" & SalesmanNo & "')")
            End If
        End If

        ' POSSalesDetailWithCombinationView is also used by the three
        ' CreateLaporanPOSDetailKombinasi methods, so the table and column names in these
        ' conditions must be valid for that select.
        crossOut = CrossJoinCompanyProfile(EnumSelectInheritType.POSSalesDetailWithCombinationView, queryOut)
        Return Fill(CommandType.Text, crossOut)
    End Function


    ''' <summary>
    ''' Returns POS sale detail rows for the given status and optional inclusive date range. When
    ''' Therapysts is non-empty, only lines whose POSSalesDetail.TherapystNo is in the list are
    ''' kept; a null or empty list applies no Therapyst filter. Conditions are joined with plain AND
    ''' because the clause always opens with WHERE on the status.
    ''' </summary>
    Public Function CreatePOSSalesDetailTherapystReport(FromDate As Date?, Todate As Date?, Therapysts As List(Of Therapyst), Status As EnumPOSSalesStatus) As DataTable
        Dim crossOut As String
        Dim TherapystNoFilter As String
        Dim TherapystNos As IEnumerable(Of String)
        Dim queryOut As String = " WHERE " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & Status

        If FromDate IsNot Nothing Then
            queryOut &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If
        If Therapysts IsNot Nothing Then
            If Therapysts.Count > 0 Then
                TherapystNoFilter = ""
                TherapystNos = From x In Therapysts Select x.TherapystNo

                TherapystNoFilter = ToSqlInList(TherapystNos)
                TherapystNoFilter = " IN ('" & TherapystNoFilter & "')"
                queryOut &= " AND " & DbTable.POSSalesDetail & "." & DbColumns.TherapystNo & TherapystNoFilter
            End If
        End If

        ' POSSalesDetailInherit is used here instead of the combination view, and no
        ' POSCombinations quantity condition is added.
        crossOut = CrossJoinCompanyProfile(EnumSelectInheritType.POSSalesDetailInherit, queryOut)
        Return Fill(CommandType.Text, crossOut)
    End Function

    ''' <summary>
    ''' Returns stock rows from ProductCombinationView for the listed CombinationNo values whose Qty
    ''' is not zero.
    ''' </summary>
    Public Function CreateLaporanStokKombinasiByAttribute(Combination As List(Of ProductCombinationValue)) As DataTable
        Dim CombinationNoList As String = ""
        If Combination IsNot Nothing AndAlso Combination.Count > 0 Then
            Dim CombinationNos As IEnumerable(Of String) = From x In Combination Select x.CombinationNo

            If CombinationNos IsNot Nothing AndAlso CombinationNos.Count > 0 Then
                CombinationNoList = ToSqlInList(CombinationNos)
            Else
                ' The DataTable returned here has no columns, so callers cannot rely on column
                ' names when the selection is empty.
                Return New DataTable
            End If
        Else
            Return New DataTable
        End If

        Dim queryOut As String = " Where " & DbTable.ProductCombination & "." & DbColumns.CombinationNo & " IN ('" & CombinationNoList & "') and " & DbTable.ProductCombination & "." & DbColumns.Qty & " != '0'"
        Dim crossOut As String
        crossOut = CrossJoinCompanyProfile(EnumSelectInheritType.ProductCombinationView, queryOut)
        Return Fill(CommandType.Text, crossOut)
    End Function


    ''' <summary>
    ''' Has the same shape as the combination lookup above but is keyed on
    ''' ProductCombination.ProductNo, so every non-zero combination of each listed product is
    ''' returned.
    ''' </summary>
    Public Function CreateLaporanStokProductKombinasi(Products As List(Of Product)) As DataTable
        Dim productNo As String = ""
        If Products IsNot Nothing AndAlso Products.Count > 0 Then
            Dim productNos As IEnumerable(Of String) = From x In Products Select PNo = x.ProductNo

            If productNos IsNot Nothing AndAlso productNos.Count > 0 Then
                productNo = ToSqlInList(productNos)
            Else
                Return New DataTable
            End If
        Else
            Return New DataTable
        End If

        Dim queryOut As String = " Where " & DbTable.ProductCombination & "." & DbColumns.ProductNo & " IN ('" & productNo & "') and " & DbTable.ProductCombination & "." & DbColumns.Qty & " != '0'"
        Dim crossOut As String
        crossOut = CrossJoinCompanyProfile(EnumSelectInheritType.ProductCombinationView, queryOut)
        Return Fill(CommandType.Text, crossOut)
    End Function


    ''' <summary>
    ''' Returns combination stock for products whose BrandNo is in the list or who have no brand at
    ''' all, limited to non-zero Qty; a null or empty list returns an empty DataTable.
    ''' </summary>
    Public Function CreateLaporanStokProductKombinasiByBrand(Brands As List(Of Brand)) As DataTable
        Dim BrandNoList As String = ""

        If Brands IsNot Nothing AndAlso Brands.Count > 0 Then
            Dim BrandNos As IEnumerable(Of String) = From x In Brands Select x.BrandNo

            If BrandNos IsNot Nothing AndAlso BrandNos.Count > 0 Then
                BrandNoList = ToSqlInList(BrandNos)
            Else
                Return New DataTable
            End If
        Else
            Return New DataTable
        End If

        Dim queryOut As String = ""

        ' The brand group ends in ' and ' so that the next line can append the Qty test. Since
        ' queryOut is still empty, &= here acts as a plain assignment.
        queryOut &= PutAndOrWhere(queryOut, "(" & DbTable.Product & "." & DbColumns.BrandNo & " IN ( '" & BrandNoList & "' ) Or " & DbTable.Product & "." & DbColumns.BrandNo & " IS NULL) and ")
        queryOut &= DbTable.ProductCombination & "." & DbColumns.Qty & " != '0'"

        Dim crossOut As String
        crossOut = CrossJoinCompanyProfile(EnumSelectInheritType.ProductCombinationView, queryOut)
        Return Fill(CommandType.Text, crossOut)

    End Function


    ''' <summary>
    ''' Returns product stock with three optional filters, each skipped when empty: a LIKE pattern
    ''' on ProductID, brands (products without a brand also pass) and Warehouse.WarehouseNo. With
    ''' none supplied, the ProductInherit select runs with no condition from this method.
    ''' </summary>
    Public Function CreateLaporanStokProductMultiFilter(Brands As List(Of Brand), WareHouses As List(Of Warehouse), ProductID As String) As DataTable
        Dim crossOut As String
        Dim productNos As IEnumerable(Of String)
        Dim warehouseNos As IEnumerable(Of String)
        Dim wareHouseNo As String
        Dim queryOut As String = ""

        ' Follows the same wildcard and quote rules as the product filter in
        ' CreatePOSSalesDetailHanyaKombinasiReport, and ProductID must likewise not be Nothing.
        If ProductID.Trim <> "" Then
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ProductID = ProductID.Replace("'", "''")

            ' Only this condition writes ' Where ' itself; the later conditions go through
            ' PutAndOrWhere, which receives queryOut whether or not a Where is already present.
            queryOut &= " Where " & DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID & "'"
        End If

        Dim productNo As String = ""
        If Brands IsNot Nothing AndAlso Brands.Count > 0 Then
            productNos = From x In Brands Select x.BrandNo

            If productNos IsNot Nothing AndAlso productNos.Count > 0 Then
                productNo = ToSqlInList(productNos)
            End If
        End If
        wareHouseNo = ""
        If productNo <> "" Then
            wareHouseNo &= "(" & DbTable.Product & "." & DbColumns.BrandNo & " IN ( '" & productNo & "' ) Or " & DbTable.Product & "." & DbColumns.BrandNo & " IS NULL)"
            queryOut = PutAndOrWhere(queryOut, wareHouseNo)
        End If

        ' productNo is cleared before it is reused for the warehouse list, so brand numbers do not
        ' carry over into the warehouse condition.
        productNo = ""
        If WareHouses IsNot Nothing AndAlso WareHouses.Count > 0 Then
            warehouseNos = From x In WareHouses Select WhNo = x.WarehouseNo

            If warehouseNos IsNot Nothing AndAlso warehouseNos.Count > 0 Then
                productNo = ToSqlInList(warehouseNos)
            End If
        End If
        If productNo <> "" Then
            wareHouseNo = DbTable.Warehouse & "." & DbColumns.WarehouseNo & " IN ('" & productNo & "')"
            queryOut = PutAndOrWhere(queryOut, wareHouseNo)
        End If

        crossOut = CrossJoinCompanyProfile(EnumSelectInheritType.ProductInherit, queryOut)
        Return Fill(CommandType.Text, crossOut)
    End Function

    ''' <summary>
    ''' Returns combination stock per warehouse from WarehouseItemsCombination for the listed
    ''' warehouses, with non-zero Qty only; a null or empty list gives an empty DataTable.
    ''' </summary>
    Public Function CreateLaporanStokKombinasiByGudang(Warehouses As List(Of Warehouse)) As DataTable
        Dim WarehouseNoList As String = ""
        If Warehouses IsNot Nothing AndAlso Warehouses.Count > 0 Then
            Dim WarehouseNos As IEnumerable(Of String) = From x In Warehouses Select x.WarehouseNo

            If WarehouseNos IsNot Nothing AndAlso WarehouseNos.Count > 0 Then
                WarehouseNoList = ToSqlInList(WarehouseNos)
            Else
                Return New DataTable
            End If
        Else
            Return New DataTable
        End If

        Dim queryOut As String = " Where " & DbTable.WarehouseItemsCombination & "." & DbColumns.WarehouseNo & " IN ('" & WarehouseNoList & "') and " & DbTable.WarehouseItemsCombination & "." & DbColumns.Qty & " !='0'"
        Dim crossOut As String
        crossOut = CrossJoinCompanyProfile(EnumSelectInheritType.WarehouseItemCombinationView, queryOut)
        Return Fill(CommandType.Text, crossOut)
    End Function

    ''' <summary>
    ''' Returns POS detail rows for one status, restricted to the listed warehouses. It keeps lines
    ''' whose combination Qty is positive or NULL, so sales without a combination quantity still
    ''' appear. The warehouse list is required: null or empty returns an empty DataTable before any
    ''' query runs.
    ''' </summary>
    Public Function CreateLaporanPOSDetailKombinasiByWareHouse(FromDate As Date?, ToDate As Date?, Warehouses As List(Of Warehouse), Status As EnumPOSSalesStatus) As DataTable
        Dim crossOut As String
        Dim warehouseNos As IEnumerable(Of String)
        Dim productNo As String = ""
        Dim queryOut As String = " WHERE " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & Status & " AND (" &
             DbTable.POSCombinations & "." & DbColumns.Qty & " > 0  OR " & DbTable.POSCombinations & "." & DbColumns.Qty & " IS NULL )"


        If Warehouses IsNot Nothing AndAlso Warehouses.Count > 0 Then
            warehouseNos = From x In Warehouses Select x.WarehouseNo
            If warehouseNos IsNot Nothing AndAlso warehouseNos.Count > 0 Then
                productNo = ToSqlInList(warehouseNos)
            Else
                Return New DataTable
            End If
        Else
            Return New DataTable
        End If

        ' The trailing space keeps the optional date condition that may be appended next separated
        ' from the closing parenthesis.
        queryOut &= " AND " & DbTable.POSSalesDetail & "." & DbColumns.WarehouseNo & " IN ('" & productNo & "') "


        If FromDate IsNot Nothing Then
            queryOut &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If
        crossOut = CrossJoinCompanyProfile(EnumSelectInheritType.POSSalesDetailWithCombinationView, queryOut)


        Return Fill(CommandType.Text, crossOut)
    End Function

    ''' <summary>
    ''' Works like the warehouse version above, but the required list is matched on
    ''' POSSales.SalesmanNo. It uses the same positive-or-NULL quantity rule and the same optional
    ''' inclusive date range.
    ''' </summary>
    Public Function CreateLaporanPOSDetailKombinasiBySalesman(FromDate As Date?, ToDate As Date?, Salesmans As List(Of Salesman), Status As EnumPOSSalesStatus) As DataTable
        Dim crossOut As String
        Dim SalesmanNos As IEnumerable(Of String)
        Dim SalesmanNo As String = ""
        Dim queryOut As String = " WHERE " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & Status & " AND (" &
             DbTable.POSCombinations & "." & DbColumns.Qty & " > 0  OR " & DbTable.POSCombinations & "." & DbColumns.Qty & " IS NULL )"

        If Salesmans IsNot Nothing AndAlso Salesmans.Count > 0 Then
            SalesmanNos = From x In Salesmans Select SmNo = x.SalesmanNo
            If SalesmanNos IsNot Nothing AndAlso SalesmanNos.Count > 0 Then
                SalesmanNo = ToSqlInList(SalesmanNos)
            Else
                Return New DataTable
            End If
        Else
            Return New DataTable
        End If

        queryOut &= " AND " & DbTable.POSSales & "." & DbColumns.SalesmanNo & " IN ('" & SalesmanNo & "') "

        If FromDate IsNot Nothing Then
            queryOut &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If
        crossOut = CrossJoinCompanyProfile(EnumSelectInheritType.POSSalesDetailWithCombinationView, queryOut)
        Return Fill(CommandType.Text, crossOut)
    End Function

    ''' <summary>
    ''' Works like the warehouse and salesman versions, but with a required brand list, and POS
    ''' lines whose product has no brand pass along with the listed brands. The brand group goes
    ''' through PutAndOrWhere, while the date range is appended directly with AND because the status
    ''' condition has already opened the WHERE.
    ''' </summary>
    Public Function CreateLaporanPOSDetailKombinasiByBrand(fromDate As Date?, ToDate As Date?, Brands As List(Of Brand), Status As EnumPOSSalesStatus) As DataTable
        Dim crossOut As String
        Dim brandNos As IEnumerable(Of String)
        Dim brandNo As String = ""
        Dim queryOut As String = " WHERE " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & Status & " AND (" &
             DbTable.POSCombinations & "." & DbColumns.Qty & " > 0  OR " & DbTable.POSCombinations & "." & DbColumns.Qty & " IS NULL )"

        If Brands IsNot Nothing AndAlso Brands.Count > 0 Then
            brandNos = From x In Brands Select BNo = x.BrandNo

            If brandNos IsNot Nothing AndAlso brandNos.Count > 0 Then
                brandNo = ToSqlInList(brandNos)

                queryOut = PutAndOrWhere(queryOut, "(" & DbTable.Product & "." & DbColumns.BrandNo & " IN ( '" & brandNo & "' ) Or " & DbTable.Product & "." & DbColumns.BrandNo & " IS NULL)")
            Else
                Return New DataTable
            End If
        Else
            Return New DataTable
        End If

        If fromDate IsNot Nothing Then
            queryOut &= " AND " & DbColumns.SalesDate & ">='" & fromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If
        crossOut = CrossJoinCompanyProfile(EnumSelectInheritType.POSSalesDetailWithCombinationView, queryOut)
        Return Fill(CommandType.Text, crossOut)
    End Function

    ''' <summary>
    ''' Builds the inner part of a quoted SQL IN list: single quotes in each value are doubled,
    ''' Nothing becomes an empty string, and items are joined by ','. Callers add the outer quotes,
    ''' e.g. {"A", "O'B"} gives A','O''B, which becomes IN ('A','O''B'). An empty sequence yields an
    ''' empty string, which CreatePOSSalesDetailHanyaKombinasiReport and
    ''' CreateLaporanStokProductMultiFilter treat as no filter.
    ''' </summary>
    Private Shared Function ToSqlInList(values As IEnumerable(Of String)) As String
        Return String.Join("','", (From v In values Select If(v, "").Replace("'", "''")).ToArray)
    End Function

End Class
End Namespace
