' Builds and runs the queries behind a set of sales, POS, cheque, queue and lottery reports, and
' adds one helper that records a service work order status change. Each report method builds a SQL
' WHERE clause by joining strings. The clause comes from optional date bounds and optional lists
' of customers, regions, areas, rooms or products. It is passed with an EnumSelectInheritType to
' CrossJoinCompanyProfile or SelectInherit, and the resulting DataTable is returned. Date bounds
' are quoted literals in MySettings.InternationalDateFormat and are inclusive on both ends.
' CreateServiceWorkOrderConfirmations is the only method that writes; it registers its record
' through AddInsertTransactionObject.
Imports System.Data
Imports System.Data.Linq
Imports System.Data.SqlTypes
Imports System.Data.Common
Imports IxroRel
Imports ZENTAVIO.AlriVio.QueryExtension
Imports IxroRel.AdoNetOOP
Imports Newtonsoft.Json

Imports ZENTAVIO.AlriVio.Classes
Imports System.Transactions
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Data.SqlClient

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Service Work Order Confirmation"
    ''' <summary>
    ''' Records one status transition of a service work order. The caller gives the from and to
    ''' status numbers and optional remarks; the number, creator and timestamp are filled in here.
    ''' </summary>
    Public Function CreateServiceWorkOrderConfirmations(ServiceworkOrderNo As String, fromstatusno As Byte, tostatusno As Byte, remarks As String) As ServiceWorkOrderConfirmation
        Dim conf As New ServiceWorkOrderConfirmation
        conf.ServiceWorkOrderNo = ServiceworkOrderNo
        ' The confirmation number comes from GenerateNo, using the confirmation table, its number
        ' column and its prefix constant.
        conf.ServiceWorkOrderStatusConfirmationNo = GenerateNo(DbTable.ServiceWorkOrderConfirmation, DbColumns.ServiceWorkOrderStatusConfirmationNo, PrimaryColumns.StrNoServiceWorkOrderConfirmation, 15)
        conf.FromServiceWorkOrderStatusNo = fromstatusno
        conf.ToServiceWorkOrderStatusNo = tostatusno
        ' Remarks are assigned only when supplied, so a Nothing argument leaves the property at
        ' whatever the new object starts with.
        If remarks IsNot Nothing Then
            conf.Remarks = remarks
        End If
        ' Creator and timestamp come from the logged-in user and the server clock, not the client
        ' clock.
        conf.CreatedBy = LoginUser.UserName
        conf.CreatedOn = GetServerDateTime
        ' The object is queued as an insert through AddInsertTransactionObject. The same instance
        ' is returned, so the caller can still read its generated number.
        AddInsertTransactionObject(conf)
        Return conf
    End Function
#End Region

#Region "LAPORAN GIRO BELUM REKONSILIASI DAN BELUM JATUH TEMPO"
    ''' <summary>
    ''' Lists cheque (giro) entries for the chosen customers. It can show either reconciled or
    ''' unreconciled cheques, optionally limited to a cheque-date range.
    ''' </summary>
    Public Function CreateGiroBelumRekonsisliasiDanBelumJatuhTempoReport(FromDate As Date?, Todate As Date?, Customer As List(Of Customer), IsReconciled As Boolean) As DataTable
        Dim CustomerNo As String = ""
        ' An empty customer list means nothing to report: an empty DataTable with no columns is
        ' returned and no query runs.
        If Customer.Count > 0 Then
            ' Customer numbers are text keys, so apostrophes are doubled before quoting. For
            ' example, A'1 and B2 become " IN ('A''1','B2')".
            Dim AllCustomerNo = From c In Customer Select Replace(c.CustomerNo, "'", "''")
            CustomerNo = String.Join("','", AllCustomerNo.ToArray)
            CustomerNo = " IN ('" & CustomerNo & "')"
        Else
            Return New DataTable
        End If

        ' Only rows with a non-null, non-empty cheque number are kept, and only from the Sales or
        ' CustomerPayment sources. The enum values are joined as their numeric values.
        Dim Where As String = " WHERE " & DbColumns.CustomerNo & CustomerNo & " AND   (" & DbColumns.ChequeNo & " IS NOT NULL AND " & DbColumns.ChequeNo & "<>'') AND " & DbColumns.SourceNo & " IN (" & EnumSource.Sales & "," & EnumSource.CustomerPayment & ")"
        ' IsReconciled picks one side: True keeps rows with a ReconciledDate, False keeps rows
        ' without one.
        If IsReconciled = True Then
            Where = Where & " AND " & DbColumns.ReconciledDate & " IS NOT NULL "
        Else
            Where = Where & " AND " & DbColumns.ReconciledDate & " IS NULL "
        End If


        ' Todate.Value is read whenever FromDate has a value, so callers must supply both dates or
        ' neither.
        If FromDate.HasValue Then
            Where = Where & " and " & DbColumns.ChequeDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "'" & " AND " & DbColumns.ChequeDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If


        ' The view rows are ordered by customer name, then cheque date, so each customer's cheques
        ' appear together in date order.
        Return SelectInherit(EnumSelectInheritType.LaporanGiroView, Where & " Order By  " & DbColumns.CustomerName & " ASC ," & DbColumns.ChequeDate & " ASC", False)
    End Function
