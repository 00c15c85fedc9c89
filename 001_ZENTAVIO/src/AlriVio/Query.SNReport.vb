' Builds report queries by turning the caller's filter lists, product-ID search text and date
' ranges into a SQL criteria string, then running that string against a report view. Most methods
' follow the same path. They collect key numbers from an entity list, double their quotes through
' EscapeSqlQuotes and join them into an IN list. Optional LIKE and inclusive date clauses are then
' added, and the criteria go with an EnumSelectInheritType view selector to
' CrossJoinCompanyProfile, whose returned command text Fill runs. The multi-filter methods
' accumulate clauses with PutAndOrWhere and skip any filter whose list is Nothing or empty. The
' single-list methods write their own WHERE and return an empty DataTable when the list is empty.
' CreatePriceList also loads product images from the configured image folder into a byte-array
' column.
Imports IxroRel.Tiff
Imports IxroRel.AdoNetOOP.SQLFramework
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Data.Common
Imports System.IO
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports IxroRel.TableReport
Imports System.Transactions
Imports CalcEngine
Imports Newtonsoft.Json


Namespace AlriVio
Partial Public Class Query

    Inherits SQLFramework

    ''' <summary>
    ''' Returns rows of the sales-return serial-number view, filtered by any mix of customers,
    ''' products, a product-ID pattern and return date. Each filter is optional: a Nothing or empty
    ''' list adds no clause, so with every filter empty the whole view is queried. Clauses enter
    ''' LimitCriteria in the order the blocks below run.
    ''' </summary>
    Public Function CreateReturPenjualanDetailSNMultiFilterReport(FromDate As Date?, Todate As Date?, Customer As List(Of Customer), Product As List(Of Product), ProductID As String) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String = ""

        '#### Filter By Customer
        If Customer IsNot Nothing AndAlso Customer.Count > 0 Then
            Dim CustList As IEnumerable(Of String) = From customers In Customer
                                                     Select customers.CustomerNo

            ' Example: customers "C01" and "O'K" escape to "C01" and "O''K" and join to
            ' "C01','O''K"; the next line wraps them as " IN ('C01','O''K')". The join separator
            ' supplies the inner quotes, so only the outer pair is added afterwards.
            CriteriaCollection = String.Join("','", CustList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
            ' CriteriaCollection is scratch text reused by every filter block; it is fully
            ' consumed here before the product block overwrites it.
            LimitCriteria = PutAndOrWhere(LimitCriteria, DbTable.SalesReturn & "." & DbColumns.CustomerNo & CriteriaCollection)
        End If

        '#### Filter By Product
        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            Dim ProductList As IEnumerable(Of String) = From Products In Product
                                                     Select Products.ProductNo

            CriteriaCollection = String.Join("','", ProductList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
            ' Customer is matched on the SalesReturn header table, product on the
            ' SalesReturnDetail table.
            LimitCriteria = PutAndOrWhere(LimitCriteria, DbTable.SalesReturnDetail & "." & DbColumns.ProductNo & CriteriaCollection)
        End If

        ' ProductID is user search text turned into a SQL LIKE pattern. With a "?", each "?"
        ' becomes "_" (one character) and no "%" is added, so "AB?1" matches "ABX1" but not
        ' "ABX12". Without "?", the text is wrapped in "%", so "abc" matches any ID containing it.
        If ProductID.Trim <> "" Then
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ' Quotes are doubled after the wildcard step so the whole pattern stays inside one
            ' quoted literal: "O'K" becomes "%O'K%" and then "%O''K%".
            ProductID = Replace(ProductID, "'", "''")
            Dim ProductIDStr As String = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID & "'"
            LimitCriteria = PutAndOrWhere(LimitCriteria, ProductIDStr)
        End If

        ' The bounds are inclusive and formatted with MySettings.InternationalDateFormat. Todate
        ' is read only when FromDate has a value, so the caller must supply both together; a
        ' Todate passed alone adds no filter.
        If FromDate IsNot Nothing Then
            LimitCriteria = PutAndOrWhere(LimitCriteria, DbColumns.SalesReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            LimitCriteria = LimitCriteria
        End If

        ' The accumulated criteria and the view selector go to CrossJoinCompanyProfile; Fill then
        ' runs the returned text as a plain text command.
        Where = CrossJoinCompanyProfile(EnumSelectInheritType.SalesReturnSNView, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Delivery-order counterpart of the sales-return report, run against the delivery-order
    ''' serial-number view with an extra shipment filter. Here the product-ID pattern is added
    ''' first, so it leads the criteria ahead of the list filters.
    ''' </summary>
    Public Function CreateDetailDOSNMultiFilterReport(FromDate As Date?, Todate As Date?, Customer As List(Of Customer), product As List(Of Product), Shipment As List(Of Entities.Shipment), ProductID As String) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String = ""

        If ProductID.Trim <> "" Then
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ProductID = Replace(ProductID, "'", "''")
            Dim ProductIDStr As String = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID & "'"
            LimitCriteria = PutAndOrWhere(LimitCriteria, ProductIDStr)
        End If
        '#### Filter By Customer
        If Customer IsNot Nothing AndAlso Customer.Count > 0 Then
            Dim CustList As IEnumerable(Of String) = From Customers In Customer
                                                     Select Customers.CustomerNo

            CriteriaCollection = String.Join("','", CustList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
            ' Customer and shipment are matched on DeliveryOrder header columns, while the product
            ' list below is matched on DeliveryOrderDetail.
            LimitCriteria = PutAndOrWhere(LimitCriteria, DbTable.DeliveryOrder & "." & DbColumns.CustomerNo & CriteriaCollection)
        End If

        '#### Filter By Product
        If product IsNot Nothing AndAlso product.Count > 0 Then
            Dim ProductList As IEnumerable(Of String) = From ProductItem In product
                                                        Select ProductItem.ProductNo

            CriteriaCollection = String.Join("','", ProductList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
            LimitCriteria = PutAndOrWhere(LimitCriteria, DbTable.DeliveryOrderDetail & "." & DbColumns.ProductNo & CriteriaCollection)
        Else

        End If

        '#### Filter By Shipment
        If Shipment IsNot Nothing AndAlso Shipment.Count > 0 Then
            ' Shipment numbers go through the same escape, join and wrap steps as customers and
            ' products, giving for example " IN ('S1','S2')".
            Dim ShipmentList As IEnumerable(Of String) = From ShipmentItem In Shipment
                                                         Select ShipmentItem.ShipmentNo

            CriteriaCollection = String.Join("','", ShipmentList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
            LimitCriteria = PutAndOrWhere(LimitCriteria, DbTable.DeliveryOrder & "." & DbColumns.ShipmentNo & CriteriaCollection)
        Else

        End If

        If FromDate IsNot Nothing Then
            ' Same inclusive, formatted range as the other reports, here on DeliveryDate; Todate
            ' must accompany FromDate.
            LimitCriteria = PutAndOrWhere(LimitCriteria, DbColumns.DeliveryDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DeliveryDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            LimitCriteria = LimitCriteria
        End If

        Where = CrossJoinCompanyProfile(EnumSelectInheritType.DOSNView, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Single-list delivery report that requires at least one customer. An empty list returns a new
    ''' DataTable with no columns and no rows without querying, so callers cannot rely on the view's
    ''' schema in that case.
    ''' </summary>
    Public Function CreateDetailDOSNReport(FromDate As Date?, Todate As Date?, customer As List(Of Customer)) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String

        If customer.Count > 0 Then
            Dim CustList As IEnumerable(Of String) = From customers In customer
                                                     Select customers.CustomerNo

            CriteriaCollection = String.Join("','", CustList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
        Else
            Return New DataTable
        End If

        ' This method writes its own " WHERE " instead of using PutAndOrWhere, so the date clause
        ' below is joined with a literal " AND ".
        LimitCriteria = " WHERE " & DbTable.DeliveryOrder & "." & DbColumns.CustomerNo & CriteriaCollection

        If FromDate IsNot Nothing Then
            LimitCriteria = LimitCriteria & " AND " & DbColumns.DeliveryDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DeliveryDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            LimitCriteria = LimitCriteria
        End If

        Where = CrossJoinCompanyProfile(EnumSelectInheritType.DOSNView, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Goods-received serial-number report filtered by suppliers, products, product-ID pattern and
    ''' received date. ProductID is checked for Nothing before trimming, so Nothing and blank text
    ''' both skip the pattern.
    ''' </summary>
    Public Function CreateDetailRISNReportMultiFilter(FromDate As Date?, Todate As Date?, Supplier As List(Of Supplier), Product As List(Of Product), ProductID As String) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String = ""

        '#### Filter By Supplier
        If Supplier IsNot Nothing AndAlso Supplier.Count > 0 Then
            Dim SupplierList As IEnumerable(Of String) = From Suppliers In Supplier
                                                     Select Suppliers.SupplierNo

            CriteriaCollection = String.Join("','", SupplierList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
            ' Supplier is matched on the ReceivedItem header, product on ReceivedItemDetail.
            LimitCriteria = PutAndOrWhere(LimitCriteria, DbTable.ReceivedItem & "." & DbColumns.SupplierNo & CriteriaCollection)
        End If

        '#### Filter By Product
        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            Dim ProductList As IEnumerable(Of String) = From Products In Product
                                                     Select Products.ProductNo

            CriteriaCollection = String.Join("','", ProductList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
            LimitCriteria = PutAndOrWhere(LimitCriteria, DbTable.ReceivedItemDetail & "." & DbColumns.ProductNo & CriteriaCollection)
        End If

        If ProductID IsNot Nothing AndAlso ProductID.Trim <> "" Then
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ProductID = Replace(ProductID, "'", "''")
            Dim ProductIDStr As String = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID & "'"
            LimitCriteria = PutAndOrWhere(LimitCriteria, ProductIDStr)
        End If

        If FromDate IsNot Nothing Then
            ' Inclusive ReceivedDate range, added last so it ends the criteria.
            LimitCriteria = PutAndOrWhere(LimitCriteria, DbColumns.ReceivedDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReceivedDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            LimitCriteria = LimitCriteria
        End If

        Where = CrossJoinCompanyProfile(EnumSelectInheritType.RISNView, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Single-list received-item report keyed on suppliers. An empty supplier list returns an
    ''' empty, column-less DataTable with no query.
    ''' </summary>
    Public Function CreateDetailRISNReport(FromDate As Date?, Todate As Date?, Supplier As List(Of Supplier)) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String

        If Supplier.Count > 0 Then
            Dim SupplierList As IEnumerable(Of String) = From Suppliers In Supplier
                                                         Select Suppliers.SupplierNo

            CriteriaCollection = String.Join("','", SupplierList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
        Else
            Return New DataTable
        End If

        ' The IN list restricts ReceivedItem.SupplierNo; the optional date clause then extends it
        ' with " AND ".
        LimitCriteria = " WHERE " & DbTable.ReceivedItem & "." & DbColumns.SupplierNo & CriteriaCollection

        If FromDate IsNot Nothing Then
            LimitCriteria = LimitCriteria & " AND " & DbColumns.ReceivedDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReceivedDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            LimitCriteria = LimitCriteria
        End If

        Where = CrossJoinCompanyProfile(EnumSelectInheritType.RISNView, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Adjustment serial-number report for a list of products, optionally limited to an inclusive
    ''' AdjustmentDate range. An empty product list returns an empty DataTable with no query.
    ''' </summary>
    Public Function CreateDetailPenyesuaianSNReport(FromDate As Date?, Todate As Date?, Product As List(Of Product)) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String

        If Product.Count > 0 Then
            Dim ProductList As IEnumerable(Of String) = From Products In Product
                                                        Select Products.ProductNo

            CriteriaCollection = String.Join("','", ProductList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
        Else
            Return New DataTable
        End If

        ' Products are matched on the AdjustmentDetail table, not on the adjustment header.
        LimitCriteria = " WHERE " & DbTable.AdjustmentDetail & "." & DbColumns.ProductNo & CriteriaCollection

        If FromDate IsNot Nothing Then
            LimitCriteria = LimitCriteria & " AND " & DbColumns.AdjustmentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.AdjustmentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            LimitCriteria = LimitCriteria
        End If

        Where = CrossJoinCompanyProfile(EnumSelectInheritType.AdjustmentSNView, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Adjustment serial-number report with optional product, account, date, direction and
    ''' product-ID filters, each adding one clause through PutAndOrWhere only when given.
    ''' </summary>
    Public Function CreateDetailPenyesuaianSNReportMultiFilter(FromDate As Date?, Todate As Date?, Product As List(Of Product), Account As List(Of Account), IsPositive As Boolean?, ProductID As String) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String = ""

        '#### Filter By Product
        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            Dim ProductList As IEnumerable(Of String) = From Products In Product
                                                     Select Products.ProductNo

            CriteriaCollection = String.Join("','", ProductList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
            LimitCriteria = PutAndOrWhere(LimitCriteria, DbTable.AdjustmentDetail & "." & DbColumns.ProductNo & CriteriaCollection)
        Else

        End If

        '#### Filter By Account
        If Account IsNot Nothing AndAlso Account.Count > 0 Then
            Dim AccountList As IEnumerable(Of String) = From Accounts In Account
                                                     Select Accounts.AccountNo

            CriteriaCollection = String.Join("','", AccountList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
            ' Accounts are matched on the Adjustment header, products on AdjustmentDetail.
            LimitCriteria = PutAndOrWhere(LimitCriteria, DbTable.Adjustment & "." & DbColumns.AccountNo & CriteriaCollection)
        Else

        End If

        If FromDate IsNot Nothing Then
            LimitCriteria = PutAndOrWhere(LimitCriteria, DbColumns.AdjustmentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.AdjustmentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            LimitCriteria = LimitCriteria
        End If

        ' IsPositive works as a three-state switch: Nothing adds no clause, True keeps rows where
        ' the column is 1, and False keeps rows where it is 0.
        If IsPositive IsNot Nothing Then
            If IsPositive IsNot Nothing AndAlso IsPositive Then
                LimitCriteria = PutAndOrWhere(LimitCriteria, DbTable.Adjustment & "." & DbColumns.IsPositive & " = 1 ")
            Else
                LimitCriteria = PutAndOrWhere(LimitCriteria, DbTable.Adjustment & "." & DbColumns.IsPositive & " = 0 ")
            End If
        End If

        ' Same LIKE rules as the other reports: "?" becomes "_" for an exact-length match,
        ' otherwise the text is wrapped in "%", and quotes are doubled afterwards.
        If ProductID IsNot Nothing AndAlso ProductID.Trim <> "" Then
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ProductID = Replace(ProductID, "'", "''")
            Dim ProductIDStr As String = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID & "'"
            LimitCriteria = PutAndOrWhere(LimitCriteria, ProductIDStr)
        End If

        Where = CrossJoinCompanyProfile(EnumSelectInheritType.AdjustmentSNView, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Purchase list selected by due date. The only filter is the optional inclusive DueDate range,
    ''' which goes with the purchase view selector.
    ''' </summary>
    Public Function CreatePembelianByDueDateReport(FromDate As Date?, Todate As Date?) As DataTable
        Dim Where As String
        Dim LimitCriteria As String = ""

        If FromDate IsNot Nothing Then
            LimitCriteria = LimitCriteria & " AND " & DbColumns.DueDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DueDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            LimitCriteria = LimitCriteria
        End If

        Where = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseInherit, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Purchase detail report for a list of suppliers, optionally within an inclusive PurchaseDate
    ''' range. An empty list returns an empty DataTable without querying.
    ''' </summary>
    Public Function CreateDetailPembelianReport(FromDate As Date?, Todate As Date?, Supplier As List(Of Supplier)) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String

        If Supplier.Count > 0 Then
            Dim SupplierList As IEnumerable(Of String) = From suppliers In Supplier
                                                        Select suppliers.SupplierNo

            CriteriaCollection = String.Join("','", SupplierList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
        Else
            Return New DataTable
        End If

        ' The supplier filter targets the Purchase header table, while the selector below picks
        ' the purchase-detail view.
        LimitCriteria = " WHERE " & DbTable.Purchase & "." & DbColumns.SupplierNo & CriteriaCollection

        If FromDate IsNot Nothing Then
            LimitCriteria = LimitCriteria & " AND " & DbColumns.PurchaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            LimitCriteria = LimitCriteria
        End If

        Where = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseDetailInherit, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Purchase detail report for a list of products. The filter is on PurchaseDetail.ProductNo
    ''' with the same optional PurchaseDate range, and an empty list returns an empty DataTable.
    ''' </summary>
    Public Function CreateDetailPembelianByProductReport(FromDate As Date?, Todate As Date?, Product As List(Of Product)) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String

        If Product.Count > 0 Then
            Dim ProductList As IEnumerable(Of String) = From Products In Product
                                                        Select Products.ProductNo

            CriteriaCollection = String.Join("','", ProductList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
        Else
            Return New DataTable
        End If

        LimitCriteria = " WHERE " & DbTable.PurchaseDetail & "." & DbColumns.ProductNo & CriteriaCollection

        If FromDate IsNot Nothing Then
            LimitCriteria = LimitCriteria & " AND " & DbColumns.PurchaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            LimitCriteria = LimitCriteria
        End If

        Where = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseDetailInherit, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Warehouse items whose product belongs to one of the given brands. An empty brand list
    ''' returns an empty DataTable without querying.
    ''' </summary>
    Public Function CreateWarehouseItemByBrandReport(obj As List(Of Brand)) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String

        If obj.Count > 0 Then
            Dim CustList As IEnumerable(Of String) = From List In obj
                                                     Select CStr(List.BrandNo)

            ' BrandNo values are converted with CStr and joined without quotes or escaping, so
            ' brands 3 and 7 give " IN (3,7)" as a numeric-style list.
            CriteriaCollection = String.Join(",", CustList.ToArray())
            CriteriaCollection = " IN (" & CriteriaCollection & ")"
        Else
            Return New DataTable
        End If

        LimitCriteria = " WHERE " & DbTable.Product & "." & DbColumns.BrandNo & CriteriaCollection

        LimitCriteria = LimitCriteria
        Where = CrossJoinCompanyProfile(EnumSelectInheritType.WarehouseItemInherit, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Product stock for the given brands, against the product view. An empty brand list returns an
    ''' empty DataTable.
    ''' </summary>
    Public Function CreateStockByBrandReport(obj As List(Of Brand)) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String

        If obj.Count > 0 Then
            Dim CustList As IEnumerable(Of String) = From List In obj
                                                     Select CStr(List.BrandNo)

            ' Here the same brand numbers are quoted and escaped, so brands 3 and 7 give " IN
            ' ('3','7')" and are compared as text literals.
            CriteriaCollection = String.Join("','", CustList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
        Else
            Return New DataTable
        End If

        LimitCriteria = " WHERE " & DbTable.Product & "." & DbColumns.BrandNo & CriteriaCollection

        LimitCriteria = LimitCriteria
        Where = CrossJoinCompanyProfile(EnumSelectInheritType.ProductInherit, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Payables grouped by supplier type: suppliers are kept when their SupplierTypeNo, converted
    ''' to text and quoted, is in the list. An empty list returns an empty DataTable.
    ''' </summary>
    Public Function CreateHutangByTipeReport(Supplier As List(Of SupplierType)) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String

        If Supplier.Count > 0 Then
            Dim CustList As IEnumerable(Of String) = From List In Supplier
                                                     Select CStr(List.SupplierTypeNo)

            CriteriaCollection = String.Join("','", CustList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
        Else
            Return New DataTable
        End If

        LimitCriteria = " WHERE " & DbTable.Supplier & "." & DbColumns.SupplierTypeNo & CriteriaCollection

        LimitCriteria = LimitCriteria
        Where = CrossJoinCompanyProfile(EnumSelectInheritType.SupplierInherit, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Bill-of-material rows for the given finished products, ordered by bill number. An empty
    ''' product list returns an empty DataTable.
    ''' </summary>
    Public Function CreateBillofMaterialbyProductReport(Product As List(Of Product)) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String

        If Product.Count > 0 Then
            Dim ProductList As IEnumerable(Of String) = From products In Product
                                                        Select products.ProductNo

            CriteriaCollection = String.Join("','", ProductList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
        Else
            Return New DataTable
        End If

        LimitCriteria = " WHERE " & DbTable.BillOfMaterial & "." & DbColumns.ProductNo & CriteriaCollection
        ' ORDER BY is appended to the criteria itself, so it must stay the last piece added. Any
        ' clause appended after it would land behind the ORDER BY.
        LimitCriteria = LimitCriteria & " ORDER BY " & DbTable.BillOfMaterial & "." & DbColumns.BillOfMaterialNo


        Where = CrossJoinCompanyProfile(EnumSelectInheritType.BillofMaterialView, LimitCriteria, Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Bill-of-material report for a list of bills. An empty list returns an empty DataTable
    ''' without querying.
    ''' </summary>
    Public Function CreateBillofMaterialReport(BillofMaterial As List(Of BillOfMaterial)) As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String

        If BillofMaterial.Count > 0 Then
            Dim CustList As IEnumerable(Of String) = From BOMs In BillofMaterial
                                                     Select BOMs.BillOfMaterialNo

            CriteriaCollection = String.Join("','", CustList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
        Else
            Return New DataTable
        End If

        LimitCriteria = " WHERE " & DbColumns.BillOfMaterialNo & CriteriaCollection
        LimitCriteria = LimitCriteria & " ORDER BY " & DbColumns.BillOfMaterialNo

        Where = CrossJoinCompanyProfile(EnumSelectInheritType.BillofMaterialView, "", Nothing)

        Return Fill(CommandType.Text, Where, Nothing, True)
    End Function

    ''' <summary>
    ''' Price list for the given products, ordered by product name, with each product's image
    ''' attached as JPEG bytes. An empty list returns an empty DataTable.
    ''' </summary>
    Public Function CreatePriceList(Product As List(Of Product)) As DataTable
        Dim dt As DataTable
        Dim CriteriaCollection As String = ""
        Dim Where As String
        Dim LimitCriteria As String

        If Product.Count > 0 Then
            Dim ProductList As IEnumerable(Of String) = From products In Product
                                                        Select products.ProductNo

            CriteriaCollection = String.Join("','", ProductList.Select(Function(v) EscapeSqlQuotes(v)).ToArray())
            CriteriaCollection = " IN ('" & CriteriaCollection & "')"
        Else
            Return New DataTable
        End If

        LimitCriteria = " WHERE " & DbTable.Product & "." & DbColumns.ProductNo & CriteriaCollection
        ' Ordering travels inside the criteria string, after the WHERE clause, for
        ' CrossJoinCompanyProfile to place in the command.
        LimitCriteria = LimitCriteria & " ORDER BY " & DbColumns.ProductName

        Where = CrossJoinCompanyProfile(EnumSelectInheritType.PriceListView, LimitCriteria, Nothing)

        dt = Fill(CommandType.Text, Where, Nothing, True)

        ' The image column is added only when rows came back; an empty result is returned as is,
        ' without a ProductImage column.
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            dt.Columns.Add("ProductImage", GetType(Byte()))
            For i As Integer = 0 To dt.Rows.Count - 1
                ' FileName comes from each row, so every product can point to its own image file
                ' inside the shared image folder.
                Dim filename As String = dt.Rows(i)(DbColumns.FileName).ToString
                ' Ensures exactly one backslash between folder and file: "Images" becomes
                ' "Images\", while "Images\" is kept unchanged.
                Dim imagepath As String = If(Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")
                ' Rows whose image file is absent keep DBNull in ProductImage; only existing files
                ' are loaded.
                If IO.File.Exists(imagepath & filename) Then

                    Dim _m As New MemoryStream
                    Dim image = System.Drawing.Image.FromFile(imagepath & filename)
                    ' The image is decoded and re-encoded as JPEG whatever its source format, so
                    ' the column holds JPEG data for every loaded file.
                    image.Save(_m, Imaging.ImageFormat.Jpeg)
                    dt.Rows(i)("ProductImage") = _m.GetBuffer()
                    _m.Dispose()
                End If
            Next
        End If
        Return dt
    End Function

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a '...' SQL literal: "O'K" becomes
    ''' "O''K". Every quoted IN list in this class passes its values through here.
    ''' </summary>
    Private Shared Function EscapeSqlQuotes(Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

End Class
End Namespace
