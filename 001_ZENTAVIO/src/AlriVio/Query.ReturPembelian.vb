Imports System.Data.Common
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports System.Web
Imports IxroRel.UtcDateTime


Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function CreateWarehouseTransferToReport(FromDate As Date?, Todate As Date?, Obj As List(Of Warehouse)) As DataTable

        Dim Where As String = ""
        Dim SQL As String
        Dim StrSQL2 As String
        Dim WhereWarehouse As String
        Dim WhereWarehouse2 As String
        Dim SQLGroupBy As Integer?

        If Obj.Count > 0 Then
            Dim WarehouseNos As IEnumerable(Of String) = Obj.Select(Function(x) Replace(x.WarehouseNo, "'", "''"))
            WhereWarehouse = String.Join("','", WarehouseNos.ToArray)
            WhereWarehouse = " IN ('" & WhereWarehouse & "')"
        Else
            Return New DataTable
        End If

        WhereWarehouse2 = " WHERE " & DbTable.WarehouseTransfer & "." & DbColumns.ToWarehouseNo & WhereWarehouse
        If FromDate.HasValue Then
            StrSQL2 = WhereWarehouse2 + " AND " & DbColumns.WarehouseTransferDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) &
                      "' AND " & DbColumns.WarehouseTransferDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            StrSQL2 = WhereWarehouse2
        End If

        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.WarehouseTransferDetailView, StrSQL2, SQLGroupBy)

        Return Fill(CommandType.Text, SQL, Nothing, True)
    End Function

    Public Function CreateWarehouseTransferFromReport(FromDate As Date?, Todate As Date?, Obj As List(Of Warehouse)) As DataTable

        Dim Where As String = ""
        Dim SQL As String
        Dim StrSQL2 As String
        Dim WhereWarehouse As String
        Dim WhereWarehouse2 As String
        Dim SQLGroupBy As Integer?

        If Obj.Count > 0 Then
            Dim WarehouseNos As IEnumerable(Of String) = Obj.Select(Function(x) Replace(x.WarehouseNo, "'", "''"))
            WhereWarehouse = String.Join("','", WarehouseNos.ToArray)
            WhereWarehouse = " IN ('" & WhereWarehouse & "')"
        Else
            Return New DataTable
        End If

        WhereWarehouse2 = " WHERE " & DbTable.WarehouseTransfer & "." & DbColumns.FromWarehouseNo & WhereWarehouse
        If FromDate.HasValue Then
            StrSQL2 = WhereWarehouse2 + " AND " & DbColumns.WarehouseTransferDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) &
                      "' AND " & DbColumns.WarehouseTransferDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            StrSQL2 = WhereWarehouse2
        End If

        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.WarehouseTransferDetailView, StrSQL2, SQLGroupBy)

        Return Fill(CommandType.Text, SQL, Nothing, True)
    End Function

    Public Function CreateWarehouseTransferSNReport(FromDate As Date?, Todate As Date?, Obj As List(Of Product)) As DataTable

        Dim Where As String = ""
        Dim SQL As String
        Dim StrSQL2 As String
        Dim WhereProduct As String
        Dim WhereProduct2 As String
        Dim SQLGroupBy As Integer?

        If Obj.Count > 0 Then
            Dim ProductNos As IEnumerable(Of String) = Obj.Select(Function(x) Replace(x.ProductNo, "'", "''"))
            WhereProduct = String.Join("','", ProductNos.ToArray)
            WhereProduct = " IN ('" & WhereProduct & "')"
        Else
            Return New DataTable
        End If

        WhereProduct2 = " WHERE " & DbTable.WarehouseTransferDetail & "." & DbColumns.ProductNo & WhereProduct
        If FromDate.HasValue Then
            StrSQL2 = WhereProduct2 + " AND " & DbColumns.WarehouseTransferDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) &
                      "' AND " & DbColumns.WarehouseTransferDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            StrSQL2 = WhereProduct2
        End If

        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.WarehouseTransferSNView, StrSQL2, SQLGroupBy)

        Return Fill(CommandType.Text, SQL, Nothing, True)
    End Function

    Public Function CreateReturPenjualanReport(FromDate As Date?, Todate As Date?, Customer As List(Of Customer)) As DataTable

        Dim Where As String = ""
        Dim SQL As String
        Dim StrSQL2 As String
        Dim WhereCustomer As String
        Dim WhereCustomer2 As String
        Dim SQLGroupBy As Integer?

        If Customer.Count > 0 Then
            Dim CustomerNos As IEnumerable(Of String) = Customer.Select(Function(x) Replace(x.CustomerNo, "'", "''"))
            WhereCustomer = String.Join("','", CustomerNos.ToArray)
            WhereCustomer = " IN ('" & WhereCustomer & "')"
        Else
            Return New DataTable
        End If

        WhereCustomer2 = " WHERE " & DbTable.SalesReturn & "." & DbColumns.CustomerNo & WhereCustomer
        If FromDate.HasValue Then
            StrSQL2 = WhereCustomer2 + " AND " & DbColumns.SalesReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) &
                      "' AND " & DbColumns.SalesReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            StrSQL2 = WhereCustomer2
        End If

        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.SalesReturnInherit, StrSQL2, SQLGroupBy)

        Return Fill(CommandType.Text, SQL, Nothing, True)
    End Function

    Public Function CreateReturPembelianReport(FromDate As Date?, Todate As Date?, Supplier As List(Of Supplier)) As DataTable

        Dim Where As String = ""
        Dim SQL As String
        Dim StrSQL2 As String
        Dim WhereSupplier As String
        Dim WhereSupplier2 As String
        Dim SQLGroupBy As Integer?

        If Supplier.Count > 0 Then
            Dim SupplierNos As IEnumerable(Of String) = Supplier.Select(Function(x) Replace(x.SupplierNo, "'", "''"))
            WhereSupplier = String.Join("','", SupplierNos.ToArray)
            WhereSupplier = " IN ('" & WhereSupplier & "')"
        Else
            Return New DataTable
        End If

        WhereSupplier2 = " WHERE " & DbTable.PurchaseReturn & "." & DbColumns.SupplierNo & WhereSupplier
        If FromDate.HasValue Then
            StrSQL2 = WhereSupplier2 + " AND " & DbColumns.PurchaseReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) &
                      "' AND " & DbColumns.PurchaseReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            StrSQL2 = WhereSupplier2
        End If

        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseReturnInherit, StrSQL2, SQLGroupBy)

        Return Fill(CommandType.Text, SQL, Nothing, True)
    End Function

    Public Function CreateReturPembelianDetailReport(FromDate As Date?, Todate As Date?, Supplier As List(Of Supplier)) As DataTable

        Dim Where As String = ""
        Dim SQL As String
        Dim StrSQL2 As String
        Dim WhereSupplier As String
        Dim WhereSupplier2 As String
        Dim SQLGroupBy As Integer?

        If Supplier.Count > 0 Then
            Dim SupplierNos As IEnumerable(Of String) = Supplier.Select(Function(x) Replace(x.SupplierNo, "'", "''"))
            WhereSupplier = String.Join("','", SupplierNos.ToArray)
            WhereSupplier = " IN ('" & WhereSupplier & "')"
        Else
            Return New DataTable
        End If

        WhereSupplier2 = " WHERE " & DbTable.PurchaseReturn & "." & DbColumns.SupplierNo & WhereSupplier
        If FromDate.HasValue Then
            StrSQL2 = WhereSupplier2 + " AND " & DbColumns.PurchaseReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) &
                      "' AND " & DbColumns.PurchaseReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            StrSQL2 = WhereSupplier2
        End If

        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseReturnDetailInherit, StrSQL2, SQLGroupBy)

        Return Fill(CommandType.Text, SQL, Nothing, True)
    End Function

    Public Function CreateReturPembelianDetailMultiFilterReport(FromDate As Date?,
                                                              Todate As Date?, Supplier As List(Of Supplier), product As List(Of Product), ProductID As String) As DataTable

        Dim Where As String = ""
        Dim SQL As String
        Dim StrSQL2 As String = ""
        Dim StrFirstWhere As String = ""
        Dim WhereSupplier As String
        Dim WhereProduct As String
        Dim SQLGroupBy As Integer?

        If Supplier IsNot Nothing AndAlso Supplier.Count > 0 Then
            Dim SupplierNo As IEnumerable(Of String) = Supplier.Select(Function(x) Replace(x.SupplierNo, "'", "''"))
            WhereSupplier = String.Join("','", SupplierNo.ToArray)

            WhereSupplier = " IN ('" & WhereSupplier & "')"
            StrFirstWhere = PutAndOrWhere(StrFirstWhere, DbTable.PurchaseReturn & "." & DbColumns.SupplierNo & WhereSupplier)

        Else

        End If

        If product IsNot Nothing AndAlso product.Count > 0 Then
            Dim productList As IEnumerable(Of String) = product.Select(Function(x) Replace(x.ProductNo, "'", "''"))
            WhereSupplier = String.Join("','", productList.ToArray)

            WhereSupplier = " IN ('" & WhereSupplier & "')"
            StrFirstWhere = PutAndOrWhere(StrFirstWhere, DbTable.PurchaseReturnDetail & "." & DbColumns.ProductNo & WhereSupplier)

        Else

        End If

        If ProductID.Trim <> "" Then
            Dim Where2 As Boolean
            Where2 = ProductID.Contains("?")
            If Where2 = True Then
                ProductID = Replace(ProductID, "?", "_", 1, -1)

            Else
                ProductID = "%" + ProductID + "%"
            End If
            Dim OrWhere = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            StrFirstWhere = PutAndOrWhere(StrFirstWhere, OrWhere)
        End If

        If FromDate.HasValue Then
            StrSQL2 = PutAndOrWhere(StrFirstWhere, DbColumns.PurchaseReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            StrSQL2 = StrFirstWhere
        End If

        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseReturnDetailInherit, StrSQL2, SQLGroupBy)

        Return Fill(CommandType.Text, SQL, Nothing, True)
    End Function

    Public Function CreateReturPembelianDetailKombinasiMultiFilterReport(FromDate As Date?,
                                                             Todate As Date?, Supplier As List(Of Supplier), product As List(Of Product), ProductID As String) As DataTable

        Dim Where As String = ""
        Dim SQL As String
        Dim StrSQL2 As String = ""
        Dim StrFirstWhere As String = ""
        Dim WhereSupplier As String
        Dim WhereProduct As String
        Dim SQLGroupBy As Integer?

        If Supplier IsNot Nothing AndAlso Supplier.Count > 0 Then
            Dim SupplierNo As IEnumerable(Of String) = Supplier.Select(Function(x) Replace(x.SupplierNo, "'", "''"))
            WhereSupplier = String.Join("','", SupplierNo.ToArray)

            WhereSupplier = " IN ('" & WhereSupplier & "')"
            StrFirstWhere = PutAndOrWhere(StrFirstWhere, DbTable.PurchaseReturn & "." & DbColumns.SupplierNo & WhereSupplier)

        Else

        End If

        If product IsNot Nothing AndAlso product.Count > 0 Then
            Dim productList As IEnumerable(Of String) = product.Select(Function(x) Replace(x.ProductNo, "'", "''"))
            WhereSupplier = String.Join("','", productList.ToArray)

            WhereSupplier = " IN ('" & WhereSupplier & "')"
            StrFirstWhere = PutAndOrWhere(StrFirstWhere, DbTable.PurchaseReturnDetail & "." & DbColumns.ProductNo & WhereSupplier)

        Else

        End If

        If ProductID.Trim <> "" Then
            Dim Where2 As Boolean
            Where2 = ProductID.Contains("?")
            If Where2 = True Then
                ProductID = Replace(ProductID, "?", "_", 1, -1)

            Else
                ProductID = "%" + ProductID + "%"
            End If
            Dim OrWhere = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            StrFirstWhere = PutAndOrWhere(StrFirstWhere, OrWhere)
        End If

        If FromDate.HasValue Then
            StrSQL2 = PutAndOrWhere(StrFirstWhere, DbColumns.PurchaseReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            StrSQL2 = StrFirstWhere
        End If

        StrSQL2 = PutAndOrWhere(StrSQL2, " ( " & DbTable.PurchaseReturnDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.PurchaseReturnDetailCombination & "." & DbColumns.Qty & " IS NULL )")


        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseReturnDetailInherit, "", SQLGroupBy)

        SQL = JoinCombination(EnumSelectInheritType.PurchaseReturnDetailInherit, SQL, StrSQL2, True)
        Return Fill(CommandType.Text, SQL, Nothing, True)
    End Function


    Public Function CreateReturPembelianDetailBelumSelesaiReport(FromDate As Date?, Todate As Date?, Supplier As List(Of Supplier)) As DataTable

        Dim Where As String = ""
        Dim SQL As String
        Dim StrSQL2 As String
        Dim WhereSupplier As String
        Dim WhereSupplier2 As String
        Dim SQLGroupBy As Integer?

        If Supplier.Count > 0 Then
            Dim SupplierNos As IEnumerable(Of String) = Supplier.Select(Function(x) Replace(x.SupplierNo, "'", "''"))
            WhereSupplier = String.Join("','", SupplierNos.ToArray)
            WhereSupplier = " IN ('" & WhereSupplier & "')"
        Else
            Return New DataTable
        End If

        WhereSupplier2 = " WHERE " & DbTable.PurchaseReturn & "." & DbColumns.SupplierNo & WhereSupplier
        If FromDate.HasValue Then
            StrSQL2 = WhereSupplier2 + " AND " & DbColumns.PurchaseReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) &
                      "' AND " & DbColumns.PurchaseReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            StrSQL2 = WhereSupplier2
        End If

        StrSQL2 = StrSQL2 & " AND " & DbTable.PurchaseReturnDetail & "." & DbColumns.IsClosed & "=0"

        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseReturnDetailInherit, StrSQL2, SQLGroupBy)

        Return Fill(CommandType.Text, SQL, Nothing, True)
    End Function

    Public Function CreateDPPelangganReport(FromDate As Date?, Todate As Date?, Customer As List(Of Customer)) As DataTable

        Dim Where As String = ""
        Dim SQL As String
        Dim StrSQL2 As String
        Dim WhereCustomer As String
        Dim WhereCustomer2 As String
        Dim SQLGroupBy As Integer?

        If Customer.Count > 0 Then
            Dim CustomerNos As IEnumerable(Of String) = Customer.Select(Function(x) Replace(x.CustomerNo, "'", "''"))
            WhereCustomer = String.Join("','", CustomerNos.ToArray)
            WhereCustomer = " IN ('" & WhereCustomer & "')"
        Else
            Return New DataTable
        End If

        WhereCustomer2 = " WHERE " & DbTable.CustomerDownPayment & "." & DbColumns.CustomerNo & WhereCustomer
        If FromDate.HasValue Then
            StrSQL2 = WhereCustomer2 + " AND " & DbColumns.DownPaymentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DownPaymentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            StrSQL2 = WhereCustomer2
        End If

        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.CustomerDownPaymentInherit, StrSQL2, SQLGroupBy)

        Return Fill(CommandType.Text, SQL, Nothing, True)
    End Function

    Public Function CreateDPPemasokReport(FromDate As Date?, Todate As Date?, Supplier As List(Of Supplier)) As DataTable

        Dim Where As String = ""
        Dim SQL As String
        Dim StrSQL2 As String
        Dim Wheresupplier As String
        Dim WhereSupplier2 As String
        Dim SQLGroupBy As Integer?

        If Supplier.Count > 0 Then
            Dim SupplierNos As IEnumerable(Of String) = Supplier.Select(Function(x) Replace(x.SupplierNo, "'", "''"))
            Wheresupplier = String.Join("','", SupplierNos.ToArray)
            Wheresupplier = " IN ('" & Wheresupplier & "')"
        Else
            Return New DataTable
        End If

        WhereSupplier2 = " WHERE " & DbTable.SupplierDownPayment & "." & DbColumns.SupplierNo & Wheresupplier
        If FromDate.HasValue Then
            StrSQL2 = WhereSupplier2 + " AND " & DbColumns.DownPaymentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DownPaymentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            StrSQL2 = WhereSupplier2
        End If

        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.SupplierDownPaymentInherit, StrSQL2, SQLGroupBy)

        Return Fill(CommandType.Text, SQL, Nothing, True)
    End Function

    Public Function CreatePenjualanByDueDateReport(FromDate As Date?, Todate As Date?) As DataTable

        Dim Where As String = " WHERE " & DbTable.Sales & "."

        Dim SQL As String

        If FromDate.HasValue Then
            Where = Where & DbColumns.DueDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) &
               "' AND " & DbColumns.DueDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            Where = ""
        End If
        Dim SQLGroupBy As Integer?

        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.SalesInherit, Where, SQLGroupBy)

        Return Fill(CommandType.Text, SQL, Nothing, True)

    End Function

    Public Function CreatePenjualanBySalesmanReport(FromDate As Date?, Todate As Date?, Salesman As List(Of Salesman)) As DataTable

        Dim Where As String = ""
        Dim SQL As String
        Dim StrSQL2 As String
        Dim WhereSales As String
        Dim WhereSales2 As String
        Dim SQLGroupBy As Integer?

        If Salesman.Count > 0 Then
            Dim SalesmanNos As IEnumerable(Of String) = Salesman.Select(Function(x) Replace(x.SalesmanNo, "'", "''"))
            WhereSales = String.Join("','", SalesmanNos.ToArray)
            WhereSales = " IN ('" & WhereSales & "')"
        Else
            Return New DataTable
        End If

        WhereSales2 = " WHERE " & DbTable.Sales & "." & DbColumns.SalesmanNo & WhereSales
        If FromDate.HasValue Then
            StrSQL2 = WhereSales2 + " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) &
                      "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            StrSQL2 = WhereSales2
        End If

        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.SalesInherit, StrSQL2, SQLGroupBy)

        Return Fill(CommandType.Text, SQL, Nothing, True)
    End Function

    Public Function CreatePenjualanBySalesTeamReport(FromDate As Date?, Todate As Date?, Salesman As List(Of SalesTeam)) As DataTable

        Dim startsearch As Integer

        Dim Where As String = ""
        Dim SQL As String
        Dim StrSQL2 As String
        Dim WhereSales As String
        Dim WhereSales2 As String
        Dim SQLGroupBy As Integer?

        If Salesman.Count > 0 Then
            Dim SalesTeamNos As IEnumerable(Of String) = Salesman.Select(Function(x) Replace(x.SalesTeamNo, "'", "''"))
            WhereSales = String.Join("','", SalesTeamNos.ToArray)
            WhereSales = " IN ('" & WhereSales & "')"
        Else
            Return New DataTable
        End If

        WhereSales2 = " WHERE " & DbTable.Salesman & "." & DbColumns.SalesTeamNo & WhereSales
        If FromDate.HasValue Then
            StrSQL2 = WhereSales2 + " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) &
                      "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            StrSQL2 = WhereSales2
        End If

        SQL = CrossJoinCompanyProfile(EnumSelectInheritType.PenjualanBySalesTeam, "", SQLGroupBy)
        startsearch = InStr(SQL, "Group By", CompareMethod.Text)
        SQL = SQL.Insert(startsearch - 1, StrSQL2)
        Return Fill(CommandType.Text, SQL, Nothing, True)
    End Function

End Class
End Namespace