#End Region

#Region "Piutang Customer By Region"

    ''' <summary>
    ''' Builds the receivables report by customer region. Only sales with a non-zero MustPay are
    ''' included, optionally limited to a sales-date range.
    ''' </summary>
    Public Function CreatePiutangCustomerByRegionReport(FromDate As Date?, Todate As Date?, Region As List(Of Region)) As DataTable
        Dim RegionNo As String = ""
        Dim NoBrdStr As String = ""

        ' Region numbers are numeric and are joined without quotes. For example, regions 3 and 5
        ' give " IN (3,5)".
        If Region.Count > 0 Then
            Dim AllRegionNo = From c In Region Select r = c.RegionNo
            RegionNo = String.Join(",", AllRegionNo.ToArray)
            RegionNo = " IN (" & RegionNo & ")"
        Else
            ' With no regions selected, the report covers only customers that have no region, and
            ' the query is built and run inside this branch.
            Dim Where As String = " WHERE " & DbTable.Customer & "." & DbColumns.RegionNo & " is Null"
            If FromDate.HasValue Then
                Where = Where & " AND " & DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.MustPay & "<>0"
            Else
                Where = Where & " AND " & DbTable.Sales & "." & DbColumns.MustPay & "<>0"
            End If

            NoBrdStr = CrossJoinCompanyProfile(EnumSelectInheritType.SalesInherit, Where, Nothing)

            Return Fill(CommandType.Text, NoBrdStr, Nothing, True)
        End If

        ' With regions selected, customers with no region are still included through the OR, so
        ' unassigned customers always appear alongside the chosen regions.
        Dim mWhere As String = " WHERE (" & DbTable.Customer & "." & DbColumns.RegionNo & RegionNo & " or " & DbTable.Customer & "." & DbColumns.RegionNo & " is Null)"

        ' The date range and the MustPay<>0 condition are added the same way as in the no-region
        ' branch. Without dates, only the MustPay condition is added.
        If FromDate.HasValue Then
            mWhere = mWhere & " AND " & DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.MustPay & "<>0"
        Else
            mWhere = mWhere & " AND " & DbTable.Sales & "." & DbColumns.MustPay & "<>0"
        End If

        NoBrdStr = CrossJoinCompanyProfile(EnumSelectInheritType.SalesInherit, mWhere, Nothing)

        Return Fill(CommandType.Text, NoBrdStr, Nothing, True)
    End Function

#End Region

