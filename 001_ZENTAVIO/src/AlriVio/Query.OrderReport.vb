Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Transactions
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.AdoNetOOP

Namespace AlriVio

Partial Public Class Query
    Inherits SQLFramework

#Region "Purchase Order Report"


    Public Function CreatePurchaseOrderDetailMultiFilterReport(FromDate As Date?, ToDate As Date?, Supplier As List(Of Supplier), PO As List(Of PurchaseOrder), Product As List(Of Product), isclosed As Boolean?, ProductID As String) As DataTable
        Dim strCondition As String = ""
        Dim SupplierID As String = ""
        Dim POID As String = ""
        Dim ProductIDS As String = ""
        Dim strSQL As String
        Dim isPaging As Integer? = Nothing
        Dim ProductFinder As String = ""

        If ProductID.Trim <> "" Then

            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ProductFinder = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            strCondition = PutAndOrWhere(strCondition, ProductFinder)
        End If

        If Supplier IsNot Nothing AndAlso Supplier.Count > 0 Then

            Dim SupplierIDS = From item In Supplier
                              Select Replace(item.SupplierNo, "'", "''")
            SupplierID = String.Join("','", SupplierIDS.ToArray)
            SupplierID = " IN ('" + SupplierID + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrder & "." & DbColumns.SupplierNo & SupplierID)
        Else
        End If
        If PO IsNot Nothing AndAlso PO.Count > 0 Then
            Dim POIDS = From item In PO
                        Select Replace(item.PurchaseOrderNo, "'", "''")

            POID = String.Join("','", POIDS.ToArray)
            POID = " IN ('" + POID + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrder & "." & DbColumns.PurchaseOrderNo & POID)
        Else
        End If
        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            Dim ProductNos = From item In Product
                             Select Replace(item.ProductNo, "'", "''")
            ProductIDS = String.Join("','", ProductNos.ToArray)
            ProductIDS = " IN ('" + ProductIDS + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrderDetail & "." & DbColumns.ProductNo & ProductIDS)
        Else
        End If
        If FromDate.HasValue Then
            strCondition = PutAndOrWhere(strCondition, DbColumns.OrderDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.OrderDate)
        Else
            strCondition = strCondition
        End If
        If isclosed.HasValue Then
            If isclosed.Value Then
                strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrderDetail + "." + DbColumns.IsClosed + "= 1")
            Else
                strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrderDetail + "." + DbColumns.IsClosed + "= 0")
            End If
        End If

        strCondition = strCondition + " ORDER BY " + DbColumns.OrderDate

        strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseOrderDetailView, strCondition, isPaging)

        CreatePurchaseOrderDetailMultiFilterReport = Fill(CommandType.Text, strSQL, Nothing, True)
    End Function
    Public Function CreatePurchaseOrderDetailKombinasiMultiFilterReport(FromDate As Date?, ToDate As Date?, Supplier As List(Of Supplier), PO As List(Of PurchaseOrder), Product As List(Of Product), isclosed As Boolean?, ProductID As String) As DataTable
        Dim strCondition As String = ""
        Dim SupplierID As String = ""
        Dim POID As String = ""
        Dim ProductIDS As String = ""
        Dim strSQL As String
        Dim isPaging As Integer? = Nothing
        Dim ProductFinder As String = ""

        If ProductID.Trim <> "" Then

            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ProductFinder = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            strCondition = PutAndOrWhere(strCondition, ProductFinder)
        End If

        If Supplier IsNot Nothing AndAlso Supplier.Count > 0 Then

            Dim SupplierIDS = From item In Supplier
                              Select Replace(item.SupplierNo, "'", "''")
            SupplierID = String.Join("','", SupplierIDS.ToArray)
            SupplierID = " IN ('" + SupplierID + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrder & "." & DbColumns.SupplierNo & SupplierID)
        Else
        End If
        If PO IsNot Nothing AndAlso PO.Count > 0 Then
            Dim POIDS = From item In PO
                        Select Replace(item.PurchaseOrderNo, "'", "''")

            POID = String.Join("','", POIDS.ToArray)
            POID = " IN ('" + POID + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrder & "." & DbColumns.PurchaseOrderNo & POID)
        Else
        End If
        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            Dim ProductNos = From item In Product
                             Select Replace(item.ProductNo, "'", "''")
            ProductIDS = String.Join("','", ProductNos.ToArray)
            ProductIDS = " IN ('" + ProductIDS + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrderDetail & "." & DbColumns.ProductNo & ProductIDS)
        Else
        End If
        If FromDate.HasValue Then
            strCondition = PutAndOrWhere(strCondition, DbColumns.OrderDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.OrderDate)
        Else
            strCondition = strCondition
        End If
        If isclosed.HasValue Then
            If isclosed.Value Then
                strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrderDetail + "." + DbColumns.IsClosed + "= 1")
            Else
                strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrderDetail + "." + DbColumns.IsClosed + "= 0")
            End If
        End If

        strCondition = PutAndOrWhere(strCondition, " ( " & DbTable.PurchaseOrderDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.PurchaseOrderDetailCombination & "." & DbColumns.Qty & " IS NULL )")
        strCondition = strCondition + " ORDER BY " + DbColumns.OrderDate
        strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseOrderDetailView, "", isPaging)
        strSQL = JoinCombination(EnumSelectInheritType.PurchaseOrderDetailView, strSQL, strCondition, True)
        CreatePurchaseOrderDetailKombinasiMultiFilterReport = Fill(CommandType.Text, strSQL, Nothing, True)

    End Function

    Public Function CreatePurchaseOrderSNMultiFilterReport(FromDate As Date?, ToDate As Date?, Supplier As List(Of Supplier), PO As List(Of PurchaseOrder), Product As List(Of Product), isclosed As Boolean?, ProductID As String) As DataTable
        Dim strCondition As String = ""
        Dim SupplierID As String = ""
        Dim POID As String = ""
        Dim ProductIDS As String = ""
        Dim strSQL As String
        Dim isPaging As Integer? = Nothing


        If Supplier IsNot Nothing AndAlso Supplier.Count > 0 Then

            Dim SupplierIDS = From item In Supplier
                              Select Replace(item.SupplierNo, "'", "''")
            SupplierID = String.Join("','", SupplierIDS.ToArray)
            SupplierID = " IN ('" + SupplierID + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrder & "." & DbColumns.SupplierNo & SupplierID)
        Else
        End If
        If PO IsNot Nothing AndAlso PO.Count > 0 Then
            Dim POIDS = From item In PO
                        Select Replace(item.PurchaseOrderNo, "'", "''")

            POID = String.Join("','", POIDS.ToArray)
            POID = " IN ('" + POID + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrder & "." & DbColumns.PurchaseOrderNo & POID)
        Else
        End If
        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            Dim ProductNos = From item In Product
                             Select Replace(item.ProductNo, "'", "''")
            ProductIDS = String.Join("','", ProductNos.ToArray)
            ProductIDS = " IN ('" + ProductIDS + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrderDetail & "." & DbColumns.ProductNo & ProductIDS)
        Else
        End If
        If FromDate.HasValue Then
            strCondition = PutAndOrWhere(strCondition, DbColumns.OrderDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.OrderDate)
        Else
            strCondition = strCondition
        End If

        If Not ProductID Is Nothing AndAlso ProductID.Trim <> "" Then

            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            Dim ProductFinder As String = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            strCondition = PutAndOrWhere(strCondition, ProductFinder)
        End If

        If isclosed.HasValue Then
            If isclosed.Value Then
                strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrderDetail + "." + DbColumns.IsClosed + "= 1")
            Else
                strCondition = PutAndOrWhere(strCondition, DbTable.PurchaseOrderDetail + "." + DbColumns.IsClosed + "= 0")
            End If
        End If

        strCondition = strCondition + " ORDER BY " + DbColumns.OrderDate

        strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.POSNView, strCondition, isPaging)

        CreatePurchaseOrderSNMultiFilterReport = Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreatePurchaseOrderReport(FromDate As Date?, ToDate As Date?, PO As List(Of PurchaseOrder), isclosed As Integer) As DataTable
        Dim strCondition As String = ""
        Dim POID As String = ""
        Dim strSQL As String
        Dim isPaging As Integer? = Nothing

        If PO.Count > 0 Then
            Dim POIDS = From item In PO
                        Select Replace(item.PurchaseOrderNo, "'", "''")

            POID = String.Join("','", POIDS.ToArray)
            POID = " IN ('" + POID + "')"
        Else
            Return New DataTable
        End If
        strCondition = " WHERE " & DbTable.PurchaseOrder & "." & DbColumns.PurchaseOrderNo & POID
        If FromDate.HasValue Then
            strCondition = strCondition + " AND " + DbColumns.OrderDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.OrderDate
        Else
            strCondition = strCondition
        End If
        strCondition = strCondition + " and " & DbTable.PurchaseOrderDetail & "." & DbColumns.IsClosed & "=" & isclosed
        strCondition = strCondition + " ORDER BY " + DbColumns.OrderDate
        strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseOrderDetailView, strCondition, isPaging)

        CreatePurchaseOrderReport = Fill(CommandType.Text, strSQL, Nothing, True)
    End Function
