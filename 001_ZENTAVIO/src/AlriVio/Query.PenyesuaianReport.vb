' Builds SQL for several report queries (check-ins, fixed assets, adjustments with and without
' details, and journal vouchers) and runs each one through Fill to return a DataTable. Each method
' builds a filter string from optional lists, an inclusive date range and flags. It then passes
' that filter to CrossJoinCompanyProfile along with an Enum_ReportNo value that selects the query
' template, and fills the result. Text values go through EscapeSqlLiteral before they are placed
' in IN lists. The multi-filter methods chain their conditions through PutAndOrWhere, starting
' from an empty string, while the simpler methods write WHERE and AND themselves.
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio
Imports IxroRel

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework


    ''' <summary>
    ''' Filters check-ins to the given customers and, when FromDate is set, to an inclusive
    ''' CheckInTime range. An empty customer list returns an empty DataTable without querying.
    ''' Todate must have a value whenever FromDate does, because Todate.Value is read
    ''' unconditionally in that branch.
    ''' </summary>
    Public Function CreateKunjunganReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Customer As List(Of Customer)) As DataTable
        Dim sql As String
        Dim strKriteria As String = ""
        Dim leftFilter As String
        If Customer.Count > 0 Then
            ' Each customer number is quote-doubled and the numbers are joined with ',' so that
            ' wrapping them in (' and ') gives a quoted list: for C1 and O'B the criterion becomes
            ' IN ('C1','O''B').
            Dim ArrItem = Customer.Select(Function(x) EscapeSqlLiteral(x.CustomerNo))
            strKriteria = String.Join("','", ArrItem.ToArray)
            strKriteria = " IN ('" & strKriteria & "')"
        Else
            Return New DataTable
        End If

        ' The customer condition is qualified with its table name and always comes first, so the
        ' date condition below can simply be appended with AND.
        leftFilter = " WHERE " & DbTable.Customer & "." & DbColumns.CustomerNo & strKriteria

        If FromDate IsNot Nothing Then
            ' Both bounds use >= and <=, so rows on the start and end values are included. Dates
            ' are written as quoted literals in MySettings.InternationalDateFormat.
            leftFilter += " AND " & DbColumns.CheckInTime & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CheckInTime & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            leftFilter = leftFilter
        End If
        ' Here leftFilter already starts with WHERE, so it is handed over as a complete clause.
        sql = CrossJoinCompanyProfile(Enum_ReportNo.CustomerVisit, leftFilter, Nothing)
        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function


    ''' <summary>
    ''' Same shape as CreateKunjunganReport, but over fixed assets, filtered by type and an
    ''' inclusive AcquisitionDate range.
    ''' </summary>
    Public Function CreateAktivaTetapReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal JenisAktivaTetap As List(Of FixedAssetType)) As DataTable
        Dim sql As String
        Dim strKriteria As String = ""
        Dim leftFilter As String
        If JenisAktivaTetap.Count > 0 Then
            ' Type numbers are joined with plain commas and no quotes or escaping, so types 3 and
            ' 7 give IN (3,7) and the column is compared as a number.
            Dim ArrItem = JenisAktivaTetap.Select(Function(x) x.FixedAssetTypeNo)
            strKriteria = String.Join(",", ArrItem.ToArray)
            strKriteria = " IN (" & strKriteria & ")"
        Else
            Return New DataTable
        End If

        leftFilter = " WHERE " & DbTable.FixedAsset & "." & DbColumns.FixedAssetTypeNo & strKriteria

        If FromDate IsNot Nothing Then
            leftFilter += " AND " & DbColumns.AcquisitionDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.AcquisitionDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            leftFilter = leftFilter
        End If
        sql = CrossJoinCompanyProfile(Enum_ReportNo.CoaAktiva, leftFilter, Nothing)
        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function

    ''' <summary>
    ''' Adjustment detail rows are restricted to the listed products, and optionally to an inclusive
    ''' AdjustmentDate range. The product list is required: an empty list returns an empty table.
    ''' </summary>
    Public Function CreateDetailPenyesuaianReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Product As List(Of Product)) As DataTable
        Dim sql As String
        Dim strKriteria As String = ""
        Dim leftFilter As String
        If Product.Count > 0 Then
            Dim ArrItem = Product.Select(Function(x) EscapeSqlLiteral(x.ProductNo))
            strKriteria = String.Join("','", ArrItem.ToArray)
            strKriteria = " IN ('" & strKriteria & "')"
        Else
            Return New DataTable
        End If

        leftFilter = " WHERE " & DbTable.AdjustmentDetail & "." & DbColumns.ProductNo & strKriteria

        If FromDate IsNot Nothing Then
            leftFilter += " AND " & DbColumns.AdjustmentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.AdjustmentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            leftFilter = leftFilter
        End If
        sql = CrossJoinCompanyProfile(Enum_ReportNo.AdjustmentDetail, leftFilter, Nothing)
        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function

    ''' <summary>
    ''' Without FromDate the filter is reset to an empty string so that no bare WHERE reaches the
    ''' query, and every adjustment is returned.
    ''' </summary>
    Public Function CreatePenyesuaianReport(ByVal FromDate As Date?, ByVal Todate As Date?) As DataTable
        Dim leftFilter, sql As String
        leftFilter = " WHERE "
        If FromDate IsNot Nothing Then
            leftFilter += DbColumns.AdjustmentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.AdjustmentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            leftFilter = ""
        End If
        sql = CrossJoinCompanyProfile(Enum_ReportNo.AdjustmentReport, leftFilter, Nothing)
        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function

    ''' <summary>
    ''' Every filter here is optional. A Nothing or empty account list, a missing FromDate and a
    ''' Nothing IsPositive each add no condition, and if none apply the filter stays empty. Each
    ''' condition is passed to PutAndOrWhere together with the filter built so far.
    ''' </summary>
    Public Function CreatePenyesuaianReportMultiFilter(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Account As List(Of Account), ByVal IsPositive As Boolean?) As DataTable
        Dim leftFilter, sql As String
        Dim strKriteria As String = ""
        leftFilter = ""

        If Account IsNot Nothing AndAlso Account.Count > 0 Then
            Dim ArrItem = Account.Select(Function(x) EscapeSqlLiteral(x.AccountNo))
            strKriteria = String.Join("','", ArrItem.ToArray)
            strKriteria = " IN ('" & strKriteria & "')"

            leftFilter = PutAndOrWhere(leftFilter, DbTable.Adjustment & "." & DbColumns.AdjustmentAccountNo & strKriteria)
        End If

        If FromDate IsNot Nothing Then
            leftFilter = PutAndOrWhere(leftFilter, DbColumns.AdjustmentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.AdjustmentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            leftFilter = leftFilter
        End If

        ' IsPositive has three states: Nothing skips the sign condition, True keeps rows whose
        ' IsPositive column is 1, and False keeps those where it is 0.
        If IsPositive IsNot Nothing Then
            If IsPositive Then
                leftFilter = PutAndOrWhere(leftFilter, DbTable.Adjustment & "." & DbColumns.IsPositive & " = 1 ")
            Else
                leftFilter = PutAndOrWhere(leftFilter, DbTable.Adjustment & "." & DbColumns.IsPositive & " = 0 ")
            End If
        End If

        ' Uses the same AdjustmentReport template as CreatePenyesuaianReport, so the two differ
        ' only in the filter they pass.
        sql = CrossJoinCompanyProfile(Enum_ReportNo.AdjustmentReport, leftFilter, Nothing)
        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function

    ''' <summary>
    ''' Like CreatePenyesuaianReportMultiFilter, plus optional product-list and product-code pattern
    ''' filters, run against the adjustment detail template. Unlike CreateDetailPenyesuaianReport,
    ''' an empty or Nothing product list does not return early; it just adds no condition.
    ''' </summary>
    Public Function CreateDetailPenyesuaianReportMultiFilter(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Product As List(Of Product), ByVal Account As List(Of Account), ByVal IsPositive As Boolean?, ByVal ProductID As String) As DataTable
        Dim sql As String
        Dim strKriteria As String = ""
        Dim leftFilter As String

        leftFilter = ""

        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            Dim ArrItem = Product.Select(Function(x) EscapeSqlLiteral(x.ProductNo))
            strKriteria = String.Join("','", ArrItem.ToArray)
            strKriteria = " IN ('" & strKriteria & "')"

            leftFilter = PutAndOrWhere(leftFilter, DbTable.AdjustmentDetail & "." & DbColumns.ProductNo & strKriteria)
        Else
        End If

        If Account IsNot Nothing AndAlso Account.Count > 0 Then
            Dim ArrItem = Account.Select(Function(x) EscapeSqlLiteral(x.AccountNo))
            ' strKriteria is reused, so the account text overwrites the product text. The product
            ' condition has already been added to leftFilter at this point, so nothing is lost.
            strKriteria = String.Join("','", ArrItem.ToArray)
            strKriteria = " IN ('" & strKriteria & "')"

            leftFilter = PutAndOrWhere(leftFilter, DbTable.Adjustment & "." & DbColumns.AdjustmentAccountNo & strKriteria)
        End If

        If FromDate IsNot Nothing Then
            leftFilter = PutAndOrWhere(leftFilter, DbColumns.AdjustmentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.AdjustmentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            leftFilter = leftFilter
        End If

        If IsPositive IsNot Nothing Then
            If IsPositive Then
                leftFilter = PutAndOrWhere(leftFilter, DbTable.Adjustment & "." & DbColumns.IsPositive & " = 1 ")
            Else
                leftFilter = PutAndOrWhere(leftFilter, DbTable.Adjustment & "." & DbColumns.IsPositive & " = 0 ")
            End If
        End If

        ' The product code is matched with LIKE. Each '?' becomes the single-character wildcard
        ' '_' and the pattern is then not wrapped in '%', so 'AB?1' matches only four-character
        ' codes such as ABX1. Input without '?' is wrapped in '%', so 'AB' matches any code
        ' containing AB.
        If Not String.IsNullOrWhiteSpace(ProductID) Then
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If

            ' Quotes are doubled after the wildcard step, so a code like O'B becomes LIKE
            ' '%O''B%'.
            strKriteria = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID.Replace("'", "''") & "'"
            leftFilter = PutAndOrWhere(leftFilter, strKriteria)
        End If

        sql = CrossJoinCompanyProfile(Enum_ReportNo.AdjustmentDetail, leftFilter, Nothing)
        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function

    ''' <summary>
    ''' Same filters as CreateDetailPenyesuaianReportMultiFilter, but the query is built in two
    ''' steps. The template comes from CrossJoinCompanyProfile with no filter, and then
    ''' JoinCombination receives it together with the finished filter.
    ''' </summary>
    Public Function CreateDetailPenyesuaianKombinasiReportMultiFilter(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Product As List(Of Product), ByVal Account As List(Of Account), ByVal IsPositive As Boolean?, ByVal ProductID As String) As DataTable
        Dim sql As String
        Dim strKriteria As String = ""
        Dim leftFilter As String

        leftFilter = ""

        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            Dim ArrItem = Product.Select(Function(x) EscapeSqlLiteral(x.ProductNo))
            strKriteria = String.Join("','", ArrItem.ToArray)
            strKriteria = " IN ('" & strKriteria & "')"

            leftFilter = PutAndOrWhere(leftFilter, DbTable.AdjustmentDetail & "." & DbColumns.ProductNo & strKriteria)
        Else
        End If

        If Account IsNot Nothing AndAlso Account.Count > 0 Then
            Dim ArrItem = Account.Select(Function(x) EscapeSqlLiteral(x.AccountNo))
            strKriteria = String.Join("','", ArrItem.ToArray)
            strKriteria = " IN ('" & strKriteria & "')"

            leftFilter = PutAndOrWhere(leftFilter, DbTable.Adjustment & "." & DbColumns.AdjustmentAccountNo & strKriteria)
        End If

        If FromDate IsNot Nothing Then
            leftFilter = PutAndOrWhere(leftFilter, DbColumns.AdjustmentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.AdjustmentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            leftFilter = leftFilter
        End If

        If IsPositive IsNot Nothing Then
            If IsPositive Then
                leftFilter = PutAndOrWhere(leftFilter, DbTable.Adjustment & "." & DbColumns.IsPositive & " = 1 ")
            Else
                leftFilter = PutAndOrWhere(leftFilter, DbTable.Adjustment & "." & DbColumns.IsPositive & " = 0 ")
            End If
        End If

        If Not String.IsNullOrWhiteSpace(ProductID) Then
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If

            strKriteria = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID.Replace("'", "''") & "'"
            leftFilter = PutAndOrWhere(leftFilter, strKriteria)
        End If

        ' This condition is always added, so leftFilter is never empty when it reaches
        ' JoinCombination. Rows whose combination Qty is NULL are kept alongside those with Qty
        ' above zero.
        leftFilter = PutAndOrWhere(leftFilter, " ( " & DbTable.AdjustmentDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.AdjustmentDetailCombination & "." & DbColumns.Qty & " IS NULL ) ") ' Adjusment Detail yang dicombine

        ' An empty filter is passed here because the real filter is handed to JoinCombination on
        ' the next line.
        sql = CrossJoinCompanyProfile(Enum_ReportNo.AdjustmentDetail, "", Nothing)
        sql = JoinCombination(EnumSelectInheritType.AdjusmentDetailInherit, sql, leftFilter, True)

        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function


    ''' <summary>
    ''' The WHERE prefix already ends with the journal table name and a dot, so the first
    ''' JournalDate is table-qualified while the one after AND is not. Without FromDate the whole
    ''' prefix is discarded and all journal voucher rows are returned.
    ''' </summary>
    Public Function CreateJurnalUmumReport(ByVal FromDate As Date?, ByVal Todate As Date?) As DataTable
        Dim leftFilter, sql As String
        leftFilter = " WHERE " & DbTable.JournalVoucher & "."
        If FromDate IsNot Nothing Then
            leftFilter += DbColumns.JournalDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.JournalDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            leftFilter = ""
        End If
        sql = CrossJoinCompanyProfile(Enum_ReportNo.GeneralLedger, leftFilter, Nothing)
        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function

    ''' <summary>
    ''' Converts any value to text (Nothing becomes an empty string) and doubles each single quote,
    ''' so the result can sit inside a quoted SQL literal.
    ''' </summary>
    Private Shared Function EscapeSqlLiteral(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' The names these reports give their query templates in EnumSelectInheritType.
    ''' </summary>
    Public Enum Enum_ReportNo
        ''' <summary>
        ''' Each member takes its number from the matching EnumSelectInheritType member, so
        ''' converting between the two enums keeps the template choice. CrossJoinCompanyProfile
        ''' receives these values, while JoinCombination is given the EnumSelectInheritType member
        ''' directly.
        ''' </summary>
        CustomerVisit = EnumSelectInheritType.CheckInInherit
        CoaAktiva = EnumSelectInheritType.FixedAssetInherit
        AdjustmentDetail = EnumSelectInheritType.AdjusmentDetailInherit
        AdjustmentReport = EnumSelectInheritType.AdjustmentInherit
        GeneralLedger = EnumSelectInheritType.JournalVoucherDetailInherit
    End Enum
End Class
End Namespace
