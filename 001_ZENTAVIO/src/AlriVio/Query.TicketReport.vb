Imports ZENTAVIO.AlriVio
Imports System.Data.Common
Imports IxroRel.CustomTypeName
Imports IxroRel.AdoNetOOP


Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


#Region "PROGRAMMING"

#Region "REPORTING"

    Public Function CreateLaporanPembelianGroupBySupplier(FromDate As Date?, Todate As Date?, Supplier As List(Of Supplier)) As DataTable
        Dim sSQL As String = ""
        If Supplier.Count > 0 Then
            Dim SupplierList = From n In Supplier
            Select If(n.SupplierNo, "").Replace("'", "''")
            sSQL = String.Join("','", SupplierList.ToArray)
            sSQL = " IN ('" & sSQL & "')"
        Else
            Return New DataTable
        End If
        Dim temp As String = " WHERE " & DbTable.Supplier & "." & DbColumns.SupplierNo & sSQL
        Dim ResultDT As DataTable

        If FromDate IsNot Nothing Then
            temp = temp & " AND " & DbColumns.PurchaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            temp = temp
        End If

        Dim strSQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.LaporanPembelianGroupBySupplierView, "", Nothing)
        Dim index As Integer = 0
        index = InStr(strSQL, "Group By", CompareMethod.Text)
        strSQL = strSQL.Insert(index - 1, temp)

        ResultDT = Fill(CommandType.Text, strSQL, Nothing, True)
        If ResultDT.Rows.Count > 0 Then
            If FromDate IsNot Nothing AndAlso Todate IsNot Nothing Then
                ResultDT.Columns.Add(DbColumns.Remarks)
                ResultDT.Columns.Item(DbColumns.Remarks).DefaultValue = "Periode " & FromDate.Value.ToString(MySettings.DateFormat) & " s/d " & Todate.Value.ToString(MySettings.DateFormat)
                ResultDT.Rows(0)(DbColumns.Remarks) = "Periode " & FromDate.Value.ToString(MySettings.DateFormat) & " s/d " & Todate.Value.ToString(MySettings.DateFormat)
            End If
        End If

        Return ResultDT
    End Function

    Public Function CreateLaporanPembelianGroupBySupplier(FromDate As Date?, Todate As Date?, Optional where As String = "") As DataTable
        Dim sSQL As String = where
        If FromDate IsNot Nothing Then
            sSQL = PutAndOrWhere(sSQL, DbColumns.PurchaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            sSQL = sSQL
        End If
        Dim ResultDT As DataTable

        Dim strSQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.LaporanPembelianGroupBySupplierView, "", Nothing)
        Dim index As Integer = 0
        index = InStr(strSQL, "Group By", CompareMethod.Text)
        strSQL = strSQL.Insert(index - 1, sSQL)

        ResultDT = Fill(CommandType.Text, strSQL, Nothing, True)
        If ResultDT.Rows.Count > 0 Then
            If FromDate IsNot Nothing AndAlso Todate IsNot Nothing Then
                ResultDT.Columns.Add(DbColumns.Remarks)
                ResultDT.Columns.Item(DbColumns.Remarks).DefaultValue = "Periode " & FromDate.Value.ToString(MySettings.DateFormat) & " s/d " & Todate.Value.ToString(MySettings.DateFormat)
                ResultDT.Rows(0)(DbColumns.Remarks) = "Periode " & FromDate.Value.ToString(MySettings.DateFormat) & " s/d " & Todate.Value.ToString(MySettings.DateFormat)
            End If
        End If

        Return ResultDT
    End Function

    Public Function CreateLaporanRekapPenjualanHarian(FromDate As Date?, ToDate As Date?) As DataTable
        Dim sSQL As String = ""
        If FromDate IsNot Nothing AndAlso ToDate IsNot Nothing Then
            sSQL = " Where " & DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If
        sSQL = sSQL & " Order By " & DbColumns.SalesDate
        Dim strSQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesInherit, sSQL, Nothing)
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateLaporanRekapPenjualanByProduk(FromDate As Date?, ToDate As Date?, ObjProduk As List(Of Product)) As DataTable
        Dim sSQL As String
        Dim ArrProduk = From n In ObjProduk
            Select If(n.ProductNo, "").Replace("'", "''")
        Dim StrProduk As String = String.Join("','", ArrProduk.ToArray)
        Dim temp As String = " Where " & DbTable.SalesDetail & "." & DbColumns.ProductNo & " IN ('" & StrProduk & "')"

        If FromDate IsNot Nothing AndAlso ToDate IsNot Nothing Then
            temp = temp & " AND ( " & DbTable.Sales & "." & DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbTable.Sales & "." & DbColumns.SalesDate & " <= '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "' )"
        End If

        sSQL = CrossJoinCompanyProfile(EnumSelectInheritType.SalesDetailInherit, temp, Nothing)
        Return Fill(CommandType.Text, sSQL, Nothing, True)

    End Function

    Public Function CreateTicketHistoryReport(TicketData As List(Of Ticket)) As DataTable
        Dim sSQL As String = ""
        If TicketData.Count > 0 Then
            Dim ticket = From n In TicketData
            Select If(n.TicketNo, "").Replace("'", "''")
            sSQL = String.Join("','", ticket.ToArray)
        Else
            Return New DataTable
        End If
        Dim temp As String = " Where " & DbColumns.TicketNo & " IN ('" & sSQL & "') "
        Dim ResultDT As New DataTable
        Dim strSQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.TicketHistoryView, temp, Nothing)
        ResultDT = Fill(CommandType.Text, strSQL, Nothing, True)

        Return ResultDT
    End Function

    Public Function CreateLaporanHistorySO(SO As List(Of SalesOrder)) As List(Of ItemHistory)
        If SO Is Nothing Then
            Return New List(Of ItemHistory)
        Else
            If SO.Count = 0 Then
                Return New List(Of ItemHistory)
            End If
        End If
        Dim listResult As New List(Of ItemHistory)
        For Each sonya In SO
            Dim resultlist As List(Of ItemHistory) = SelectSOHistory(sonya)
            If resultlist IsNot Nothing AndAlso resultlist.Count > 0 Then
                listResult.AddRange(resultlist)
            End If
        Next
        Return listResult
    End Function

    Public Function CreateLaporanTicketLewatHariKerja(BedaHari As Integer?, IsLewat As Boolean) As DataTable
        If Not BedaHari.HasValue Then
            BedaHari = 3
        End If

        Dim ResultDT As DataTable = New DataTable
        Dim strSQL As String
        Dim strWHERE As String
        'where 
        '1 TicketStatusNo
        strWHERE = " where " & DbTable.Ticket & "." & DbColumns.TicketStatusNo & " <> " & CByte(EnumTicketStatus.MenungguBarang) & " "
        'and 2 expired date 
        strWHERE = strWHERE & " AND (( 0 > DATEDIFF (DAY,GETDATE() , " & DbTable.Ticket & "." & DbColumns.ExpiredDate & ") AND  DATEDIFF (DAY,GETDATE() , " & DbTable.Ticket & "." & DbColumns.ExpiredDate & ") >=" & -BedaHari.Value & ") or " & DbTable.Ticket & "." & DbColumns.ExpiredDate & " is null )"
        strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.TicketInherit, strWHERE)
        ResultDT = Fill(CommandType.Text, strSQL)
        Return ResultDT
    End Function

    Public Function CreateLaporanPerBandinganBiaya(Fromdate As Date, Todate As Date) As DataTable
        Dim strWHERE As String
        strWHERE = " Where (" & DbTable.Account & "." & DbColumns.AccountTypeNo & " = " & CByte(14) & " OR " & DbTable.Account & "." & DbColumns.AccountTypeNo & " = " & CByte(15) & ") "
        strWHERE = PutAndOrWhere(strWHERE, "( " & DbTable.AccountHistory & "." & DbColumns.RefDate & " >= '" & Fromdate.Date & "' AND " & DbTable.AccountHistory & "." & DbColumns.RefDate & " <= '" & Todate.Date & "')")
        Return SelectInherit(EnumSelectInheritType.AccountHistoryInherit, strWHERE, False)
    End Function

    Public Function CreateLaporanPerBandinganBiayaDanPenjualan(Fromdate As Date, Todate As Date) As DataTable
        Dim strWHERE As String
        strWHERE = " Where (" & DbTable.Account & "." & DbColumns.AccountTypeNo & " = " & CByte(14) & " OR " & DbTable.Account & "." & DbColumns.AccountTypeNo & " = " & CByte(15) & " OR " & DbTable.Account & "." & DbColumns.AccountTypeNo & " = " & CByte(12) & " OR " & DbTable.Account & "." & DbColumns.AccountTypeNo & " = " & CByte(16) & ") "
        strWHERE = PutAndOrWhere(strWHERE, "( " & DbTable.AccountHistory & "." & DbColumns.RefDate & " >= '" & Fromdate.Date & "' AND " & DbTable.AccountHistory & "." & DbColumns.RefDate & " <= '" & Todate.Date & "')")
        Return SelectInherit(EnumSelectInheritType.AccountHistoryInherit, strWHERE, False)
    End Function

    Public Function CreateLaporanSWO(BedaHari As Integer?, isBerjalan As Boolean, FromDate As Date?, ToDate As Date?) As DataTable
        If Not BedaHari.HasValue Then
            BedaHari = 3
        End If

        Dim ResultDT As DataTable = New DataTable
        Dim strSQL As String
        Dim strWHERE As String
        'where 
        '1 TicketStatusNo
        If isBerjalan Then
            strWHERE = " where " & DbTable.ServiceWorkOrder & "." & DbColumns.ServiceWorkOrderStatusNo & " IN (" & CByte(ServiceWorkorderStatusType.OPEN) & "," & CByte(ServiceWorkorderStatusType.DalamPengiriman) & "," & CByte(ServiceWorkorderStatusType.Pause) & "," & CByte(ServiceWorkorderStatusType.Troubleshoot) & "," & CByte(ServiceWorkorderStatusType.WaitingForPart) & "," & CByte(ServiceWorkorderStatusType.Confirm) & ")"
            'and 2 expired date 
            strWHERE = strWHERE & " AND (" & BedaHari & " <= DATEDIFF (DAY," & DbTable.ServiceWorkOrder & "." & DbColumns.ServiceWorkOrderDate & "," & DbTable.ServiceWorkOrder & "." & DbColumns.LastUpdateStatusDate & "))"
        Else
            strWHERE = " where " & DbTable.ServiceWorkOrder & "." & DbColumns.ServiceWorkOrderStatusNo & " IN (" & CByte(ServiceWorkorderStatusType.Solved) & "," & CByte(ServiceWorkorderStatusType.NotSolve) & "," & CByte(ServiceWorkorderStatusType.Back) & "," & CByte(ServiceWorkorderStatusType.CancelWO) & "," & CByte(ServiceWorkorderStatusType.CustomerCancel) & "," & CByte(ServiceWorkorderStatusType.Dummy) & ")"
            'and 2 expired date 
            strWHERE = strWHERE & " AND (" & BedaHari & " <= DATEDIFF (DAY," & DbTable.ServiceWorkOrder & "." & DbColumns.ServiceWorkOrderDate & "," & DbTable.ServiceWorkOrder & "." & DbColumns.LastUpdateStatusDate & "))"
            If FromDate IsNot Nothing Then
                strWHERE = strWHERE & " and (" & DbColumns.ServiceWorkOrderDate & " >= '" & FromDate.Value.Date & "' and " & DbColumns.ServiceWorkOrderDate & " <= '" & ToDate.Value.Date & "')"
            End If
        End If

        strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.ServiceWorkOrderInherit, strWHERE)
        ResultDT = Fill(CommandType.Text, strSQL)
        Return ResultDT
    End Function

    Public Function CreateLaporanBarangIndent(Product As List(Of Product), BedaHari As Integer?, IsDate As Boolean, IsLewat As Boolean) As DataTable
        Dim ResultDT As New DataTable
        If Not IsDate Then
            If Product Is Nothing Then
                Return New DataTable
            End If
            If Product.Count = 0 Then
                Return New DataTable
            End If
        Else
            If Not BedaHari.HasValue Then
                Return New DataTable
            End If
        End If

        Dim strSQL As String
        Dim strWHERE As String
        strWHERE = " where " & DbTable.SalesOrderDetail & "." & DbColumns.CancelIndentDate & " is null AND (" & DbTable.PurchaseDetail & "." & DbColumns.PurchaseNo & " is null AND " & DbTable.ReceivedItemDetail & "." & DbColumns.ReceiptNo & " is null) "
        If Not IsDate Then
            Dim arrProduk = From n In Product
                Select If(n.ProductNo, "").Replace("'", "''")
            Dim strProduk As String = String.Join("','", arrProduk.ToArray)
            strWHERE = strWHERE & " AND " & DbTable.SalesOrderDetail & "." & DbColumns.ProductNo & " IN ('" & strProduk & "')"
        Else
            If IsLewat Then
                strWHERE = strWHERE & " AND 0 > DATEDIFF (DAY,GETDATE() , " & DbTable.PurchaseOrder & "." & DbColumns.ExpectedDate & ") AND  DATEDIFF (DAY,GETDATE() , " & DbTable.PurchaseOrder & "." & DbColumns.ExpectedDate & ") >=" & BedaHari.Value
            Else
                strWHERE = strWHERE & " AND 0 <= DATEDIFF (DAY,GETDATE() , " & DbTable.PurchaseOrder & "." & DbColumns.ExpectedDate & ") AND  DATEDIFF (DAY,GETDATE() , " & DbTable.PurchaseOrder & "." & DbColumns.ExpectedDate & ") <=" & BedaHari.Value
            End If
        End If

        strSQL = CrossJoinCompanyProfile(EnumSelectInheritType.SOIndentItemView, strWHERE, Nothing)
        ResultDT = Fill(CommandType.Text, strSQL, Nothing, True)
        Return ResultDT
    End Function

    Public Function CreateLaporanTechnicianFieldReport(FromDate As Date?, ToDate As Date?, Technician As List(Of Technician)) As DataTable
        Dim sTechName As String = ""

        If Technician.Count > 0 Then
            Dim TechnicianList = From n In Technician
                Select If(n.TechnicianNo, "").Replace("'", "''")
            sTechName = String.Join("','", TechnicianList.ToArray)
        Else
            Return New DataTable
        End If

        Dim temp As String = " Where " & DbTable.Technician & "." & DbColumns.TechnicianNo & " IN ('" & sTechName & "') "

        If ToDate IsNot Nothing AndAlso FromDate IsNot Nothing Then
            temp = temp & " AND " & DbTable.TechnicianFieldReport & "." & DbColumns.FieldReportDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbTable.TechnicianFieldReport & "." & DbColumns.FieldReportDate & " <= '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If

        temp = temp & " Order By " & DbColumns.FieldReportDate
        Dim strSQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.TechnicianFieldReportInherit, temp, Nothing)
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateLaporanTechnicianFieldReportPerCustomer(FromDate As Date?, ToDate As Date?, Technician As List(Of Customer)) As DataTable
        Dim sTechName As String = ""

        If Technician.Count > 0 Then
            Dim TechnicianList = From n In Technician
                Select If(n.CustomerNo, "").Replace("'", "''")
            sTechName = String.Join("','", TechnicianList.ToArray)
        Else
            Return New DataTable
        End If

        Dim temp As String = " Where " & DbTable.Customer & "." & DbColumns.CustomerNo & " IN ('" & sTechName & "') "

        If ToDate IsNot Nothing AndAlso FromDate IsNot Nothing Then
            temp = temp & " AND " & DbTable.TechnicianFieldReport & "." & DbColumns.FieldReportDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbTable.TechnicianFieldReport & "." & DbColumns.FieldReportDate & " <= '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If

        temp = temp & " Order By " & DbColumns.FieldReportDate
        Dim strSQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.TechnicianFieldReportInherit, temp, Nothing)
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateLaporanTicketHistoryWithDetailByTicket(FromDate As Date?, ToDate As Date?, TicketsNo As List(Of Ticket)) As DataTable
        Dim sTicketsNo As String = ""

        If TicketsNo.Count > 0 Then
            Dim TicketNoList = From n In TicketsNo
                Select If(n.TicketNo, "").Replace("'", "''")
            sTicketsNo = String.Join("','", TicketNoList.ToArray)
        Else
            Return New DataTable
        End If

        Dim temp As String = " Where " & DbTable.TicketHistory & "." & DbColumns.TicketNo & " IN ('" & sTicketsNo & "') "
        Dim strSQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.TicketHistoryView, temp, Nothing)
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    Public Function CreateLaporanTicketHistoryWithDetailByCustomer(FromDate As Date?, ToDate As Date?, CustNo As List(Of Customer)) As DataTable
        Dim sCustNo As String = ""

        If CustNo.Count > 0 Then
            Dim TicketNoList = From n In CustNo
                Select If(n.CustomerNo, "").Replace("'", "''")
            sCustNo = String.Join("','", TicketNoList.ToArray)
        Else
            Return New DataTable
        End If

        Dim temp As String = " Where " & DbTable.TicketHistory & "." & DbColumns.CustomerNo & " IN ('" & sCustNo & "') "
        Dim strSQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.TicketHistoryView, temp, Nothing)
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

