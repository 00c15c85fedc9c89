Option Strict Off
Imports System.Data.Common
Imports Ixrorel
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.objectOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


    Public Function CreateDetailDOKombinasiMultiFilterReport(ByVal FromDate As Date?, ByVal Todate As Date?,
                                                             ByVal Customer As List(Of Customer), ByVal product As List(Of Product),
                                                             ByVal Shipment As List(Of Shipment),
                                                             ByVal ProductID As String) As DataTable

        Dim InCondition As String = ""

        'Where Clause
        Dim WhereString As String = ""

        If ProductID.Trim() <> "" Then
            Dim whereproductID As String
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ProductID = Replace(ProductID, "'", "''")

            whereproductID = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" + ProductID + "'"

            WhereString = PutAndOrWhere(WhereString, whereproductID)
        End If


        If Not Customer Is Nothing AndAlso Customer.Count > 0 Then
            Dim Customers As IEnumerable(Of String) = Customer.Select(Function(b) Replace(b.CustomerNo, "'", "''"))
            InCondition = String.Join("','", Customers.ToArray())
            InCondition = " IN ('" + InCondition + "')"

            WhereString = PutAndOrWhere(WhereString, DbTable.DeliveryOrder & "." & DbColumns.CustomerNo & InCondition)

        Else
        End If

        If Not product Is Nothing AndAlso product.Count > 0 Then
            Dim Products As IEnumerable(Of String) = product.Select(Function(b) Replace(b.productNo, "'", "''"))
            InCondition = String.Join("','", Products.ToArray())
            InCondition = " IN ('" + InCondition + "')"

            WhereString = PutAndOrWhere(WhereString, DbTable.DeliveryOrderDetail & "." & DbColumns.ProductNo & InCondition)
        Else
        End If
        If Not Shipment Is Nothing AndAlso Shipment.Count > 0 Then
            Dim Shipments As IEnumerable(Of String) = Shipment.Select(Function(b) Replace(b.ShipmentNo, "'", "''"))
            InCondition = String.Join("','", Shipments.ToArray())
            InCondition = " IN ('" + InCondition + "')"

            WhereString = PutAndOrWhere(WhereString, DbTable.DeliveryOrder & "." & DbColumns.ShipmentNo & InCondition)
        End If

        If FromDate.HasValue Then

            WhereString = Me.PutAndOrWhere(WhereString, DbColumns.DeliveryDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DeliveryDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

        Else
            WhereString = WhereString
        End If

        WhereString = Me.PutAndOrWhere(WhereString, " ( " & DbTable.DeliveryOrderDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.DeliveryOrderDetailCombination & "." & DbColumns.Qty & " IS NULL )")

        Dim q As String = Me.CrossJoinCompanyProfile(EnumTableFeatures.DeliveryOrder, "", Nothing)
        q = JoinCombination(EnumSelectInheritType.DeliveryOrderDetailInherit, q, WhereString, True)

        Return Me.Fill(CommandType.Text, q, Nothing, True)
    End Function

    Public Function CreateDetailDOReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Customer As List(Of Customer)) As DataTable

        Dim InCondition As String = ""


        If Customer.Count > 0 Then
            Dim Customers As IEnumerable(Of String) = Customer.Select(Function(b) Replace(b.CustomerNo, "'", "''"))
            InCondition = String.Join("','", Customers.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        Dim where As String = " WHERE " & DbTable.DeliveryOrder & "." & DbColumns.CustomerNo & InCondition
        If FromDate.HasValue Then

            where &= " AND " & DbColumns.DeliveryDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DeliveryDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"

        Else
            where = where
        End If
        Dim q As String = Me.CrossJoinCompanyProfile(EnumTableFeatures.DeliveryOrder, where, Nothing)
        Return Me.Fill(CommandType.Text, q, Nothing, True)
    End Function
    Public Function CreateDetailDOKombinasiReportMultiFilter(ByVal FromDate As Date?, ByVal Todate As Date?,
                                                  ByVal Customer As List(Of Customer),
                                                 ByVal product As List(Of Product),
                                                            ByVal Shipment As List(Of Shipment),
                                                   ByVal ProductID As String) As DataTable

        Dim InCondition As String = ""

        'Where Clause
        Dim WhereString As String = " WHERE  ( " & DbTable.DeliveryOrderDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.DeliveryOrderDetailCombination & "." & DbColumns.Qty & " is NULL )"


        If ProductID.Trim() <> "" Then
            Dim whereproductID As String
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ProductID = Replace(ProductID, "'", "''")

            whereproductID = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" + ProductID + "'"

            WhereString = PutAndOrWhere(WhereString, whereproductID)
        End If


        If Not Customer Is Nothing AndAlso Customer.Count > 0 Then
            Dim Customers As IEnumerable(Of String) = Customer.Select(Function(b) Replace(b.CustomerNo, "'", "''"))
            InCondition = String.Join("','", Customers.ToArray())
            InCondition = " IN ('" + InCondition + "')"

            WhereString = PutAndOrWhere(WhereString, DbTable.DeliveryOrder & "." & DbColumns.CustomerNo & InCondition)

        Else
        End If

        If Not product Is Nothing AndAlso product.Count > 0 Then
            Dim Products As IEnumerable(Of String) = product.Select(Function(b) Replace(b.productNo, "'", "''"))
            InCondition = String.Join("','", Products.ToArray())
            InCondition = " IN ('" + InCondition + "')"

            WhereString = PutAndOrWhere(WhereString, DbTable.DeliveryOrderDetail & "." & DbColumns.ProductNo & InCondition)
        Else
        End If
        If Not Shipment Is Nothing AndAlso Shipment.Count > 0 Then
            Dim Shipments As IEnumerable(Of String) = Shipment.Select(Function(b) Replace(b.ShipmentNo, "'", "''"))
            InCondition = String.Join("','", Shipments.ToArray())
            InCondition = " IN ('" + InCondition + "')"

            WhereString = PutAndOrWhere(WhereString, DbTable.DeliveryOrder & "." & DbColumns.ShipmentNo & InCondition)
        End If

        If FromDate.HasValue Then

            WhereString = Me.PutAndOrWhere(WhereString, DbColumns.DeliveryDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DeliveryDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

        Else
            WhereString = WhereString
        End If

        Dim q As String = Me.CrossJoinCompanyProfile(EnumTableFeatures.DeliveryOrder, "", Nothing)
        q = JoinCombination(EnumSelectInheritType.DeliveryOrderDetailInherit, q, WhereString, True)

        Return Me.Fill(CommandType.Text, q, Nothing, True)
    End Function

    Public Function CreateRIReportMultiFilter(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Supplier As List(Of Supplier), ByVal Shipment As List(Of Shipment)) As DataTable

        Dim InCondition As String = ""

        Dim whereString As String = ""

        If Not Supplier Is Nothing AndAlso Supplier.Count > 0 Then
            Dim Suppliers As IEnumerable(Of String) = Supplier.Select(Function(b) Replace(b.SupplierNo, "'", "''"))
            InCondition = String.Join("','", Suppliers.ToArray())
            InCondition = " IN ('" + InCondition + "')"

            whereString = PutAndOrWhere(whereString, DbTable.ReceivedItem & "." & DbColumns.SupplierNo & InCondition)

        End If

        If Not Shipment Is Nothing AndAlso Shipment.Count > 0 Then
            Dim shipments As IEnumerable(Of Integer) = Shipment.Select(Function(b) b.ShipmentNo)
            InCondition = String.Join("','", shipments.ToArray())
            InCondition = " IN ('" + InCondition + "')"

            whereString = PutAndOrWhere(whereString, DbTable.ReceivedItem & "." & DbColumns.ShipmentNo & InCondition)
        End If

        If FromDate.HasValue Then

            whereString = Me.PutAndOrWhere(whereString, DbColumns.ReceivedDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReceivedDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            whereString = whereString
        End If

        Dim q As String = Me.CrossJoinCompanyProfile(EnumTableFeatures.ReceivedItem, whereString, Nothing)
        Return Me.Fill(CommandType.Text, q, Nothing, True)
    End Function
    Public Function CreateRIReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Supplier As List(Of Supplier)) As DataTable

        Dim InCondition As String = ""

        If Supplier.Count > 0 Then
            Dim Suppliers As IEnumerable(Of String) = Supplier.Select(Function(b) Replace(b.SupplierNo, "'", "''"))
            InCondition = String.Join("','", Suppliers.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        Dim where As String = " WHERE " & DbTable.ReceivedItem & "." & DbColumns.SupplierNo & InCondition
        If FromDate.HasValue Then

            where &= " AND " & DbColumns.ReceivedDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReceivedDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"

        Else
            where = where
        End If
        Dim q As String = Me.CrossJoinCompanyProfile(EnumTableFeatures.ReceivedItem, where, Nothing)
        Return Me.Fill(CommandType.Text, q, Nothing, True)
    End Function
    Public Function CreateDetailRIKombinasiReportMultiFilter(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Supplier As List(Of Supplier),
                                                             ByVal Product As List(Of Product), ByVal ProductID As String) As DataTable
        Dim InCondition As String = ""

        'Where Clause
        Dim WhereString As String = " WHERE  ( " & DbTable.ReceivedItemDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.ReceivedItemDetailCombination & "." & DbColumns.Qty & " is NULL )"


        If Not Supplier Is Nothing AndAlso Supplier.Count > 0 Then
            Dim Suppliers As IEnumerable(Of String) = Supplier.Select(Function(b) Replace(b.SupplierNo, "'", "''"))
            InCondition = String.Join("','", Suppliers.ToArray())
            InCondition = " IN ('" + InCondition + "')"

            WhereString = PutAndOrWhere(WhereString, DbTable.ReceivedItem & "." & DbColumns.SupplierNo & InCondition)
        End If

        If Not Product Is Nothing AndAlso Product.Count > 0 Then
            Dim Products As IEnumerable(Of String) = Product.Select(Function(b) Replace(b.productNo, "'", "''"))
            InCondition = String.Join("','", Products.ToArray())
            InCondition = " IN ('" + InCondition + "')"

            WhereString = PutAndOrWhere(WhereString, DbTable.ReceivedItemDetail & "." & DbColumns.ProductNo & InCondition)

        End If

        If Not ProductID Is Nothing AndAlso ProductID.Trim() <> "" Then
            Dim whereproductID As String
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ProductID = Replace(ProductID, "'", "''")

            whereproductID = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" + ProductID + "'"

            WhereString = PutAndOrWhere(WhereString, whereproductID)
        End If
        If FromDate.HasValue Then

            WhereString = Me.PutAndOrWhere(WhereString, DbColumns.ReceivedDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReceivedDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            WhereString = WhereString
        End If

        Dim q As String = Me.CrossJoinCompanyProfile(EnumTableFeatures.ReceivedItemDetail, "", Nothing)
        q = JoinCombination(EnumSelectInheritType.ReceivedItemDetailInherit, q, WhereString, True)

        Return Me.Fill(CommandType.Text, q, Nothing, True)


    End Function

    Public Function CreateDetailRIReportMultiFilter(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Supplier As List(Of Supplier),
                                                    ByVal Product As List(Of Product), ByVal ProductID As String) As DataTable

        Dim InCondition As String = ""

        'Where Clause
        Dim WhereString As String = ""

        If Not Supplier Is Nothing AndAlso Supplier.Count > 0 Then
            Dim Suppliers As IEnumerable(Of String) = Supplier.Select(Function(b) Replace(b.SupplierNo, "'", "''"))
            InCondition = String.Join("','", Suppliers.ToArray())
            InCondition = " IN ('" + InCondition + "')"

            WhereString = PutAndOrWhere(WhereString, DbTable.ReceivedItem & "." & DbColumns.SupplierNo & InCondition)
        End If

        If Not Product Is Nothing AndAlso Product.Count > 0 Then
            Dim Products As IEnumerable(Of String) = Product.Select(Function(b) Replace(b.productNo, "'", "''"))
            InCondition = String.Join("','", Products.ToArray())
            InCondition = " IN ('" + InCondition + "')"

            WhereString = PutAndOrWhere(WhereString, DbTable.ReceivedItemDetail & "." & DbColumns.ProductNo & InCondition)

        End If

        If Not ProductID Is Nothing AndAlso ProductID.Trim() <> "" Then
            Dim whereproductID As String
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ProductID = Replace(ProductID, "'", "''")

            whereproductID = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" + ProductID + "'"

            WhereString = PutAndOrWhere(WhereString, whereproductID)
        End If
        If FromDate.HasValue Then

            WhereString = Me.PutAndOrWhere(WhereString, DbColumns.ReceivedDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReceivedDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

        Else
            WhereString = WhereString
        End If

        Dim q As String = Me.CrossJoinCompanyProfile(EnumTableFeatures.ReceivedItemDetail, WhereString, Nothing)

        Return Me.Fill(CommandType.Text, q, Nothing, True)
    End Function

    Public Function CreateDetailRIReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Supplier As List(Of Supplier)) As DataTable

        Dim InCondition As String = ""

        If Supplier.Count > 0 Then
            Dim Suppliers As IEnumerable(Of String) = Supplier.Select(Function(b) Replace(b.SupplierNo, "'", "''"))
            InCondition = String.Join("','", Suppliers.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        Dim where As String = " WHERE " & DbTable.ReceivedItem & "." & DbColumns.SupplierNo & InCondition
        If FromDate.HasValue Then

            where &= " AND " & DbColumns.ReceivedDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReceivedDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"

        Else
            where = where
        End If
        Dim q As String = Me.CrossJoinCompanyProfile(EnumTableFeatures.ReceivedItemDetail, where, Nothing)
        Return Me.Fill(CommandType.Text, q, Nothing, True)
    End Function

    Public Function CreateFeedbackReport(ByVal FromDate As Date?, ByVal Todate As Date?) As DataTable

        Dim InCondition As String = ""
        Dim where As String = ""

        If FromDate.HasValue Then

            where = " where cast(" & DbColumns.FeedBackDate & " as date) >='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "'" & " AND cast(" & DbColumns.FeedBackDate & " as date) <='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"

        Else
            where = where
        End If
        Dim q As String = Me.CrossJoinCompanyProfile(EnumTableFeatures.FeedBack, where, Nothing)
        Return Me.Fill(CommandType.Text, q, Nothing, True)
    End Function


    Public Function CreateDetailPembayaranPelangganReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Customer As List(Of Customer)) As DataTable

        Dim InCondition As String = ""

        If Customer.Count > 0 Then
            Dim Customers As IEnumerable(Of String) = Customer.Select(Function(b) Replace(b.CustomerNo, "'", "''"))
            InCondition = String.Join("','", Customers.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        Dim where As String = " WHERE " & DbTable.CustomerPayment & "." & DbColumns.CustomerNo & InCondition
        If FromDate.HasValue Then

            where &= " AND " & DbColumns.CustomerPaymentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CustomerPaymentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"

        Else
            where = where
        End If
        Dim q As String = Me.CrossJoinCompanyProfile(EnumTableFeatures.CustomerPayment, where, Nothing)
        Return Me.Fill(CommandType.Text, q, Nothing, True)
    End Function


    Public Function CreateDetailPembayaranLainReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Account As List(Of Account)) As DataTable

        Dim InCondition As String = ""

        If Account.Count > 0 Then
            Dim Accounts As IEnumerable(Of String) = Account.Select(Function(b) Replace(b.AccountNo, "'", "''"))
            InCondition = String.Join("','", Accounts.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        Dim where As String = " WHERE " & DbTable.OtherPayments & "." & DbColumns.AccountNo & InCondition
        If FromDate.HasValue Then

            where &= " AND " & DbColumns.PaymentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PaymentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"

        Else
            where = where
        End If
        Dim q As String = Me.CrossJoinCompanyProfile(EnumTableFeatures.OtherPayment, where, Nothing)
        Return Me.Fill(CommandType.Text, q, Nothing, True)
    End Function

    Public Function CreateProductReport(ByVal Category As List(Of Product), ByVal ShowZeroQty As Boolean) As DataTable

        Dim WhereCustomer As String = ""
        Dim InCondition As String = ""

        If Category.Count > 0 Then
            Dim Products As IEnumerable(Of String) = Category.Select(Function(b) Replace(b.productNo, "'", "''"))
            InCondition = String.Join("','", Products.ToArray())
            InCondition = " IN ('" + InCondition + "')"
            WhereCustomer = " WHERE " & DbTable.Product & "." & DbColumns.ProductNo & InCondition & " AND " & DbTable.Product & "." & DbColumns.ProductTypeNo & " = " & EnumProductType.Inventory
        Else
            Return New DataTable
        End If

        Dim where As String
        If Not ShowZeroQty Then
            where = WhereCustomer & " AND " & DbColumns.Qty & ">0 ORDER BY " & DbColumns.ProductID & "," & DbColumns.ProductName & " asc"
        Else
            where = WhereCustomer & " ORDER BY " & DbColumns.ProductID & "," & DbColumns.ProductName & " asc"
        End If

        Dim q As String = Me.CrossJoinCompanyProfile(EnumTableFeatures.Product, where, Nothing)
        Return Me.Fill(CommandType.Text, q, Nothing, True)
    End Function
    ''' <summary>
    ''' The names these reports give their query templates in EnumSelectInheritType.
    ''' </summary>
    Public Enum EnumTableFeatures
        DeliveryOrder = EnumSelectInheritType.DeliveryOrderDetailInherit
        ReceivedItem = EnumSelectInheritType.ReceivedItemInherit
        ReceivedItemDetail = EnumSelectInheritType.ReceivedItemDetailInherit
        FeedBack = EnumSelectInheritType.FeedBackView
        CustomerPayment = EnumSelectInheritType.CustomerPaymentDetailInehrit
        OtherPayment = EnumSelectInheritType.OtherPaymentDetailInherit
        Product = EnumSelectInheritType.ProductInherit
    End Enum
End Class
End Namespace
