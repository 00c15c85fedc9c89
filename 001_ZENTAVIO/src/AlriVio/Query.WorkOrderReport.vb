Option Compare Text

Imports Microsoft.SqlServer.Management.Smo
Imports IxroRel.AdoNetOOP
Imports System.Data.Common
Imports System.Transactions
Imports System.Windows.Forms


Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
    Public Function CreateSalesOrderByPercentage(ByVal fromdate As Date?, ByVal todate As Date?, ByVal whereparameter As String, ByVal persen As Integer, _
                                                 customer As List(Of Customer)) As DataTable
        Dim additional As String = ""

        If customer.Count > 0 Then
            Dim customerno = From m In customer
                            Select If(m.CustomerNo, "").Replace("'", "''")

            additional = String.Join("','", customerno.ToArray)
            additional = " IN ('" & additional & "')"
        Else
            Return New DataTable
        End If

        'where section
        Dim where As String = " WHERE " & DbTable.SalesOrder & "." & DbColumns.ProgressPercentage & " " & whereparameter & " " & persen & " AND " & _
                                        DbTable.SalesOrder & "." & DbColumns.CustomerNo & additional

        If fromdate.HasValue And todate.HasValue Then
            where &= " AND (" & DbTable.SalesOrder & "." & DbColumns.OrderDate & " >= '" & fromdate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & _
                                DbTable.SalesOrder & "." & DbColumns.OrderDate & " <= '" & todate.Value.ToString(MySettings.InternationalDateFormat) & "')"
        End If

        where &= " ORDER BY " & DbColumns.SalesOrderNo

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.SalesOrderDetailView, where, Nothing)

        Dim dt As DataTable = Fill(CommandType.Text, strSQL, Nothing, True)
        Return dt
    End Function

    Public Function CreateLaporanStockSN(ByVal fromdate As Date?, ByVal todate As Date?, _
                                                 product As List(Of Product)) As DataTable
        Dim additional As String = ""

        If product.Count > 0 Then
            Dim productno = From m In product
                            Select If(m.ProductNo, "").Replace("'", "''")

            additional = String.Join("','", productno.ToArray)
            additional = " IN ('" & additional & "')"
        Else
            Return New DataTable
        End If

        'where section
        Dim where As String = " WHERE " & DbTable.ProductSerialNumber & "." & DbColumns.Qty & " > 0 AND " & DbTable.ProductSerialNumber & "." & DbColumns.ProductNo & additional

        where &= " ORDER BY " & DbColumns.ProductNo

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.ProductSerialNumberInherit, where, Nothing)

        Dim dt As DataTable = Fill(CommandType.Text, strSQL, Nothing, True)
        Return dt
    End Function

    Public Function CreateLaporanModalTerhadapHargaJual(ByVal LevelNo As Integer, _
                                                 product As List(Of Product)) As DataTable
        Dim additional As String = ""

        If product.Count > 0 Then
            Dim productno = From m In product
                            Select If(m.ProductNo, "").Replace("'", "''")

            additional = String.Join("','", productno.ToArray)
            additional = " IN ('" & additional & "')"
        Else
            Return New DataTable
        End If

        'where section
        Dim where As String = " WHERE " & DbTable.SalesPriceLevel & "." & DbColumns.SalesPriceLevelNo & " = " & LevelNo & " AND " & DbTable.SalesPriceLevel & "." & DbColumns.ProductNo & additional

        where &= " ORDER BY " & DbColumns.ProductNo

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.SalesPriceLevelInherit, where, Nothing)

        Dim dt As DataTable = Fill(CommandType.Text, strSQL, Nothing, True)
        Return dt
    End Function

    Public Function CreateProductGroup(ByVal Product As List(Of Product)) As DataTable
        Dim additional As String = ""

        If Product.Count > 0 Then
            Dim glaccountno = From m In Product
                                Select If(m.ProductNo, "").Replace("'", "''")

            additional = String.Join("','", glaccountno.ToArray)
            additional = " IN ('" & additional & "')"
        Else
            Return New DataTable
        End If

        'where section
        Dim where As String = " WHERE " & DbTable.ProductDetail & "." & DbColumns.ProductNo & additional
        where &= " ORDER BY " & DbColumns.ProductName

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.ProductDetailInherit, where, Nothing)

        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateWorkOrderDetailbyWarehouseReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal warehouse As List(Of Warehouse)) As DataTable
        Dim additional As String = ""

        If warehouse.Count > 0 Then
            Dim warehouseno = From m In warehouse
                            Select If(m.WarehouseNo, "").Replace("'", "''")

            additional = String.Join("','", warehouseno.ToArray)
            additional = " IN ('" & additional & "')"
        Else
            Return New DataTable
        End If

        Dim where1 As String = " WHERE " & DbTable.Product & "." & DbColumns.WarehouseNo & additional
        If FromDate.HasValue Then
            where1 &= " AND " & DbColumns.StartDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.StartDate
        Else
            where1 &= ""
        End If

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.WorkOrderInherit, "", Nothing)

        Dim insertPosition = InStr(strSQL, ")") - 1

        strSQL = strSQL.Insert(insertPosition, where1)

        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateWorkOrderDetailbyProductReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal Product As List(Of Product)) As DataTable
        Dim additional As String = ""

        If Product.Count > 0 Then
            Dim productno = From m In Product
                            Select If(m.ProductNo, "").Replace("'", "''")

            additional = String.Join("','", productno.ToArray)
            additional = " IN ('" & additional & "')"
        Else
            Return New DataTable
        End If


        Dim where1 As String = " WHERE " & DbTable.Product & "." & DbColumns.ProductNo & additional
        If FromDate.HasValue Then
            where1 &= " AND " & DbColumns.StartDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.StartDate
        Else
            where1 &= ""
        End If

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.WorkOrderInherit, "", Nothing)
        Dim insertPosition = InStr(strSQL, ")") - 1

        strSQL = strSQL.Insert(insertPosition, where1)
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateWorkOrderbyDepartmentReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal ProductionDepartment As List(Of ProductionDepartment)) As DataTable
        Dim additional As String = ""

        If ProductionDepartment.Count > 0 Then
            Dim depno = From m In ProductionDepartment
                        Select CStr(m.ProductionDepartmentNo).Replace("'", "''")

            additional = String.Join("','", depno.ToArray)
            additional = " IN ('" & additional & "')"
        Else
            Return New DataTable
        End If

        Dim where1 As String = " WHERE " & DbTable.ProductionDepartment & "." & DbColumns.ProductionDepartmentNo & additional
        If FromDate.HasValue Then
            where1 &= " AND " & DbColumns.StartDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.StartDate
        Else
            where1 &= ""
        End If

        where1 &= " ORDER BY " & DbTable.ProductionDepartment & "." & DbColumns.ProductionDepartmentNo & "," & DbTable.WorkOrder & "." & DbColumns.WorkOrderNo

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.WorkOrderView, where1, Nothing)
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateWorkOrderbyStatusReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal WorkOrderStatus As List(Of WorkOrderStatus)) As DataTable
        Dim additional As String = ""

        If WorkOrderStatus.Count > 0 Then
            Dim stsno = From m In WorkOrderStatus
                        Select CStr(m.WorkOrderStatusNo).Replace("'", "''")

            additional = String.Join("','", stsno.ToArray)
            additional = " IN ('" & additional & "')"
        Else
            Return New DataTable
        End If

        Dim where1 As String = " WHERE " & DbTable.WorkOrderStatus & "." & DbColumns.WorkOrderStatusNo & additional
        If FromDate.HasValue Then
            where1 &= " AND " & DbColumns.StartDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.StartDate
        Else
            where1 &= ""
        End If

        where1 &= " ORDER BY " & DbTable.WorkOrderStatus & "." & DbColumns.WorkOrderStatusNo & "," & DbTable.WorkOrder & "." & DbColumns.WorkOrderNo

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.WorkOrderView, where1, Nothing)
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateWIPbyWorkOrderDetailReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal WorkOrderDetail As List(Of WorkOrderDetail)) As DataTable
        Dim additional As String = ""
        If WorkOrderDetail.Count > 0 Then
            Dim wodetailno = From m In WorkOrderDetail
                        Select If(m.WorkOrderDetailNo, "").Replace("'", "''")

            additional = String.Join("','", wodetailno.ToArray)
            additional = " IN ('" & additional & "')"
        Else
            Return New DataTable
        End If

        Dim where1 As String = ""
        Dim where2 As String = " WHERE " & DbTable.WorkOrderDetail & "." & DbColumns.WorkOrderDetailNo & additional
        If FromDate.HasValue Then
            where1 = " Where " & DbColumns.StartDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.StartDate
        Else

        End If

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.WIPView, "", Nothing)
        strSQL = strSQL.Replace("@where1", where1).Replace("@where2", where2)

        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateProductAndMaterialStatusReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal Product As List(Of Product)) As DataTable
        Dim additional As String = ""
        If Product.Count > 0 Then
            Dim productno = From m In Product
                        Select If(m.ProductNo, "").Replace("'", "''")

            additional = String.Join("','", productno.ToArray)
            additional = " IN ('" & additional & "')"
        Else
            Return New DataTable
        End If

        Dim where3 As String = " WHERE " & DbTable.Product & "." & DbColumns.ProductNo & additional & " AND " & DbTable.Product & "." & DbColumns.ProductTypeNo & " = 1 and " &
            DbTable.Product & "." & DbColumns.IsSuspended & "<> 'true' "
        Dim where1 As String = ""
        Dim where2 As String = ""
        Dim where4 As String = ""
        If FromDate.HasValue Then
            where1 = " WHERE cast(" & DbColumns.OrderDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.OrderDate & " as date)"
            where2 = " WHERE cast(" & DbColumns.StartDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.StartDate & " as date)"
            where4 = " WHERE cast(" & DbColumns.SalesDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.SalesDate & " as date)"
        Else

        End If

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.ProductAndMaterialStatus, "", Nothing)
        strSQL = strSQL.Replace("@where1", where1).Replace("@where2", where2).Replace("@where3", where4)
        strSQL = strSQL & where3
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateProductAndMaterialStatusReport(ByVal FromDate As Date?, ByVal ToDate As Date?, Optional ByVal Where As String = "") As DataTable
        Dim additionalWhere As String = Where

        additionalWhere = PutAndOrWhere(additionalWhere, DbTable.Product & "." & DbColumns.ProductTypeNo & " = 1 and " & _
                    DbTable.Product & "." & DbColumns.IsSuspended & "<> 'true' ")
        Dim where1 As String = ""
        Dim where2 As String = ""
        Dim where4 As String = ""
        If FromDate.HasValue Then
            where1 = " WHERE cast(" & DbColumns.OrderDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.OrderDate & " as date)"
            where2 = " WHERE cast(" & DbColumns.StartDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.StartDate & " as date)"
            where4 = " WHERE cast(" & DbColumns.SalesDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.SalesDate & " as date)"
        Else

        End If

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.ProductAndMaterialStatus, "", Nothing)
        strSQL = strSQL.Replace("@where1", where1).Replace("@where2", where2).Replace("@where3", where4)
        strSQL = strSQL & additionalWhere
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateReleaseAndResultbyWorkOrderReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal WorkOrder As List(Of WorkOrder)) As DataTable
        Dim additional As String = ""
        If WorkOrder.Count > 0 Then
            Dim wono = From m In WorkOrder
                        Select If(m.WorkOrderNo, "").Replace("'", "''")

            additional = String.Join("','", wono.ToArray)
            additional = " IN ('" & additional & "')"
        Else
            Return New DataTable
        End If

        Dim where1 As String = " WHERE " & DbTable.WorkOrder & "." & DbColumns.WorkOrderNo & additional
        Dim where2 As String = where1
        If FromDate.HasValue Then
            where1 &= " AND cast(" & DbColumns.ResultDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.ResultDate & " as date)"
            where2 &= " AND cast(" & DbColumns.ReleaseDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.ReleaseDate & " as date)"
        Else

        End If

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.ReleaseAndResultbyWorkOrderReport, "", Nothing)
        strSQL = strSQL.Replace("@where1", where1).Replace("@where2", where2)

        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateReleaseAndResultbyWorkOrderReport(ByVal FromDate As Date?, ByVal ToDate As Date?, Optional ByVal Where As String = "") As DataTable
        Dim where1 As String = Where
        Dim where2 As String = Where

        If FromDate.HasValue Then
            where1 = PutAndOrWhere(where1, " cast(" & DbColumns.ResultDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.ResultDate & " as date)")
            where2 = PutAndOrWhere(where2, " cast(" & DbColumns.ReleaseDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.ReleaseDate & " as date)")
        End If

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.ReleaseAndResultbyWorkOrderReport, "", Nothing)
        strSQL = strSQL.Replace("@where1", where1).Replace("@where2", where2)

        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateStandardAndActualCostReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal WorkOrderDetail As List(Of WorkOrderDetail)) As DataTable
        Dim additional As String = ""
        If WorkOrderDetail.Count > 0 Then
            Dim wodtno = From m In WorkOrderDetail
                        Select If(m.WorkOrderDetailNo, "").Replace("'", "''")

            additional = String.Join("','", wodtno.ToArray)
            additional = " IN ('" & additional & "')"
        Else
            Return New DataTable
        End If

        Dim where As String = " WHERE " & DbTable.WorkOrderDetail & "." & DbColumns.WorkOrderDetailNo & additional
        If FromDate.HasValue Then
            where &= " AND cast(" & DbColumns.StartDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.StartDate & " as date)"
        Else

        End If

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.StandardAndActualCostView, "", Nothing)
        strSQL = strSQL.Replace("@where", where)

        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateStandardAndActualCostReport(ByVal FromDate As Date?, ByVal ToDate As Date?, Optional ByVal Where As String = "") As DataTable
        Dim additionalWhere As String = Where

        If FromDate.HasValue Then
            additionalWhere = PutAndOrWhere(additionalWhere, "cast(" & DbColumns.StartDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.StartDate & " as date)")
        Else

        End If

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.StandardAndActualCostView, "", Nothing)
        strSQL = strSQL.Replace("@where", additionalWhere)

        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateProductionRequestScheduleReport(ByVal FromDate As Date?, ByVal ToDate As Date?) As DataTable

        Dim where As String = ""
        If FromDate.HasValue Then
            where = " WHERE cast(" & DbColumns.ExpectedDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.ExpectedDate & " as date)"
        Else

        End If

        Dim strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.ProductionRequestSchedule, "", Nothing)
        strSQL = strSQL.Replace("@where", where)

        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function
End Class

End Namespace