#End Region

#Region "Sales Order Report"
    Public Function CreateSalesOrderReport(FromDate As Date?, ToDate As Date?, SO As List(Of SalesOrder), isclosed As Integer) As DataTable
        Dim strCondition As String = ""
        Dim SOID As String = ""
        Dim strSQL As String
        Dim isPaging As Integer? = Nothing

        If SO.Count > 0 Then
            Dim SOIDS = From item In SO
                        Select Replace(item.SalesOrderNo, "'", "''")

            SOID = String.Join("','", SOIDS.ToArray)
            SOID = " IN ('" + SOID + "')"
        Else
            Return New DataTable
        End If
        strCondition = " WHERE " & DbTable.SalesOrder & "." & DbColumns.SalesOrderNo & SOID
        If FromDate.HasValue Then
            strCondition = strCondition + " AND " + DbColumns.OrderDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.OrderDate
        Else
            strCondition = strCondition
        End If
        strCondition = strCondition + " and " & DbTable.SalesOrderDetail & "." & DbColumns.IsClosed & "=" & isclosed
        strCondition = strCondition + " ORDER BY " + DbColumns.OrderDate
        strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.SalesOrderDetailView, strCondition, isPaging)

        CreateSalesOrderReport = Fill(CommandType.Text, strSQL, Nothing, True)
    End Function
    Public Function CreateSalesOrderMultiFilterReport(FromDate As Date?, ToDate As Date?, Customer As List(Of Customer), Salesman As List(Of Salesman), CompletePercent As String, isclosed As Boolean?) As DataTable
        Dim strCondition As String = ""
        Dim CustomerIDs As String
        Dim strSQL As String
        Dim SalesmanIDS As String
        Dim isPaging As Integer? = Nothing

        CustomerIDs = ""
        SalesmanIDS = ""
        If Customer IsNot Nothing AndAlso Customer.Count > 0 Then
            Dim CustomerIDsSO = From item In Customer
                                Select Replace(item.CustomerNo, "'", "''")
            CustomerIDs = String.Join("','", CustomerIDsSO.ToArray)
            CustomerIDs = " IN ('" + CustomerIDs + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder & "." & DbColumns.CustomerNo & CustomerIDs)
        Else
        End If
        If Salesman IsNot Nothing AndAlso Salesman.Count > 0 Then

            Dim SalesmanIDsSO = From item In Salesman
                                Select Replace(item.SalesmanNo, "'", "''")

            SalesmanIDS = String.Join("','", SalesmanIDsSO.ToArray)
            SalesmanIDS = " IN ('" + SalesmanIDS + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder & "." & DbColumns.SalesmanNo & SalesmanIDS)
        Else
        End If

        If CompletePercent.Trim <> "" Then
            strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder & "." & DbColumns.ProgressPercentage & " " & CompletePercent)
        End If

        If FromDate.HasValue Then
            strCondition = PutAndOrWhere(strCondition, DbColumns.OrderDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.OrderDate)
        Else
            strCondition = strCondition
        End If

        If isclosed.HasValue Then
            If isclosed.Value Then
                strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder + "." + DbColumns.IsClosed + "=1")
            Else
                strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder + "." + DbColumns.IsClosed + "=0")
            End If

        End If


        strCondition = strCondition + " ORDER BY " + DbColumns.OrderDate

        strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.SalesOrderInherit, strCondition, isPaging)
        CreateSalesOrderMultiFilterReport = Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateSalesOrderDetailMultiFilterReport(fromDate As Date?, ToDate As Date?, SO As List(Of SalesOrder), Product As List(Of Product), Salesman As List(Of Salesman), Customer As List(Of Customer), isclosed As Boolean?, ProductID As String) As DataTable
        Dim strCondition As String = ""
        Dim SOID As String = ""
        Dim strSQL As String
        Dim isPaging As Integer? = Nothing
        Dim ProductIDS As String = ""
        Dim SalesmanIDS As String = ""
        Dim CustomerIDS As String = ""
        Dim ProductFinder As String = ""

        If ProductID.Trim <> "" Then

            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If

            ProductFinder = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            strCondition = PutAndOrWhere(strCondition, ProductFinder)

        End If

        If SO IsNot Nothing AndAlso SO.Count > 0 Then

            Dim SOrderIDs = From item In SO
                            Select Replace(item.SalesOrderNo, "'", "''")

            SOID = String.Join("','", SOrderIDs.ToArray)
            SOID = " IN ('" + SOID + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder & "." & DbColumns.SalesOrderNo & SOID)
        Else
        End If
        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            Dim ProductNos = From item In Product
                             Select Replace(item.ProductNo, "'", "''")
            ProductIDS = String.Join("','", ProductNos.ToArray)
            ProductIDS = " IN ('" + ProductIDS + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrderDetail & "." & DbColumns.ProductNo & ProductIDS)
        End If

        If Salesman IsNot Nothing AndAlso Salesman.Count > 0 Then

            Dim SalesmanIDsSO = From item In Salesman
                                Select Replace(item.SalesmanNo, "'", "''")

            SalesmanIDS = String.Join("','", SalesmanIDsSO.ToArray)
            SalesmanIDS = " IN ('" + SalesmanIDS + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder & "." & DbColumns.SalesmanNo & SalesmanIDS)
        End If

        If Customer IsNot Nothing AndAlso Customer.Count > 0 Then
            Dim CustomerIDsSO = From item In Customer
                                Select Replace(item.CustomerNo, "'", "''")
            CustomerIDS = String.Join("','", CustomerIDsSO.ToArray)
            CustomerIDS = " IN ('" + CustomerIDS + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder & "." & DbColumns.CustomerNo & CustomerIDS)
        End If

        If fromDate.HasValue Then
            strCondition = PutAndOrWhere(strCondition, DbColumns.OrderDate + ">='" + fromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.OrderDate)
        Else
            strCondition = strCondition
        End If

        If isclosed.HasValue Then
            If isclosed.Value Then
                strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder + "." + DbColumns.IsClosed + "=1")
            Else
                strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder + "." + DbColumns.IsClosed + "=0")
            End If
        End If


        strCondition = strCondition + " ORDER BY " + DbColumns.OrderDate

        strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.SalesOrderDetailView, strCondition, isPaging)
        CreateSalesOrderDetailMultiFilterReport = Fill(CommandType.Text, strSQL, Nothing, True)
    End Function
    Public Function CreateSalesOrderDetailKombinasiMultiFilterReport(fromDate As Date?, ToDate As Date?, SO As List(Of SalesOrder), Product As List(Of Product), Salesman As List(Of Salesman), Customer As List(Of Customer), isclosed As Boolean?, ProductID As String) As DataTable
        Dim strCondition As String = ""
        Dim SOID As String = ""
        Dim strSQL As String
        Dim isPaging As Integer? = Nothing
        Dim ProductIDS As String = ""
        Dim SalesmanIDS As String = ""
        Dim CustomerIDS As String = ""
        Dim ProductFinder As String = ""
        strCondition = PutAndOrWhere(strCondition, " ( " & DbTable.SalesOrderDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.SalesOrderDetailCombination & "." & DbColumns.Qty & " IS NULL ) ")

        If ProductID.Trim <> "" Then

            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If

            ProductFinder = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            strCondition = PutAndOrWhere(strCondition, ProductFinder)

        End If

        If SO IsNot Nothing AndAlso SO.Count > 0 Then

            Dim SOrderIDs = From item In SO
                            Select Replace(item.SalesOrderNo, "'", "''")

            SOID = String.Join("','", SOrderIDs.ToArray)
            SOID = " IN ('" + SOID + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder & "." & DbColumns.SalesOrderNo & SOID)
        Else
        End If
        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            Dim ProductNos = From item In Product
                             Select Replace(item.ProductNo, "'", "''")
            ProductIDS = String.Join("','", ProductNos.ToArray)
            ProductIDS = " IN ('" + ProductIDS + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrderDetail & "." & DbColumns.ProductNo & ProductIDS)
        End If

        If Salesman IsNot Nothing AndAlso Salesman.Count > 0 Then

            Dim SalesmanIDsSO = From item In Salesman
                                Select Replace(item.SalesmanNo, "'", "''")

            SalesmanIDS = String.Join("','", SalesmanIDsSO.ToArray)
            SalesmanIDS = " IN ('" + SalesmanIDS + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder & "." & DbColumns.SalesmanNo & SalesmanIDS)
        End If

        If Customer IsNot Nothing AndAlso Customer.Count > 0 Then
            Dim CustomerIDsSO = From item In Customer
                                Select Replace(item.CustomerNo, "'", "''")
            CustomerIDS = String.Join("','", CustomerIDsSO.ToArray)
            CustomerIDS = " IN ('" + CustomerIDS + "')"
            strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder & "." & DbColumns.CustomerNo & CustomerIDS)
        End If

        If fromDate.HasValue Then
            strCondition = PutAndOrWhere(strCondition, DbColumns.OrderDate + ">='" + fromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.OrderDate)
        Else
            strCondition = strCondition
        End If

        If isclosed.HasValue Then
            If isclosed.Value Then
                strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder + "." + DbColumns.IsClosed + "=1")
            Else
                strCondition = PutAndOrWhere(strCondition, DbTable.SalesOrder + "." + DbColumns.IsClosed + "=0")
            End If
        End If


        strCondition = strCondition + " ORDER BY " + DbColumns.OrderDate

        strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.SalesOrderDetailView, "", isPaging)
        strSQL = JoinCombination(EnumSelectInheritType.SalesOrderDetailView, strSQL, strCondition, True)

        CreateSalesOrderDetailKombinasiMultiFilterReport = Fill(CommandType.Text, strSQL, Nothing, True)
    End Function


#End Region

End Class
End Namespace