#Region "Sales By Region"

    ''' <summary>
    ''' Builds the sales report by customer region. Unlike the receivables report above, there is no
    ''' MustPay filter.
    ''' </summary>
    Public Function CreateSalesByRegionReport(FromDate As Date?, Todate As Date?, Region As List(Of Region)) As DataTable
        Dim RegionNo As String = ""
        Dim CommandText As String

        If Region.Count > 0 Then
            Dim AllRegionNo = From c In Region Select r = c.RegionNo
            RegionNo = String.Join(",", AllRegionNo.ToArray)
            RegionNo = " IN (" & RegionNo & ")"
        Else
            ' With no regions selected, only customers with no region are reported. This branch
            ' goes through SelectInherit, not CrossJoinCompanyProfile and Fill.
            Dim Where As String = " WHERE " & DbTable.Customer & "." & DbColumns.RegionNo & " is Null"
            If FromDate.HasValue Then
                Where = Where & " AND " & DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
                Where = Where
            End If

            Return SelectInherit(EnumSelectInheritType.SalesInherit, Where, False)
        End If

        ' With regions selected, only those regions match. Customers with no region are left out
        ' here, which differs from CreatePiutangCustomerByRegionReport.
        Dim mWhere As String = " WHERE " & DbTable.Customer & "." & DbColumns.RegionNo & RegionNo

        If FromDate.HasValue Then
            mWhere = mWhere & " AND " & DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            mWhere = mWhere
        End If

        ' The clause is combined with the SalesInherit select through CrossJoinCompanyProfile and
        ' run as plain command text.
        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.SalesInherit, mWhere, Nothing)

        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function

#End Region

#Region "POS Sales"

    ''' <summary>
    ''' Lists POS sales in one status, given by the caller, optionally within a sales-date range.
    ''' The enum is written into the clause as its number.
    ''' </summary>
    Public Function CreatePOSSalesReport(FromDate As Date?, Todate As Date?, Status As EnumPOSSalesStatus) As DataTable
        Dim CommandText As String
        Dim Where As String = " WHERE " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & Status
        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            Where = Where
        End If
        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.POSSalesInherit, Where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
#End Region

#Region "POS Sales By Area"

    ''' <summary>
    ''' Lists non-void POS sales, optionally limited by sales date and by area.
    ''' </summary>
    Public Function CreatePOSSalesReportByArea(FromDate As Date?, Todate As Date?, area As List(Of Area)) As DataTable
        Dim AreaNo As String = ""
        Dim CommandText As String
        Dim Where As String = " WHERE " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & EnumPOSSalesStatus.NoVoid
        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            Where = Where
        End If
        ' A Nothing or empty area list adds no area condition, so all areas are reported.
        ' Otherwise the numeric area numbers go into an IN list.
        If area IsNot Nothing Then
            If area.Count > 0 Then
                AreaNo = ""
                Dim AllAreaNo = From c In area Select a = c.AreaNo
                AreaNo = String.Join(",", AllAreaNo.ToArray)
                AreaNo = " IN (" & AreaNo & ")"
                Where = Where & " AND " & DbTable.Area & "." & DbColumns.AreaNo & AreaNo
            End If
        End If

        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.POSSalesInherit, Where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
#End Region

#Region "Over Checkout SPA"

    ''' <summary>
    ''' Finds spa visits that checked out later than estimated. A visit counts when its detail row
    ''' has both DateIn and DateOut, DateOut is after EstimatedDateOut, and the sale uses a locker
    ''' but no room.
    ''' </summary>
    Public Function CreateSPAOverCheckout(FromDate As Date?, Todate As Date?) As DataTable
        Dim CommandText As String
        Dim Where As String = " WHERE " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & EnumPOSSalesStatus.NoVoid
        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            Where = Where
        End If
        ' The spa product categories come from a setting. The setting is inserted unquoted inside
        ' IN (...), so it must already be a comma-separated list of category numbers.
        Dim cat As String = GetSetting(EnumSettings.TipeKategoriProdukSPA)
        Where = Where & " AND " & DbTable.POSSalesDetail & "." & DbColumns.DateIn & " IS NOT NULL AND " & DbTable.POSSalesDetail & "." & DbColumns.DateOut & " IS NOT NULL AND " & DbTable.POSSales & "." & DbColumns.LokerNo & " IS NOT NULL AND " & DbTable.POSSales & "." & DbColumns.RoomNo & " IS NULL AND " & DbTable.POSSalesDetail & "." & DbColumns.DateOut & ">" & DbTable.POSSalesDetail & "." & DbColumns.EstimatedDateOut & " AND " & DbColumns.CategoryNo & " IN (" & cat & ")"
        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.SPAQuery, Where, Nothing)
        ' After CrossJoinCompanyProfile returns, any @Where1 in the text is replaced with the same
        ' clause, @Where2 is removed, and @CategoryNo is replaced with the category list. The
        ' replacement has to come after the call because it works on the returned text.
        CommandText = CommandText.Replace("@Where1", Where).Replace("@Where2", "").Replace("@CategoryNo", cat)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function

