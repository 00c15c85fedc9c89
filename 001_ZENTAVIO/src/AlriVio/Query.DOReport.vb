' Builds report data for categories, serial numbers, owing purchases and sales, other deposits,
' delivery orders and collector commissions. Most methods turn the caller's list of selected
' records into a quoted IN list of their key numbers, add optional inclusive date bounds and other
' conditions as literal SQL text, and pass that WHERE text to CrossJoinCompanyProfile with a
' report-specific EnumSelectInheritType. The returned text is run through Fill as
' CommandType.Text. Single-list methods return an empty DataTable without querying when their list
' is empty, while the multi-filter methods skip absent filters and combine the rest through
' PutAndOrWhere. The collector commission report instead queries through BisDataContext inside a
' TransactionScope.
Imports System.Transactions

Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio

Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework
#Region "Report"
        ''' <summary>
        ''' The list must not be Nothing, since Count is read directly. An empty list yields a
        ''' DataTable with no columns or rows, and no query is run.
        ''' </summary>
        Public Function CreateBarangPerGudangByCategoryReport(Category As List(Of Category)) As DataTable
            Dim CategoryQuery = "", SQLView = ""
            If Category.Count > 0 Then
                Dim CategorySelected = From p In Category
                                       Select p.CategoryNo

                ' Joining with "','" and then wrapping turns CategoryNo values A1 and B2 into " IN
                ' ('A1','B2')". A single value A1 gives " IN ('A1')". Key values are inserted as
                ' they are, with no quoting of their own.
                CategoryQuery = String.Join("','", CategorySelected.ToArray)
                CategoryQuery = " IN ('" & CategoryQuery & "')"
            Else
                Return New DataTable
            End If
            SQLView = " WHERE " & DbTable.Product & "." & DbColumns.CategoryNo & CategoryQuery
            SQLView = SQLView
            ' The inherit type picks the report-specific query that CrossJoinCompanyProfile builds
            ' around this WHERE text. Fill then runs the text it returns.
            SQLView = CrossJoinCompanyProfile(EnumSelectInheritType.WarehouseItemInherit, SQLView, Nothing)
            Return Fill(CommandType.Text, SQLView, Nothing, True)
        End Function
        ''' <summary>
        ''' Filters serial-number rows by ProductNo, and optionally by ExpiredDate, so the date
        ''' range here means expiry rather than a transaction date.
        ''' </summary>
        Public Function CreateDaftarProductSNReport(FromDate As Date?, Todate As Date?, Product As List(Of Product)) As DataTable
            Dim ProductQuery = "", SQLView = ""
            If Product.Count > 0 Then
                Dim ProductSelected = From p In Product
                                       Select p.ProductNo

                ProductQuery = String.Join("','", ProductSelected.ToArray)
                ProductQuery = " IN ('" & ProductQuery & "')"
            Else
                Return New DataTable
            End If
            SQLView = " WHERE " & DbTable.ProductSerialNumber & "." & DbColumns.ProductNo & ProductQuery
            ' Only FromDate decides whether the range applies. Todate.Value is read in the same
            ' branch, so a caller who gives FromDate must also give Todate. Both bounds are
            ' inclusive and are formatted with MySettings.InternationalDateFormat as quoted string
            ' literals.
            If FromDate.HasValue Then
                SQLView = SQLView & " AND " & DbColumns.ExpiredDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ExpiredDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
                SQLView = SQLView
            End If
            SQLView = CrossJoinCompanyProfile(EnumSelectInheritType.ProductSerialNumberInherit, SQLView, Nothing)
            Return Fill(CommandType.Text, SQLView, Nothing, True)
        End Function
        ''' <summary>
        ''' Filters Purchase rows by SupplierNo, with an optional PurchaseDate range. MustPay &gt; 0
        ''' is added in every case.
        ''' </summary>
        Public Function CreatePurchaseOwingReport(FromDate As Date?, Todate As Date?, Supplier As List(Of Supplier)) As DataTable
            Dim SupplierQuery = "", SQLView = ""
            If Supplier.Count > 0 Then
                Dim SupplierSelected = From p In Supplier
                                       Select p.SupplierNo

                SupplierQuery = String.Join("','", SupplierSelected.ToArray)
                SupplierQuery = " IN ('" & SupplierQuery & "')"
            Else
                Return New DataTable
            End If
            SQLView = " WHERE " & DbTable.Purchase & "." & DbColumns.SupplierNo & SupplierQuery
            If FromDate.HasValue Then
                SQLView = SQLView & " AND " & DbColumns.PurchaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'" & "AND " & DbColumns.MustPay & ">0"
            Else
                ' Even without a date range, the MustPay condition is appended directly after the
                ' IN list's closing parenthesis. That keeps only rows where MustPay is positive in
                ' both branches.
                SQLView = SQLView & "AND " & DbColumns.MustPay & ">0"
            End If
            SQLView = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseInherit, SQLView, Nothing)
            Return Fill(CommandType.Text, SQLView, Nothing, True)
        End Function
        ''' <summary>
        ''' Mirrors CreatePurchaseOwingReport, but works on Sales rows keyed by CustomerNo with a
        ''' SalesDate range.
        ''' </summary>
        Public Function CreateSalesOwingReport(FromDate As Date?, Todate As Date?, Customer As List(Of Customer)) As DataTable
            Dim CustomerQuery = "", SQLView = ""
            If Customer.Count > 0 Then
                Dim CustomerSelected = From c In Customer
                                       Select c.CustomerNo

                CustomerQuery = String.Join("','", CustomerSelected.ToArray)
                CustomerQuery = " IN ('" & CustomerQuery & "')"
            Else
                Return New DataTable
            End If
            SQLView = " WHERE " & DbTable.Sales & "." & DbColumns.CustomerNo & CustomerQuery
            If FromDate.HasValue Then
                SQLView = SQLView & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'" & "AND " & DbColumns.MustPay & ">0"
            Else
                SQLView = SQLView & "AND " & DbColumns.MustPay & ">0"
            End If
            SQLView = CrossJoinCompanyProfile(EnumSelectInheritType.SalesInherit, SQLView, Nothing)
            Return Fill(CommandType.Text, SQLView, Nothing, True)
        End Function
        ''' <summary>
        ''' Filters OtherDeposits rows by AccountNo, with an optional DepositDate range.
        ''' </summary>
        Public Function CreatePenerimaanLainReport(FromDate As Date?, Todate As Date?, Account As List(Of Account)) As DataTable
            Dim AccountQuery = "", SQLView = ""
            If Account.Count > 0 Then
                Dim AccountSelected = From p In Account
                                       Select p.AccountNo

                AccountQuery = String.Join("','", AccountSelected.ToArray)
                AccountQuery = " IN ('" & AccountQuery & "')"
            Else
                Return New DataTable
            End If
            SQLView = " WHERE " & DbTable.OtherDeposits & "." & DbColumns.AccountNo & AccountQuery
            If FromDate.HasValue Then
                SQLView = SQLView & " AND " & DbColumns.DepositDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DepositDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
                SQLView = SQLView
            End If
            SQLView = CrossJoinCompanyProfile(EnumSelectInheritType.OtherDepositInherit, SQLView, Nothing)
            Return Fill(CommandType.Text, SQLView, Nothing, True)
        End Function

        Public Function CreateKomisiKolektorReport(Kolektor As List(Of Collector)) As List(Of PrintKomisiKolektor)
            Dim Result As List(Of PrintKomisiKolektor) = Nothing
            ' DataContext and TransactionScope are both disposed by the Using blocks. Result is
            ' assigned inside them, so the list is fully materialised by ToList before disposal.
            Using DB As New BisDataContext(_SQLCon)
                ' The scope option and isolation level come from the shared fields _ScopeOption
                ' and _OtherIsoLevel.
                Using TX = New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    ' Tracking is turned off because the rows are only projected into
                    ' PrintKomisiKolektor objects and never updated. It is set before any query
                    ' runs on this context.
                    DB.ObjectTrackingEnabled = False
                    DB.Transaction = _Transac
                    DB.CommandTimeout = _TimeOut

                    ' The Contains over the caller's CollectorNo values becomes an IN filter on
                    ' Collectors. The second From with no join condition pairs every matching
                    ' collector with every CompanyProfiles row. With one profile row, each
                    ' collector appears once; with two, each appears twice; with none, the result
                    ' is empty.
                    Result = (From p In DB.Collectors
                              Where (From s In Kolektor
                                     Select s.CollectorNo).Contains(p.CollectorNo)
                              From h In DB.CompanyProfiles
                              Select New PrintKomisiKolektor With {
                        .CollectorID = p.CollectorID,
                        .CollectorName = p.CollectorName,
                        .Commission = p.Commission,
                        .CompanyAddress = h.Address,
                        .CompanyEmail = h.Email,
                        .CompanyFax = h.FirstFaxNumber,
                        .CompanyName = h.CompanyName,
                        .CompanyNPWP = h.NPWP,
                        .CompanyPhone = h.FirstPhoneNumber,
                        .CompanyWebsite = h.WebAddress
                        }).ToList
                    ' Completing the scope before disposal lets it commit; the work here is
                    ' read-only.
                    TX.Complete()
                End Using
            End Using
            Return Result
        End Function

        ''' <summary>
        ''' Uses the same filter text as CreatePenerimaanLainReport and differs only in passing
        ''' OtherDepositDetailInherit.
        ''' </summary>
        Public Function CreateDetailPenerimaanLainReport(FromDate As Date?, Todate As Date?, Account As List(Of Account)) As DataTable
            Dim AccountQuery = "", SQLView = ""
            If Account.Count > 0 Then
                Dim AccountSelected = From p In Account
                                       Select p.AccountNo

                AccountQuery = String.Join("','", AccountSelected.ToArray)
                AccountQuery = " IN ('" & AccountQuery & "')"
            Else
                Return New DataTable
            End If
            SQLView = " WHERE " & DbTable.OtherDeposits & "." & DbColumns.AccountNo & AccountQuery
            If FromDate.HasValue Then
                SQLView = SQLView & " AND " & DbColumns.DepositDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DepositDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
                SQLView = SQLView
            End If
            SQLView = CrossJoinCompanyProfile(EnumSelectInheritType.OtherDepositDetailInherit, SQLView, Nothing)
            Return Fill(CommandType.Text, SQLView, Nothing, True)
        End Function
        ''' <summary>
        ''' Every filter is optional. A Nothing or empty list is skipped rather than ending the
        ''' method, so with no filters at all the full delivery-order set is requested.
        ''' </summary>
        Public Function CreateDOMultiFilterReport(FromDate As Date?, Todate As Date?, Customer As List(Of Customer), Shipment As List(Of Shipment)) As DataTable
            Dim CustomerQuery = "", SQLView = "", SQLWhere = ""
            If Customer IsNot Nothing AndAlso Customer.Count > 0 Then
                Dim CustomerSelected = From p In Customer
                                        Select p.CustomerNo

                CustomerQuery = String.Join("','", CustomerSelected.ToArray)
                CustomerQuery = " IN ('" & CustomerQuery & "')"
                ' SQLWhere starts empty, and each condition is combined through PutAndOrWhere.
                ' Unlike the single-list methods, no " WHERE " is written here.
                SQLWhere = PutAndOrWhere(SQLWhere, DbTable.DeliveryOrder & "." & DbColumns.CustomerNo & CustomerQuery)
            Else
            End If

            If Shipment IsNot Nothing AndAlso Shipment.Count > 0 Then
                Dim ShipmentSelected = From p In Shipment
                                       Select p.ShipmentNo

                ' CustomerQuery is reused for the shipment IN list. The customer text has already
                ' been folded into SQLWhere, so overwriting it loses nothing.
                CustomerQuery = String.Join("','", ShipmentSelected.ToArray)
                CustomerQuery = " IN ('" & CustomerQuery & "')"
                SQLWhere = PutAndOrWhere(SQLWhere, DbTable.DeliveryOrder & "." & DbColumns.ShipmentNo & CustomerQuery)
            End If
            If FromDate.HasValue Then
                ' The date range is added as one combined condition with inclusive bounds. As
                ' elsewhere, Todate must have a value whenever FromDate does.
                SQLWhere = PutAndOrWhere(SQLWhere, DbColumns.DeliveryDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DeliveryDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

            Else
                SQLWhere = SQLWhere
            End If

            ' When no filter applied, an empty string is passed as the WHERE text.
            SQLView = CrossJoinCompanyProfile(EnumSelectInheritType.DeliveryOrderInherit, SQLWhere, Nothing)
            Return Fill(CommandType.Text, SQLView, Nothing, True)
        End Function

        ''' <summary>
        ''' Unlike CreateDOMultiFilterReport, the customer list is required here. It must not be
        ''' Nothing, and an empty list returns an empty DataTable.
        ''' </summary>
        Public Function CreateDOReport(FromDate As Date?, Todate As Date?, Customer As List(Of Customer)) As DataTable
            Dim CustomerQuery = "", SQLView = ""
            If Customer.Count > 0 Then
                Dim CustomerSelected = From p In Customer
                                       Select p.CustomerNo

                CustomerQuery = String.Join("','", CustomerSelected.ToArray)
                CustomerQuery = " IN ('" & CustomerQuery & "')"
            Else
                Return New DataTable
            End If
            SQLView = " WHERE " & DbTable.DeliveryOrder & "." & DbColumns.CustomerNo & CustomerQuery
            If FromDate.HasValue Then
                SQLView = SQLView & " AND " & DbColumns.DeliveryDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DeliveryDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
                SQLView = SQLView
            End If
            SQLView = CrossJoinCompanyProfile(EnumSelectInheritType.DeliveryOrderInherit, SQLView, Nothing)
            Return Fill(CommandType.Text, SQLView, Nothing, True)
        End Function
        ''' <summary>
        ''' Combines a ProductID pattern with optional customer, product, shipment and date filters
        ''' over delivery-order detail rows. Each present filter is ANDed or ORed through
        ''' PutAndOrWhere in that order.
        ''' </summary>
        Public Function CreateDetailDOMultiFilterReport(FromDate As Date?, Todate As Date?, Customer As List(Of Customer), product As List(Of Product), Shipment As List(Of Shipment), ProductID As String) As DataTable
            Dim CustomerQuery = "", SQLView = "", SQLWhere = "", Filter = ""
            ' ProductID must not be Nothing. Trim is used only for the emptiness test, so leading
            ' or trailing spaces stay in the pattern.
            If ProductID.Trim <> "" Then
                ' A "?" in the input marks an exact-length pattern: each "?" becomes the
                ' single-character LIKE wildcard "_", and no "%" is added. For example, "AB?1"
                ' becomes "AB_1", matching "ABC1" but not "ABCD1". Without "?", the value is
                ' wrapped as "%AB%" so it matches anywhere.
                If ProductID.Contains("?") Then
                    ProductID = Replace(ProductID, "?", "_")
                Else
                    ProductID = "%" & ProductID & "%"
                End If
                ' Single quotes are doubled so the pattern stays inside its string literal: "O'K"
                ' becomes 'O''K'.
                Filter = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID.Replace("'", "''") & "'"
                SQLWhere = PutAndOrWhere(SQLWhere, Filter)
            End If
            If Customer IsNot Nothing AndAlso Customer.Count > 0 Then

                Dim CustomerSelected = From p In Customer
                                       Select p.CustomerNo

                CustomerQuery = String.Join("','", CustomerSelected.ToArray)
                CustomerQuery = " IN ('" & CustomerQuery & "')"
                SQLWhere = PutAndOrWhere(SQLWhere, DbTable.DeliveryOrder & "." & DbColumns.CustomerNo & CustomerQuery)
            Else
            End If

            If product IsNot Nothing AndAlso product.Count > 0 Then
                Dim productSelected = From p In product
                                       Select p.ProductNo

                ' The product IN list is taken from ProductNo and applied to the
                ' DeliveryOrderDetail table, not to Product.
                CustomerQuery = String.Join("','", productSelected.ToArray)
                CustomerQuery = " IN ('" & CustomerQuery & "')"
                SQLWhere = PutAndOrWhere(SQLWhere, DbTable.DeliveryOrderDetail & "." & DbColumns.ProductNo & CustomerQuery)
            Else
            End If
            If Shipment IsNot Nothing AndAlso Shipment.Count > 0 Then
                Dim ShipmentSelected = From p In Shipment
                                        Select p.ShipmentNo

                CustomerQuery = String.Join("','", ShipmentSelected.ToArray)
                CustomerQuery = " IN ('" & CustomerQuery & "')"
                SQLWhere = PutAndOrWhere(SQLWhere, DbTable.DeliveryOrder & "." & DbColumns.ShipmentNo & CustomerQuery)
            End If
            If FromDate.HasValue Then
                SQLWhere = PutAndOrWhere(SQLWhere, DbColumns.DeliveryDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DeliveryDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
            Else
                SQLWhere = SQLWhere
            End If
            ' The detail inherit type matches the DeliveryOrderDetail and Product columns
            ' referenced in the filters above.
            SQLView = CrossJoinCompanyProfile(EnumSelectInheritType.DeliveryOrderDetailInherit, SQLWhere, Nothing)
            Return Fill(CommandType.Text, SQLView, Nothing, True)
        End Function


#End Region

    End Class

End Namespace
