' Builds the SQL text for a family of report queries and returns each result as a DataTable
' through Fill on the inherited SQLFramework. Most methods turn caller-supplied lists into quoted
' IN lists and an optional ProductID into a LIKE pattern. They combine these conditions with
' PutAndOrWhere and finish with an ORDER BY clause. The combined string goes to
' CrossJoinCompanyProfile with a view selector, and that method returns the final SQL. The tax
' reports instead splice conditions into a base query from GetXMLQuery, either around its first
' "union" or by replacing @where placeholders. Every date filter is inclusive at both ends and
' reads ToDate.Value whenever FromDate is set, so callers must pass both dates or neither.
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel
Imports IxroRel.Validation
Imports IxroRel.AdoNetOOP
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Each filter is optional: a Nothing or empty list, a blank ProductID, a Nothing fromDate or a
    ''' Nothing isclosed adds no condition. If nothing is given, only the ORDER BY clause reaches
    ''' CrossJoinCompanyProfile. ProductID must not be Nothing, because Trim is called on it
    ''' unconditionally.
    ''' </summary>
    Public Function CreateSalesOrderDetailSNMultiFilterReport(ByVal fromDate As Date?, ByVal ToDate As Date?, ByVal SO As List(Of SalesOrder), ByVal Product As List(Of Product), ByVal Salesman As List(Of Salesman), ByVal Customer As List(Of Customer), ByVal isclosed As Boolean?, ProductID As String) As DataTable
        Dim Where As String = ""
        Dim listString As String = ""
        Dim wfield As String
        Dim sqlQuery As String

        'where by product
        If ProductID.Trim <> "" Then
            ' A "?" works as a single-character wildcard. "AB?1" becomes "AB_1", which LIKE
            ' matches only against four-character IDs. Without "?", "AB" becomes "%AB%" and
            ' matches any ID containing AB.
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" + ProductID + "%"
            End If
            ' Single quotes are doubled after wildcard handling, so an ID like O'Neil stays inside
            ' the SQL string literal as 'O''Neil'.
            wfield = DbTable.Product + "." + DbColumns.ProductID + " LIKE '" + Replace(ProductID, "'", "''") + "'"
            Where = PutAndOrWhere(Where, wfield)
        End If

        'where by SO
        If SO IsNot Nothing AndAlso SO.Count > 0 Then
            ' Quotes inside each number are doubled before joining. For numbers SO1 and SO2 the
            ' join gives SO1','SO2, and the next line wraps it into " IN ('SO1','SO2')".
            ' listString is fully overwritten in each block, so one filter's list never leaks into
            ' another's.
            Dim list = From row In SO
                       Select Replace(row.SalesOrderNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
            Where = PutAndOrWhere(Where, DbTable.SalesOrder + "." + DbColumns.SalesOrderNo + listString)
        Else
        End If

        'where by Product
        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            Dim list = From row In Product
                       Select Replace(row.ProductNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
            Where = PutAndOrWhere(Where, DbTable.SalesOrderDetail + "." + DbColumns.ProductNo + listString)
        End If

        'where by Salesman
        If Salesman IsNot Nothing AndAlso Salesman.Count > 0 Then
            Dim list = From row In Salesman
                       Select Replace(row.SalesmanNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
            Where = PutAndOrWhere(Where, DbTable.SalesOrder + "." + DbColumns.SalesmanNo + listString)
        End If

        'where by cust
        If Customer IsNot Nothing AndAlso Customer.Count > 0 Then
            Dim list = From row In Customer
                       Select Replace(row.CustomerNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
            Where = PutAndOrWhere(Where, DbTable.SalesOrder + "." + DbColumns.CustomerNo + listString)
        End If

        'filter tanggal
        If fromDate IsNot Nothing Then
            ' The range is inclusive on both sides: OrderDate >= fromDate and ToDate >= OrderDate,
            ' with both dates rendered in MySettings.InternationalDateFormat. OrderDate is not
            ' table-qualified here, unlike the list filters.
            Where = PutAndOrWhere(Where, DbColumns.OrderDate + ">='" + fromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.OrderDate)
        Else
        End If

        ' filter isclosed
        If isclosed IsNot Nothing Then
            ' True filters on IsClosed=1 and False on IsClosed=0. Nothing skips this block
            ' entirely, so both open and closed orders are returned.
            If isclosed.Value Then
                Where = PutAndOrWhere(Where, DbTable.SalesOrder + "." + DbColumns.IsClosed + "=1")
            Else
                Where = PutAndOrWhere(Where, DbTable.SalesOrder + "." + DbColumns.IsClosed + "=0")
            End If
        End If

        ' ORDER BY is appended after every condition, so any new filter must be added above this
        ' line or it would end up after the ORDER BY.
        Where = Where + " ORDER BY " + DbColumns.OrderDate

        ' The combined filter-plus-order string is handed to CrossJoinCompanyProfile together with
        ' the SalesOrderSNView selector. The SQL it returns is run as plain text through Fill.
        sqlQuery = CrossJoinCompanyProfile(EnumSelectInheritType.SalesOrderSNView, Where, Nothing)
        Return Me.Fill(CommandType.Text, sqlQuery, Nothing, True)
    End Function

    ''' <summary>
    ''' The optional Where seeds both strwhere1 and strwhere2, so a caller's condition applies to
    ''' both halves of the union. Only the date conditions differ: one uses PurchaseDate and the
    ''' other PurchaseReturnDate.
    ''' </summary>
    Public Function CreatePajakMasukanReport(ByVal FromDate As Date?, ByVal ToDate As Date?, Optional ByVal Where As String = "") As DataTable
        Dim wholeQuery As String
        Dim stringpos As Integer
        Dim stringpos2 As Integer
        Dim strwhere1 As String = Where
        Dim strwhere2 As String = Where

        If FromDate IsNot Nothing Then
            ' The trailing space keeps this condition separated from the "union" keyword it is
            ' inserted in front of.
            strwhere1 = PutAndOrWhere(strwhere1, DbColumns.PurchaseDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.PurchaseDate + " ")
        Else
        End If
        wholeQuery = Me.GetXMLQuery(EnumSelectInheritType.PajakMasukanView, False, Nothing)
        ' InStr is 1-based and case-insensitive, so it finds "union", "UNION" or "Union". For
        ' "select a from t union ..." it returns 17, and Insert(16, ...) then places the filter
        ' directly before the "u". The base query must contain "union": a result of 0 would give
        ' Insert(-1, ...), which throws ArgumentOutOfRangeException.
        stringpos = InStr(wholeQuery, "union", CompareMethod.Text)
        wholeQuery = wholeQuery.Insert(stringpos - 1, strwhere1)

        ' The second date condition reuses FromDate and ToDate, but it tests the return-date
        ' column of the part of the query after the union.
        If FromDate IsNot Nothing Then
            strwhere2 = PutAndOrWhere(strwhere2, DbColumns.PurchaseReturnDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.PurchaseReturnDate + " ")
        Else
        End If

        ' Appending at the very end attaches strwhere2 to the last select of the union, not the
        ' first.
        wholeQuery = wholeQuery + strwhere2

        ' Unlike most other methods, this one calls the CrossJoinCompanyProfile overload that
        ' takes finished SQL text and a numeric argument. The number is passed through unchanged.
        wholeQuery = CrossJoinCompanyProfile(wholeQuery, "", Nothing, "", 158)
        Return Me.Fill(CommandType.Text, wholeQuery, Nothing, True)
    End Function

    Public Function CreateRekapPajakReport(ByVal FromDate As Date?, ByVal ToDate As Date?) As DataTable
        Dim wholeQuery As String
        Dim stringpos As Integer
        Dim strwhere1 As String = ""
        Dim strwhere2 As String = ""
        Dim strwhere3 As String = ""
        Dim strwhere As String = ""

        If FromDate IsNot Nothing Then
            ' strwhere1 covers the report period inclusively. For 2024-01-01 to 2024-01-31 it
            ' keeps rows whose RefDate falls in that range, including both endpoints.
            strwhere1 = " where " + DbColumns.RefDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.RefDate
            ' strwhere2 keeps only rows dated strictly before FromDate, so it never overlaps with
            ' strwhere1's range.
            strwhere2 = " where " + DbColumns.RefDate + "< '" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "'"
        Else
            ' With no FromDate, strwhere1 stays empty and @where1 becomes nothing, leaving that
            ' part unfiltered. strwhere2 then uses the cutoff 1900-01-01, so only rows dated
            ' earlier than that are kept.
            strwhere2 = " where " + DbColumns.RefDate + "< '1900-01-01'"
        End If
        wholeQuery = CrossJoinCompanyProfile(EnumSelectInheritType.RekapPajakMasukPajakKeluar, "", Nothing)
        stringpos = InStr(wholeQuery, "union", CompareMethod.Text)
        ' Replace swaps every occurrence of each marker, so a marker that appears several times
        ' gets the same filter each time.
        wholeQuery = wholeQuery.Replace("@where1", strwhere1).Replace("@where2", strwhere2)
        Return Me.Fill(CommandType.Text, wholeQuery, Nothing, True)

    End Function

    ''' <summary>
    ''' This mirrors CreatePajakMasukanReport, using SalesDate before the first "union" and
    ''' SalesReturnDate appended at the end of the query. The final call passes "select " and a
    ''' different numeric argument to CrossJoinCompanyProfile.
    ''' </summary>
    Public Function CreatePajakKeluaranReport(ByVal FromDate As Date?, ByVal ToDate As Date?, Optional ByVal Where As String = "") As DataTable
        Dim wholeQuery As String
        Dim stringpos As Integer
        Dim stringpos2 As Integer
        Dim strwhere1 As String = Where
        Dim strwhere2 As String = Where

        If FromDate IsNot Nothing Then
            strwhere1 = PutAndOrWhere(strwhere1, DbColumns.SalesDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.SalesDate + " ")
        Else
        End If
        wholeQuery = Me.GetXMLQuery(EnumSelectInheritType.PajakKeluaranView, False, Nothing)
        stringpos = InStr(wholeQuery, "union", CompareMethod.Text)
        ' The same InStr-to-Insert offset applies here: the 1-based position minus one inserts the
        ' filter immediately before "union", and the query text must contain that word.
        wholeQuery = wholeQuery.Insert(stringpos - 1, strwhere1)

        If FromDate IsNot Nothing Then
            strwhere2 = PutAndOrWhere(strwhere2, DbColumns.SalesReturnDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.SalesReturnDate + " ")
        Else
        End If

        wholeQuery = wholeQuery + strwhere2

        wholeQuery = CrossJoinCompanyProfile(wholeQuery, "select ", Nothing, "", 157)
        Return Me.Fill(CommandType.Text, wholeQuery, Nothing, True)
    End Function

    ''' <summary>
    ''' PQ must not be Nothing, because Count is read without a null check. An empty list
    ''' short-circuits to an empty DataTable with no columns and does not touch the database.
    ''' </summary>
    Public Function CreateSalesQuotationReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal PQ As List(Of SalesQuotation), ByVal isclosed As Integer) As DataTable
        Dim list As IEnumerable(Of String)
        Dim listString As String = ""
        Dim whereString As String
        If PQ.Count > 0 Then
            list = From row In PQ
                   Select Replace(row.SalesQuotationNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
        Else
            Return New DataTable
        End If

        ' This method writes " WHERE " itself instead of using PutAndOrWhere, so every later
        ' condition is joined with a literal " AND ".
        whereString = " WHERE " + DbTable.SalesQuotation + "." + DbColumns.SalesQuotationNo + listString

        If FromDate IsNot Nothing Then
            whereString = whereString + " AND " + DbColumns.QuoteDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.QuoteDate
        Else
            whereString = whereString
        End If

        ' isclosed is an Integer converted with CStr and compared against the detail table's
        ' IsClosed column. Passing 1 gives "...IsClosed=1". Unlike the Boolean? filter above, it
        ' is always applied and cannot be skipped.
        whereString = whereString + " and " + DbTable.SalesQuotationDetail + "." + DbColumns.IsClosed + "=" + CStr(isclosed)
        whereString = whereString + " ORDER BY " + DbColumns.QuoteDate

        Dim finQueryString = CrossJoinCompanyProfile(EnumSelectInheritType.SalesQuotationDetailView, whereString, Nothing)
        Return Me.Fill(CommandType.Text, finQueryString, Nothing, True)
    End Function

    ''' <summary>
    ''' The only condition is the list of bill-of-material numbers. An empty list returns an empty
    ''' DataTable, and a Nothing list throws on Count.
    ''' </summary>
    Public Function CreateBillofMaterialDetailReport(ByVal BillofMaterial As List(Of BillOfMaterial)) As DataTable
        Dim list As IEnumerable(Of String)
        Dim listString As String = ""
        Dim whereString As String
        If BillofMaterial.Count > 0 Then
            list = From row In BillofMaterial
                   Select Replace(row.BillOfMaterialNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
        Else
            Return New DataTable
        End If
        whereString = " WHERE " + DbTable.BillOfMaterial + "." + DbColumns.BillOfMaterialNo + listString

        ' Results are ordered by the fully qualified bill-of-material number, matching the column
        ' used in the IN filter.
        whereString = whereString + " ORDER BY " + DbTable.BillOfMaterial + "." + DbColumns.BillOfMaterialNo

        Dim finQueryString = CrossJoinCompanyProfile(EnumSelectInheritType.BillofMaterialDetailInherit, whereString, Nothing)
        Return Me.Fill(CommandType.Text, finQueryString, Nothing, True)
    End Function

    ''' <summary>
    ''' The material-result list is required: empty gives an empty DataTable, and Nothing throws on
    ''' Count. The date range is optional and is joined with " AND " after the IN list.
    ''' </summary>
    Public Function CreateProductResultDetailSNReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal MaterialResult As List(Of MaterialResult)) As DataTable
        Dim list As IEnumerable(Of String)
        Dim listString As String = ""
        Dim whereString As String
        If MaterialResult.Count > 0 Then
            list = From row In MaterialResult
                   Select Replace(row.MaterialResultNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
        Else
            Return New DataTable
        End If

        ' The literal WHERE is safe to prepend here because the early return guarantees a
        ' non-empty IN list.
        whereString = " WHERE " + DbTable.MaterialResult + "." + DbColumns.MaterialResultNo + listString
        If FromDate IsNot Nothing Then
            whereString = whereString + " AND " + DbColumns.ResultDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.ResultDate
        Else
            whereString = whereString
        End If
        whereString = whereString + " ORDER BY " + DbColumns.MaterialResultNo
        Dim finQueryString = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialResultSNView, whereString, Nothing)
        Return Me.Fill(CommandType.Text, finQueryString, Nothing, True)

    End Function

    ''' <summary>
    ''' Every list filter here is optional, unlike CreateProductResultDetailSNReport, and the
    ''' conditions are combined through PutAndOrWhere. The WorkOrder filter uses the WorkOrderNo
    ''' column of the MaterialResult table, while the Product filter targets the detail table.
    ''' </summary>
    Public Function CreateProductResultDetailSNReportMultiFilter(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal MaterialResult As List(Of MaterialResult), ByVal Product As List(Of Product), ByVal WorkOrder As List(Of WorkOrder), ByVal ProductID As String) As DataTable
        Dim listString As String = ""
        Dim whereString As String = ""
        Dim sqlQuery As String
        Dim wfield As String
        'where by MaterialResult
        If MaterialResult IsNot Nothing AndAlso MaterialResult.Count > 0 Then
            Dim list = From row In MaterialResult
                       Select Replace(row.MaterialResultNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
            whereString = PutAndOrWhere(whereString, DbTable.MaterialResult + "." + DbColumns.MaterialResultNo + listString)
        End If

        ' where by WorkOrder
        If WorkOrder IsNot Nothing AndAlso WorkOrder.Count > 0 Then
            Dim list = From row In WorkOrder
                       Select Replace(row.WorkOrderNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
            whereString = PutAndOrWhere(whereString, DbTable.MaterialResult + "." + DbColumns.WorkOrderNo + listString)
        End If

        'where by Product
        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            Dim list = From row In Product
                       Select Replace(row.ProductNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
            whereString = PutAndOrWhere(whereString, DbTable.MaterialResultDetail + "." + DbColumns.ProductNo + listString)
        End If

        'where by product id
        If ProductID.Trim <> "" Then
            ' The same wildcard rule as the sales-order report applies: "?" becomes the
            ' single-character "_", and any other text is wrapped in "%...%".
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" + ProductID + "%"
            End If
            wfield = DbTable.Product + "." + DbColumns.ProductID + " LIKE '" + Replace(ProductID, "'", "''") + "'"
            whereString = PutAndOrWhere(whereString, wfield)
        End If

        ' The result-date range is inclusive on both sides and is added last, after the list and
        ' ProductID conditions.
        If FromDate IsNot Nothing Then
            whereString = PutAndOrWhere(whereString, DbColumns.ResultDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.ResultDate)
        Else
            whereString = whereString
        End If

        ' Ordering by MaterialResultNo groups all detail rows of one result together in the
        ' MaterialResultSNView output.
        whereString = whereString + " ORDER BY " + DbColumns.MaterialResultNo
        sqlQuery = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialResultSNView, whereString, Nothing)
        Return Me.Fill(CommandType.Text, sqlQuery, Nothing, True)
    End Function

    ''' <summary>
    ''' The header-level counterpart of CreateProductResultDetailSNReport, using the same
    ''' required-list rule and date handling but MaterialResultView as the selector.
    ''' </summary>
    Public Function CreateProductResultReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal MaterialResult As List(Of MaterialResult)) As DataTable
        Dim list As IEnumerable(Of String)
        Dim listString As String = ""
        Dim whereString As String
        If MaterialResult.Count > 0 Then
            list = From row In MaterialResult
                   Select Replace(row.MaterialResultNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
        Else
            Return New DataTable
        End If

        whereString = " WHERE " + DbTable.MaterialResult + "." + DbColumns.MaterialResultNo + listString
        If FromDate IsNot Nothing Then
            whereString = whereString + " AND " + DbColumns.ResultDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.ResultDate
        Else
            whereString = whereString
        End If
        whereString = whereString + " ORDER BY " + DbColumns.MaterialResultNo
        Dim finQueryString = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialResultView, whereString, Nothing)
        Return Me.Fill(CommandType.Text, finQueryString, Nothing, True)
    End Function

    ''' <summary>
    ''' Both lists are optional and no ProductID or product-list filter is offered. When neither
    ''' list nor FromDate is given, the whole MaterialResultView is returned, ordered by
    ''' MaterialResultNo.
    ''' </summary>
    Public Function CreateProductResultReportMultiReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal MaterialResult As List(Of MaterialResult), ByVal WorkOrder As List(Of WorkOrder)) As DataTable
        Dim listString As String = ""
        Dim whereString As String = ""

        ' where by MaterialResult
        If MaterialResult IsNot Nothing AndAlso MaterialResult.Count > 0 Then
            ' Only result numbers are matched here, and the WorkOrder block below narrows the rows
            ' further through an additional condition combined by PutAndOrWhere.
            Dim list = From row In MaterialResult
                       Select Replace(row.MaterialResultNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
            whereString = PutAndOrWhere(whereString, DbTable.MaterialResult + "." + DbColumns.MaterialResultNo + listString)
        End If

        ' where by WorkOrder
        If WorkOrder IsNot Nothing AndAlso WorkOrder.Count > 0 Then
            Dim list = From row In WorkOrder
                       Select Replace(row.WorkOrderNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
            whereString = PutAndOrWhere(whereString, DbTable.MaterialResult + "." + DbColumns.WorkOrderNo + listString)
        End If

        If FromDate IsNot Nothing Then
            whereString = PutAndOrWhere(whereString, DbColumns.ResultDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.ResultDate)
        Else
            whereString = whereString
        End If
        whereString = whereString + " ORDER BY " + DbColumns.MaterialResultNo
        Dim finQueryString = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialResultView, whereString, Nothing)
        Return Me.Fill(CommandType.Text, finQueryString, Nothing, True)
    End Function

    ''' <summary>
    ''' This has the same shape as CreateProductResultReport but selects MaterialResultInherit. The
    ''' list must be non-empty to reach the database and must not be Nothing.
    ''' </summary>
    Public Function CreateProductResultDetailReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal MaterialResult As List(Of MaterialResult)) As DataTable
        Dim list As IEnumerable(Of String)
        Dim listString As String = ""
        Dim whereString As String
        If MaterialResult.Count > 0 Then
            list = From row In MaterialResult
                   Select Replace(row.MaterialResultNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
        Else
            Return New DataTable
        End If

        whereString = " WHERE " + DbTable.MaterialResult + "." + DbColumns.MaterialResultNo + listString
        If FromDate IsNot Nothing Then
            whereString = whereString + " AND " + DbColumns.ResultDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.ResultDate
        Else
            whereString = whereString
        End If
        whereString = whereString + " ORDER BY " + DbColumns.MaterialResultNo
        Dim finQueryString = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialResultInherit, whereString, Nothing)
        Return Me.Fill(CommandType.Text, finQueryString, Nothing, True)
    End Function

    ''' <summary>
    ''' This mirrors CreateProductResultDetailSNReportMultiFilter step for step; only the final
    ''' selector differs (MaterialResultInherit). A change to the filter rules in one likely needs
    ''' the same change in the other to keep the two reports consistent.
    ''' </summary>
    Public Function CreateProductResultDetailReportMultiFilter(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal MaterialResult As List(Of MaterialResult), ByVal Product As List(Of Product), ByVal WorkOrder As List(Of WorkOrder), ByVal ProductID As String) As DataTable
        Dim listString As String = ""
        Dim whereString As String = ""
        Dim sqlQuery As String
        Dim wfield As String
        'where by MaterialResult
        If MaterialResult IsNot Nothing AndAlso MaterialResult.Count > 0 Then
            Dim list = From row In MaterialResult
                       Select Replace(row.MaterialResultNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
            whereString = PutAndOrWhere(whereString, DbTable.MaterialResult + "." + DbColumns.MaterialResultNo + listString)
        End If

        ' where by WorkOrder
        If WorkOrder IsNot Nothing AndAlso WorkOrder.Count > 0 Then
            Dim list = From row In WorkOrder
                       Select Replace(row.WorkOrderNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
            whereString = PutAndOrWhere(whereString, DbTable.MaterialResult + "." + DbColumns.WorkOrderNo + listString)
        End If

        'where by Product
        If Product IsNot Nothing AndAlso Product.Count > 0 Then
            Dim list = From row In Product
                       Select Replace(row.ProductNo, "'", "''")
            listString = String.Join("','", list.ToArray())
            listString = " IN ('" + listString + "')"
            whereString = PutAndOrWhere(whereString, DbTable.MaterialResultDetail + "." + DbColumns.ProductNo + listString)
        End If

        'where by product id
        If ProductID.Trim <> "" Then
            ' A "?" in ProductID becomes "_" without surrounding "%", so the pattern must match
            ' the whole ID. Other text becomes a contains-match.
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" + ProductID + "%"
            End If
            wfield = DbTable.Product + "." + DbColumns.ProductID + " LIKE '" + Replace(ProductID, "'", "''") + "'"
            whereString = PutAndOrWhere(whereString, wfield)
        End If

        ' FromDate alone decides whether the range is applied, so ToDate must be set whenever
        ' FromDate is, or .Value throws InvalidOperationException.
        If FromDate IsNot Nothing Then
            whereString = PutAndOrWhere(whereString, DbColumns.ResultDate + ">='" + FromDate.Value.ToString(MySettings.InternationalDateFormat) + "' AND '" + ToDate.Value.ToString(MySettings.InternationalDateFormat) + "'>=" + DbColumns.ResultDate)
        Else
            whereString = whereString
        End If

        ' The ORDER BY is appended after all conditions, so it ends the string passed to
        ' CrossJoinCompanyProfile.
        whereString = whereString + " ORDER BY " + DbColumns.MaterialResultNo
        sqlQuery = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialResultInherit, whereString, Nothing)
        Return Me.Fill(CommandType.Text, sqlQuery, Nothing, True)
    End Function
End Class
End Namespace