#End Region

#Region "RoomNot min charge"

    ''' <summary>
    ''' Lists non-void POS sales whose SubTotal is below the MinimumCharge column, optionally
    ''' limited by sales date and room.
    ''' </summary>
    Public Function CreateRoomNotMinCharge(FromDate As Date?, Todate As Date?, room As List(Of Room)) As DataTable
        Dim roomno As String = ""
        Dim CommandText As String
        Dim Where As String = " WHERE " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & EnumPOSSalesStatus.NoVoid
        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            Where = Where
        End If
        ' This compares two columns row by row, not a column against a fixed amount.
        Where = Where & " AND " & DbTable.POSSales & "." & DbColumns.SubTotal & "<" & DbColumns.MinimumCharge
        ' A Nothing or empty room list adds no room condition. Otherwise the numeric room numbers
        ' are matched against POSSales.RoomNo.
        If room IsNot Nothing Then
            If room.Count > 0 Then
                roomno = ""
                Dim AllroomNo = From c In room Select r = c.RoomNo
                roomno = String.Join(",", AllroomNo.ToArray)
                roomno = " IN (" & roomno & ")"
                Where = Where & " AND " & DbTable.POSSales & "." & DbColumns.RoomNo & roomno
            End If
        End If

        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.POSSalesInherit, Where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
#End Region

#Region "queue"
    ''' <summary>
    ''' Lists queue entries, optionally limited to a queue-date range.
    ''' </summary>
    Public Function CreateQueueReport(FromDate As Date?, Todate As Date?) As DataTable

        ' QueueID > 0 is the base condition. The optional date filter is then added with AND.
        Dim Where = " WHERE " & DbTable.QueueCurrent & "." & DbColumns.QueueID & " > 0"

        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.QueueDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.QueueDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            Where = Where
        End If
        Dim CommandText As String

        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.QueueInherit, Where, Nothing)

        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
#End Region

#Region "Laporan lottery winner"
    ''' <summary>
    ''' Lists lottery winners, filtered by ExpiredDate rather than by a draw or sales date when a
    ''' range is given.
    ''' </summary>
    Public Function CreateLotteryWinnerReport(FromDate As Date?, Todate As Date?) As DataTable
        Dim Where = " WHERE " & DbTable.LotteryWinner & "." & DbColumns.LotteryWinnerNo & " <> 0"

        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.ExpiredDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ExpiredDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            Where = Where
        End If
        Dim CommandText As String
        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.LotteryWinnerInherit, Where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
#End Region

#Region "laporan fee payment methode"
    ''' <summary>
    ''' Runs the fee-by-payment-method report over POS sales, optionally limited by sales date.
    ''' </summary>
    Public Function CreateFeePaymentMethode(FromDate As Date?, Todate As Date?) As DataTable

        Dim Where = " WHERE " & DbTable.POSSales & "." & DbColumns.SalesNo & " <> 0"

        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            Where = Where
        End If
        Dim CommandText As String
        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.LaporanFeeMethodePembayaran, Where, Nothing)

        Return Fill(CommandType.Text, CommandText, Nothing, True)

    End Function

    ''' <summary>
    ''' Builds the same clause and uses the same LaporanFeeMethodePembayaran select type as
    ''' CreateFeePaymentMethode, so both return the same query result.
    ''' </summary>
    Public Function CreatePendapatanFeePaymentMethode(FromDate As Date?, Todate As Date?) As DataTable

        Dim Where = " WHERE " & DbTable.POSSales & "." & DbColumns.SalesNo & " <> 0"

        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            Where = Where
        End If
        Dim CommandText As String
        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.LaporanFeeMethodePembayaran, Where, Nothing)

        Return Fill(CommandType.Text, CommandText, Nothing, True)

    End Function

