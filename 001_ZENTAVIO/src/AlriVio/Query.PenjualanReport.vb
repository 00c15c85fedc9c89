Imports ZENTAVIO.AlriVio.Helper
Imports IxroRel.Utility
Imports IxroRel.AdoNetOOP
Namespace AlriVio
    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework

        Public Function CreateDetailPenjualanSNMultiFilterReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal WareHouse As List(Of Warehouse), ByVal Salesman As List(Of Salesman), ByVal Customers As List(Of Customer), ByVal Product As List(Of Product), ByVal ProductID As String) As DataTable
            Dim Where As String = ""
            If (ProductID Is Nothing OrElse ProductID.Trim = "") = False Then
                If ProductID.Contains("?") = True Then
                    ProductID = Replace(ProductID, "?", "_")
                Else
                    ProductID = "%" & ProductID & "%"
                End If
                Dim strFilter As String = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
                Where = PutAndOrWhere(Where, strFilter)

            End If
            Dim strIn As String = ""
            If WareHouse IsNot Nothing AndAlso WareHouse.Count > 0 Then
                Dim qWareHouseID = From n In WareHouse
                                   Select Replace(n.WareHouseNo, "'", "''")
                strIn = String.Join("','", qWareHouseID.ToArray)
                strIn = " IN ('" & strIn & "')"
            End If
            If strIn <> "" Then
                Where = PutAndOrWhere(Where, DbTable.SalesDetail & "." & DbColumns.WarehouseNo & strIn)
            End If
            strIn = ""
            If Salesman IsNot Nothing AndAlso Salesman.Count > 0 Then
                Dim qSalesmanNo = From n In Salesman
                                  Select Replace(n.SalesmanID, "'", "''")
                strIn = String.Join("','", qSalesmanNo.ToArray)
                strIn = " IN ('" & strIn & "')"
            End If
            If strIn.Trim <> "" Then
                Where = PutAndOrWhere(Where, DbTable.Sales & "." & DbColumns.SalesmanNo & strIn)
            End If
            strIn = ""
            If Customers IsNot Nothing AndAlso Customers.Count > 0 Then
                Dim qCustomerNo = From n In Customers
                                  Select Replace(n.CustomerNo, "'", "''")
                strIn = String.Join("','", qCustomerNo.ToArray)
                strIn = " IN ('" & strIn & "')"
            End If
            If strIn.Trim <> "" Then
                Where = PutAndOrWhere(Where, DbTable.Sales & "." & DbColumns.CustomerNo & strIn)
            End If
            strIn = ""
            If Product IsNot Nothing AndAlso Product.Count > 0 Then
                Dim qProductNo = From n In Product
                                 Select Replace(n.ProductNo, "'", "''")
                strIn = String.Join("','", qProductNo.ToArray)
                strIn = " IN ('" & strIn & "')"
            End If
            If strIn.Trim <> "" Then
                Where = PutAndOrWhere(Where, DbTable.SalesDetail & "." & DbColumns.ProductNo & strIn)
            End If
            If FromDate.HasValue = True Then
                Where = PutAndOrWhere(Where, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
            Else
                Where = Where
            End If
            Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesSNView, Where, Nothing)
            Return Me.Fill(CommandType.Text, sql, Nothing, True)
        End Function

        Public Function CreateDetailPenjualanSNReportMultiFilter(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal WareHouse As List(Of Warehouse), ByVal Supplier As List(Of Supplier), ByVal Product As List(Of Product), ByVal ProductID As String) As DataTable
            Dim Where As String = ""
            If (ProductID Is Nothing OrElse ProductID.Trim = "") = False Then
                If ProductID.Contains("?") = True Then
                    ProductID = Replace(ProductID, "?", "_")
                Else
                    ProductID = "%" & ProductID & "%"
                End If
                Dim strFilter As String = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
                Where = PutAndOrWhere(Where, strFilter)

            End If
            Dim strIn As String = ""
            If WareHouse IsNot Nothing AndAlso WareHouse.Count > 0 Then
                Dim qWareHouseID = From n In WareHouse
                                   Select Replace(n.WareHouseNo, "'", "''")
                strIn = String.Join("','", qWareHouseID.ToArray)
                strIn = " IN ('" & strIn & "')"
            End If
            If strIn <> "" Then
                Where = PutAndOrWhere(Where, DbTable.PurchaseDetail & "." & DbColumns.WarehouseNo & strIn)
            End If
            strIn = ""
            If Supplier IsNot Nothing AndAlso Supplier.Count > 0 Then
                Dim qSupplierNo = From n In Supplier
                                  Select Replace(n.SupplierNo, "'", "''")
                strIn = String.Join("','", qSupplierNo.ToArray)
                strIn = " IN ('" & strIn & "')"
            End If
            If strIn.Trim <> "" Then
                Where = PutAndOrWhere(Where, DbTable.Purchase & "." & DbColumns.SupplierNo & strIn)
            End If
            strIn = ""
            If Product IsNot Nothing AndAlso Product.Count > 0 Then
                Dim qProductNo = From n In Product
                                 Select Replace(n.ProductNo, "'", "''")
                strIn = String.Join("','", qProductNo.ToArray)
                strIn = " IN ('" & strIn & "')"
            End If
            If strIn.Trim <> "" Then
                Where = PutAndOrWhere(Where, DbTable.PurchaseDetail & "." & DbColumns.ProductNo & strIn)
            End If
            If FromDate.HasValue = True Then
                Where = PutAndOrWhere(Where, DbColumns.PurchaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
            Else
                Where = Where
            End If
            Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesSNView, Where, Nothing)
            Return Me.Fill(CommandType.Text, sql, Nothing, True)
        End Function

        Public Function CreateDetailPenjualanSNReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Customer As List(Of Customer)) As DataTable
            Dim Where As String = ""
            Dim CustomerNo As String = ""
            If Customer.Count > 0 Then
                Dim qCustomerNo = From n In Customer
                                  Select Replace(n.CustomerNo, "'", "''")
                CustomerNo = String.Join("','", qCustomerNo.ToArray)
                CustomerNo = " IN ('" & CustomerNo & "')"
            Else
                Return New DataTable
            End If
            Where = " WHERE " & DbTable.Sales & "." & DbColumns.CustomerNo & CustomerNo
            If FromDate.HasValue = True Then
                Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
                Where = Where
            End If
            Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesSNView, Where, Nothing)
            Return Me.Fill(CommandType.Text, sql, Nothing, True)
        End Function

        Public Function CreatePenjualanReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Customer As List(Of Customer)) As DataTable
            Dim Where As String = ""
            Dim CustomerNo As String = ""
            If Customer.Count > 0 Then
                Dim qCustomerNo = From n In Customer
                                  Select Replace(n.CustomerNo, "'", "''")
                CustomerNo = String.Join("','", qCustomerNo.ToArray)
                CustomerNo = " IN ('" & CustomerNo & "')"
            Else
                Return New DataTable
            End If
            Where = " WHERE " & DbTable.Sales & "." & DbColumns.CustomerNo & CustomerNo
            If FromDate.HasValue = True Then
                Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
                Where = Where
            End If
            Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesInherit, Where, Nothing)
            Return Me.Fill(CommandType.Text, sql, Nothing, True)
        End Function

        Public Function CreatePenjualanDetailGroupByProductReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Customer As List(Of Customer)) As DataTable
            Dim Where As String = ""
            Dim CustomerNo As String = ""
            If Customer.Count > 0 Then
                Dim qCustomerNo = From n In Customer
                                  Select Replace(n.CustomerNo, "'", "''")
                CustomerNo = String.Join("','", qCustomerNo.ToArray)
                CustomerNo = " IN ('" & CustomerNo & "')"
            Else
                Return New DataTable
            End If
            Where = " WHERE " & DbTable.Sales & "." & DbColumns.CustomerNo & CustomerNo
            Where = Where & " AND " & DbTable.Sales & "." & DbColumns.IsUpdateQtyShipped & " = 1 "
            If FromDate.HasValue = True Then
                Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
                Where = Where
            End If
            Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.laporanPenjualanDetailGroupByProductView, "", Nothing)
            Dim newIndex As Integer = InStr(sql, "Group By", CompareMethod.Text)
            sql = sql.Insert(newIndex - 1, Where)
            Dim dt = Me.Fill(CommandType.Text, sql, Nothing, True)
            If dt.Rows.Count > 0 Then
                If FromDate.HasValue AndAlso Todate.HasValue Then
                    dt.Columns.Add(DbColumns.Remarks)
                    dt.Columns(DbColumns.Remarks).DefaultValue = "Periode " & FromDate.Value.ToString(MySettings.DateFormat) & " s/d " & Todate.Value.ToString(MySettings.DateFormat)
                    dt.Rows(0)(DbColumns.Remarks) = "Periode " & FromDate.Value.ToString(MySettings.DateFormat) & " s/d " & Todate.Value.ToString(MySettings.DateFormat)
                End If
            End If
            Return dt
        End Function

        Public Function CreatePenjualanDetailGroupByProductReport(ByVal FromDate As Date?, ByVal Todate As Date?, Optional Where As String = "") As DataTable
            Dim UpdateQtyShippedStr As String = DbTable.Sales & "." & DbColumns.IsUpdateQtyShipped & " = 1 "
            Where = PutAndOrWhere(Where, UpdateQtyShippedStr)
            If FromDate.HasValue = True Then
                Where = PutAndOrWhere(Where, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
            Else
                Where = Where
            End If
            Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.laporanPenjualanDetailGroupByProductView, "", Nothing)
            Dim newIndex As Integer = InStr(sql, "Group By", CompareMethod.Text)
            sql = sql.Insert(newIndex - 1, Where)
            Dim dt = Me.Fill(CommandType.Text, sql, Nothing, True)
            If dt.Rows.Count > 0 Then
                If FromDate.HasValue AndAlso Todate.HasValue Then
                    dt.Columns.Add(DbColumns.Remarks)
                    dt.Columns(DbColumns.Remarks).DefaultValue = "Periode " & FromDate.Value.ToString(MySettings.DateFormat) & " s/d " & Todate.Value.ToString(MySettings.DateFormat)
                    dt.Rows(0)(DbColumns.Remarks) = "Periode " & FromDate.Value.ToString(MySettings.DateFormat) & " s/d " & Todate.Value.ToString(MySettings.DateFormat)
                End If
            End If
            Return dt
        End Function

        Public Function CreatePenjualanbyCurrencyReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Currency As List(Of Currency)) As DataTable
            Dim Where As String = ""
            Dim CurrencyNo As String = ""
            If Currency.Count > 0 Then
                Dim qCurrencyNo = From n In Currency
                                  Select Replace(n.CurrencyNo, "'", "''")
                CurrencyNo = String.Join("','", qCurrencyNo.ToArray)
                CurrencyNo = " IN ('" & CurrencyNo & "')"
            Else
                Return New DataTable
            End If
            Where = " WHERE " & DbTable.Currency & "." & DbColumns.CurrencyNo & CurrencyNo
            If FromDate.HasValue = True Then
                Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
                Where = Where
            End If
            Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesInherit, Where, Nothing)
            Return Me.Fill(CommandType.Text, sql, Nothing, True)
        End Function

        Public Function CreateDetailPenjualanReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Customer As List(Of Customer)) As DataTable
            Dim Where As String = ""
            Dim CustomerNo As String = ""
            If Customer.Count > 0 Then
                Dim qCustomerNo = From n In Customer
                                  Select Replace(n.CustomerNo, "'", "''")
                CustomerNo = String.Join("','", qCustomerNo.ToArray)
                CustomerNo = " IN ('" & CustomerNo & "')"
            Else
                Return New DataTable
            End If
            Where = " WHERE " & DbTable.Sales & "." & DbColumns.CustomerNo & CustomerNo
            If FromDate.HasValue = True Then
                Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
                Where = Where
            End If
            Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesDetailInherit, Where, Nothing)
            Return Me.Fill(CommandType.Text, sql, Nothing, True)
        End Function

        Public Function CreateVoucherSisaReport(ByVal FromDate As Date?, ByVal Todate As Date?) As DataTable
            Dim strWhere = DbColumns.IsTaken & " = 0 and " & DbColumns.IsUsed & " = 0 and " & DbColumns.VoucherNo & " not in(select " & DbColumns.VoucherNo & " from " & DbTable.SalesVoucherDetail & " WHERE " & DbColumns.VoucherNo & " IS NOT NULL)"

            If FromDate.HasValue = True Then
                strWhere &= " AND " & DbColumns.StartDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.StartDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
                strWhere = strWhere
            End If
            Return Me.SelectTable(DbTable.Voucher, strWhere)
        End Function
    End Class
End Namespace
