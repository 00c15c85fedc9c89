' Builds the data behind voucher and sales reports for the partial Query class. One method reads
' unused vouchers through a LINQ data context inside a transaction scope and pairs each voucher
' with every company profile row. The other four methods turn a list of keys and an optional date
' range into a SQL WHERE clause. They pass that clause to CrossJoinCompanyProfile with a select
' type and run the resulting text through Fill. Those four methods return an empty DataTable
' without querying when the key list is empty.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio
Imports Newtonsoft.Json
Imports System.Web

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Field"
#End Region


#Region "CRUD METHOD"

#Region "Print Custom"
    ''' <summary>
    ''' Returns unused vouchers. When FromDate is set, only vouchers whose expiry date falls between
    ''' FromDate and Todate are kept, both ends inclusive and compared by date part only.
    ''' Todate.Value is read in that case, so Todate must be set whenever FromDate is.
    ''' </summary>
    Public Function CreateVoucherBelumTerpakaiReport(FromDate As Nullable(Of Date), Todate As Nullable(Of Date)) As List(Of PrintVoucher)
        Dim dataList As List(Of PrintVoucher) = Nothing

        Using con As New ZentavioDataContext(_SQLCon)
            ' The scope option and isolation level come from the shared fields _ScopeOption and
            ' _OtherIsoLevel, and the context joins the shared _Transac transaction.
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                con.ObjectTrackingEnabled = False
                con.CommandTimeout = _TimeOut
                con.Transaction = _Transac

                If FromDate.HasValue Then
                    ' The second From over CompanyProfiles is a cross join. With two profile rows
                    ' each voucher appears twice, and with no profile rows the list comes back
                    ' empty.
                    dataList = (From p In con.Vouchers
                                Where p.IsUsed = False AndAlso
                                p.ExpiredDate.HasValue AndAlso p.ExpiredDate.Value.Date >= FromDate.Value.Date AndAlso
                                p.ExpiredDate.Value.Date <= Todate.Value.Date
                                From h In con.CompanyProfiles
                                Select New PrintVoucher With {
                    .Amount = If(p.Amount.HasValue, p.Amount.Value, 0D),
                    .ExpiredDate = p.ExpiredDate.Value.ToString,
                    .VoucherId = p.VoucherID,
                    .CompanyAddress = h.Address,
                    .CompanyEmail = h.Email,
                    .CompanyFax = h.FirstFaxNumber,
                    .CompanyName = h.CompanyName,
                    .CompanyNPWP = h.NPWP,
                    .CompanyPhone = h.FirstPhoneNumber,
                    .CompanyWebsite = h.WebAddress}).ToList()
                Else
                    ' With no start date every unused voucher is returned. A missing expiry date
                    ' becomes an empty string instead of reading .Value.
                    dataList = (From p In con.Vouchers
                                Where p.IsUsed = False
                                From h In con.CompanyProfiles
                                Select New PrintVoucher With {
                    .Amount = If(p.Amount.HasValue, p.Amount.Value, 0D),
                    .ExpiredDate = If(p.ExpiredDate.HasValue, p.ExpiredDate.Value.ToString, ""),
                    .VoucherId = p.VoucherID,
                    .CompanyAddress = h.Address,
                    .CompanyEmail = h.Email,
                    .CompanyFax = h.FirstFaxNumber,
                    .CompanyName = h.CompanyName,
                    .CompanyNPWP = h.NPWP,
                    .CompanyPhone = h.FirstPhoneNumber,
                    .CompanyWebsite = h.WebAddress}).ToList()

                End If

                ' Completing the scope before it is disposed keeps the transaction from being
                ' rolled back.
                scope.Complete()
            End Using
            con.Dispose()
        End Using

        ' Both branches assign the list, so a list is always returned, possibly with no items.
        Return dataList

    End Function

#End Region

#End Region

#Region "Custom Method"
    ''' <summary>
    ''' Sales voucher rows for the given customers, optionally limited to a sales date range.
    ''' </summary>
    Public Function CreateVoucherTerjualReport(FromDate As Nullable(Of Date), Todate As Nullable(Of Date), Customer As List(Of Customer)) As DataTable
        Dim querystring As String = ""
        Dim strIDs As String = ""
        If Customer.Count > 0 Then
            ' Single quotes are doubled before joining. For example, customers A1 and O'B give IN
            ' ('A1','O''B').
            Dim strArrayID As IEnumerable(Of String) = From p In Customer Select Replace(p.CustomerNo, "'", "''")
            strIDs = String.Join("','", strArrayID.ToArray)
            strIDs = " IN ('" & strIDs & "')"
        Else
            ' An empty customer list yields a table with no columns or rows, and no query is run.
            Return New DataTable
        End If

        querystring = " WHERE " & DbTable.SalesVoucher & "." & DbColumns.CustomerNo & strIDs

        If FromDate.HasValue Then
            ' Both bounds are formatted with MySettings.InternationalDateFormat and embedded as
            ' string literals. Todate.Value is read here, so Todate must be set whenever FromDate
            ' is.
            querystring += " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            querystring += ""
        End If

        ' The filter column is qualified with DbTable.SalesVoucher, so that table must be part of
        ' the SQL built for this select type.
        Dim strSQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesVoucherDetailInherit, querystring, Nothing)
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function
    ''' <summary>
    ''' Same pattern as the customer report, filtering the Sales table by salesman number.
    ''' </summary>
    Public Function CreateDetailPenjualanBySalesmanReport(FromDate As Nullable(Of Date), Todate As Nullable(Of Date), Salesman As List(Of Salesman)) As DataTable
        Dim querystring As String = ""
        Dim strIDs As String = ""
        If Salesman.Count > 0 Then
            Dim strArrayID As IEnumerable(Of String) = From p In Salesman Select Replace(p.SalesmanNo, "'", "''")
            strIDs = String.Join("','", strArrayID.ToArray)
            strIDs = " IN ('" & strIDs & "')"
        Else
            Return New DataTable
        End If

        ' Salesman numbers are matched on the Sales table, while the date filter uses the
        ' unqualified SalesDate column.
        querystring = " WHERE " & DbTable.Sales & "." & DbColumns.SalesmanNo & strIDs

        If FromDate.HasValue Then
            querystring += " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            querystring += ""
        End If

        Dim strSQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesDetailInherit, querystring, Nothing)
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    ''' <summary>
    ''' Filters sales detail rows by product number and uses the same select type as the salesman
    ''' report.
    ''' </summary>
    Public Function CreateDetailPenjualanByProductReport(FromDate As Nullable(Of Date), Todate As Nullable(Of Date), Product As List(Of Product)) As DataTable
        Dim querystring As String = ""
        Dim strIDs As String = ""
        If Product.Count > 0 Then
            Dim strArrayID As IEnumerable(Of String) = From p In Product Select Replace(p.ProductNo, "'", "''")
            strIDs = String.Join("','", strArrayID.ToArray)
            strIDs = " IN ('" & strIDs & "')"
        Else
            Return New DataTable
        End If

        querystring = " WHERE " & DbTable.SalesDetail & "." & DbColumns.ProductNo & strIDs

        If FromDate.HasValue Then
            querystring += " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            querystring += ""
        End If

        Dim strSQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesDetailInherit, querystring, Nothing)
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function

    ''' <summary>
    ''' Product sales report over the detail-with-combination view, sorted by sales number and then
    ''' by date.
    ''' </summary>
    Public Function CreateLaporanPenjualanDetailKombinasiByProductReport(FromDate As Nullable(Of Date), Todate As Nullable(Of Date), Product As List(Of Product)) As DataTable
        Dim querystring As String = ""
        Dim strIDs As String = ""
        If Product.Count > 0 Then
            Dim strArrayID As IEnumerable(Of String) = From p In Product Select Replace(p.ProductNo, "'", "''")
            strIDs = String.Join("','", strArrayID.ToArray)
            strIDs = " IN ('" & strIDs & "')"
        Else
            Return New DataTable
        End If

        ' Keeps rows whose combination quantity is positive or null, and drops rows where it is
        ' zero or negative.
        querystring = " WHERE " & DbTable.SalesDetail & "." & DbColumns.ProductNo & strIDs & " AND ( " & DbTable.SalesDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.SalesDetailCombination & "." & DbColumns.Qty & " IS NULL ) "

        If FromDate.HasValue Then
            querystring += " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            querystring += ""
        End If

        ' ORDER BY is appended last so it follows every filter, including the optional date range.
        querystring += " ORDER BY " & DbColumns.SalesNo & " , " & DbColumns.SalesDate

        Dim strSQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.SalesDetailWithCombinationView, querystring, Nothing)
        Return Fill(CommandType.Text, strSQL, Nothing, True)
    End Function
#End Region
End Class
End Namespace