#End Region
#Region "Laporan Lottery"
    ''' <summary>
    ''' Lists the chosen customers' lottery entries that are marked used. An empty customer list
    ''' returns an empty DataTable without querying.
    ''' </summary>
    Public Function CreateLotteryUsed(Customer As List(Of Customer)) As DataTable

        Dim CustomerNo As String = ""
        Dim CommandText As String
        If Customer.Count > 0 Then
            Dim AllCustomerNo = From c In Customer Select Replace(c.CustomerNo, "'", "''")
            CustomerNo = String.Join("','", AllCustomerNo.ToArray)
            CustomerNo = " IN ('" & CustomerNo & "')"
        Else
            Return New DataTable
        End If

        ' IsUsed is compared with the quoted literal 'True'. CreateLotteryNotUsed uses 'False' in
        ' the same position.
        Dim Where = " WHERE " & DbTable.Lottery & "." & DbColumns.IsUsed & " = 'True'"

        Where = Where & " AND " & DbTable.Lottery & "." & DbColumns.CustomerNo & CustomerNo

        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.LotteryInherit, Where, Nothing)

        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function

    ''' <summary>
    ''' Lists the chosen customers' lottery entries that are not yet used, building the customer IN
    ''' list with the same apostrophe doubling.
    ''' </summary>
    Public Function CreateLotteryNotUsed(Customer As List(Of Customer)) As DataTable
        Dim CustomerNo As String = ""
        Dim CommandText As String
        If Customer.Count > 0 Then
            Dim AllCustomerNo = From c In Customer Select Replace(c.CustomerNo, "'", "''")
            CustomerNo = String.Join("','", AllCustomerNo.ToArray)
            CustomerNo = " IN ('" & CustomerNo & "')"
        Else
            Return New DataTable
        End If

        Dim Where = " WHERE " & DbTable.Lottery & "." & DbColumns.IsUsed & " = 'False'"

        Where = Where & " AND " & DbTable.Lottery & "." & DbColumns.CustomerNo & CustomerNo

        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.LotteryInherit, Where, Nothing)

        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
    ''' <summary>
    ''' Lists all lottery entries for the chosen customers, used or not. LotteryNo &gt; 0 serves
    ''' only as the base condition before the customer filter is added.
    ''' </summary>
    Public Function CreateLottery(Customer As List(Of Customer)) As DataTable

        Dim CustomerNo As String = ""
        Dim CommandText As String
        If Customer.Count > 0 Then
            Dim AllCustomerNo = From c In Customer Select Replace(c.CustomerNo, "'", "''")
            CustomerNo = String.Join("','", AllCustomerNo.ToArray)
            CustomerNo = " IN ('" & CustomerNo & "')"
        Else
            Return New DataTable
        End If

        Dim Where = " WHERE " & DbTable.Lottery & "." & DbColumns.LotteryNo & " > 0"

        Where = Where & " AND " & DbTable.Lottery & "." & DbColumns.CustomerNo & CustomerNo

        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.LotteryInherit, Where, Nothing)

        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
#End Region

#Region "POS Sales Detail Report"

    ''' <summary>
    ''' Lists POS sale detail lines for one sale status. Only lines whose product status is Sales,
    ''' SpaServiceRequest or BookingRoom are kept.
    ''' </summary>
    Public Function CreatePOSSalesDetailReport(FromDate As Date?, Todate As Date?, prod As List(Of Product), Status As EnumPOSSalesStatus) As DataTable
        Dim ProductNo As String = ""
        Dim CommandText As String


        Dim Where As String = " WHERE " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & Status & " AND " & DbTable.POSSalesDetail & "." & DbColumns.ProductStatusNo & " IN(" & EnumProductStatus.Sales & "," & EnumProductStatus.SpaServiceRequest & "," & EnumProductStatus.BookingRoom & " ) "

        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            Where = Where
        End If



        ' A Nothing or empty product list adds no product filter. Product numbers are text, so
        ' they are quoted with apostrophes doubled, for example " IN ('P''1','P2')".
        If prod IsNot Nothing Then
            If prod.Count > 0 Then
                ProductNo = ""
                Dim ProductNotmp = From c In prod Select Replace(c.ProductNo, "'", "''")
                ProductNo = String.Join("','", ProductNotmp.ToArray)
                ProductNo = " IN ('" & ProductNo & "')"
                Where = Where & " AND " & DbTable.POSSalesDetail & "." & DbColumns.ProductNo & ProductNo
            End If
        End If

        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.POSSalesDetailInherit, Where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
#End Region

End Class
End Namespace