#End Region

#End Region

    ''' <summary>
    ''' One sales order's history: its own lines (quantities in), then the delivery-order and
    ''' invoice lines made from it (quantities out).
    ''' </summary>
    Public Function SelectSOHistory(ByVal SO As SalesOrder) As List(Of ItemHistory)
        Dim Result As New List(Of ItemHistory)
        For Each d In SelectTable(Of SalesOrderDetail)(DbColumns.SalesOrderNo, SO.SalesOrderNo)
            Result.Add(New ItemHistory With {.SONo = SO.SalesOrderNo, .SourceNo = EnumSource.SalesOrder, .RefNo = SO.SalesOrderNo, .RefID = SO.SalesOrderID, .RefDate = SO.OrderDate,
                                             .ProductNo = d.ProductNo, .ProductName = d.ProductName, .UnitName = d.UnitName, .WarehouseNo = d.WarehouseNo, .QtyIn = d.TotalQty, .SalesPrice = d.Price})
        Next
        For Each d In SelectTable(Of DeliveryOrderDetail)(DbColumns.SalesOrderNo, SO.SalesOrderNo)
            Result.Add(New ItemHistory With {.SONo = SO.SalesOrderNo, .SourceNo = EnumSource.DeliveryOrder, .RefNo = d.DeliveryOrderNo,
                                             .ProductNo = d.ProductNo, .ProductName = d.ProductName, .UnitName = d.UnitName, .WarehouseNo = d.WarehouseNo, .QtyOut = d.TotalQty})
        Next
        For Each d In SelectTable(Of SalesDetail)(DbColumns.SalesOrderNo, SO.SalesOrderNo)
            Result.Add(New ItemHistory With {.SONo = SO.SalesOrderNo, .SourceNo = EnumSource.Sales, .RefNo = d.SalesNo,
                                             .ProductNo = d.ProductNo, .ProductName = d.ProductName, .UnitName = d.UnitName, .WarehouseNo = d.WarehouseNo, .QtyOut = d.TotalQty, .SalesPrice = d.Price})
        Next
        Return Result
    End Function

    ''' <summary>
    ''' The service work-order statuses as CreateLaporanSWO names them: those that stand for an
    ''' EnumServiceWorkOrderStatus take its number, the others are numbered after its members.
    ''' </summary>
    Public Enum ServiceWorkorderStatusType As Byte
        OPEN = EnumServiceWorkOrderStatus.baru
        Troubleshoot = EnumServiceWorkOrderStatus.OnProgress
        Confirm = EnumServiceWorkOrderStatus.WaitingCUstomerInformation
        WaitingForPart = EnumServiceWorkOrderStatus.Indent
        Solved = EnumServiceWorkOrderStatus.Finish
        CancelWO = EnumServiceWorkOrderStatus.Cancel
        DalamPengiriman = 13
        Pause = 14
        NotSolve = 15
        Back = 16
        CustomerCancel = 17
        Dummy = 18
    End Enum

End Class
End Namespace
