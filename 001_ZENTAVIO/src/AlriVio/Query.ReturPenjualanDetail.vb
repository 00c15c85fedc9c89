' Builds SQL text for product, supplier and customer payment, other payment, profit and return
' reports, and runs each through Fill to get a DataTable. The list-based report methods turn the
' selected entities into a quoted IN list with FormatInList and add optional date bounds. They
' then pass that WHERE text, with an EnumSelectInheritType selector, to CrossJoinCompanyProfile.
' The two paid-invoice profit methods instead splice filters into query templates just before
' their Group By text and join a paid half and a cash half with UNION. When their selection list
' is empty, most methods return an empty DataTable without querying, while the multi-filter return
' reports just leave out any filter that is Nothing or empty.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio.Utilities

Imports CALCENGINELib
Imports Microsoft.SqlServer
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Smo
Imports System.Net.Mail
Imports System.Transactions

Imports IxroRel.AdoNetOOP
Imports IxroRel.LocalData
Imports IxroRel.LocalForms

Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Lists products of the selected categories, always limited to the EnumProductType.Barang
    ''' product type; ShowZeroQty decides whether rows with Qty of zero or less are kept.
    ''' </summary>
    Public Function CreateProductReportByCategory(ByVal Category As List(Of Category), ByVal ShowZeroQty As Boolean) As DataTable
        Dim Filter As String = ""
        Dim Where As String = ""

        ' With no categories selected, the method returns a column-less DataTable and never
        ' reaches the database.
        If Category.Count > 0 Then
            Dim Type = (From c As Category In Category Select c.CategoryNo)

            Filter = FormatInList(Type)

        Else
            Return New DataTable
        End If

        ' The IS NULL branch keeps products that have no category, whatever categories were
        ' chosen; the parentheses keep that OR from escaping the product-type condition joined by
        ' AND.
        Where = " WHERE (" & DbTable.Product & "." & DbColumns.CategoryNo & Filter & " OR " & DbTable.Product & "." & DbColumns.CategoryNo & " IS NULL ) AND " & DbTable.Product & "." & DbColumns.ProductTypeNo & " = " & EnumProductType.Barang
        If Not ShowZeroQty Then
            ' The ORDER BY is carried inside the Where string, so it must come after every
            ' condition; anything appended to Where later would land after the ordering.
            Where = Where & " AND " & DbColumns.Qty & ">0 ORDER BY " & DbColumns.ProductID & "," & DbColumns.ProductName & " asc"
        Else
            Where = Where & " ORDER BY " & DbColumns.ProductID & "," & DbColumns.ProductName & " asc"
        End If

        Dim XMLQuery As String
        XMLQuery = CrossJoinCompanyProfile(EnumSelectInheritType.ProductInherit, Where)

        Return Fill(CommandType.Text, XMLQuery, Nothing, True)
    End Function

    ''' <summary>
    ''' Returns unit-conversion rows for the chosen products; an empty product list yields an empty
    ''' DataTable.
    ''' </summary>
    Public Function CreateProductConvertionReport(ByVal Product As List(Of Product)) As DataTable
        Dim Filter As String = ""
        Dim Where As String = ""

        If Product.Count > 0 Then
            Dim Type = (From c As Product In Product Select c.ProductNo)

            Filter = FormatInList(Type)

        Else
            Return New DataTable
        End If

        Where = " WHERE " & DbTable.Product & "." & DbColumns.ProductNo & Filter

        Dim XMLQuery As String
        XMLQuery = CrossJoinCompanyProfile(EnumSelectInheritType.ProductUnitInherit, Where)

        Return Fill(CommandType.Text, XMLQuery, Nothing, True)
    End Function


    ''' <summary>
    ''' Supplier payment report filtered by supplier and, optionally, payment date; the date filter
    ''' depends on FromDate alone.
    ''' </summary>
    Public Function CreatePembayaranPemasokReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Supplier As List(Of Supplier)) As DataTable
        Dim Filter As String = ""
        Dim Where As String = ""

        If Supplier.Count > 0 Then
            Dim SupplierList = (From c As Supplier In Supplier Select c.SupplierNo)

            Filter = FormatInList(SupplierList)
        Else
            Return New DataTable
        End If

        Where = " WHERE " & DbTable.SupplierPayment & "." & DbColumns.SupplierNo & Filter
        If FromDate.HasValue Then
            ' Both bounds are inclusive and quoted in MySettings.InternationalDateFormat. Todate
            ' must have a value whenever FromDate does, because its .Value is read with no check.
            Where = Where & " AND " & DbColumns.SupplierPaymentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SupplierPaymentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else

        End If

        Dim XMLQuery As String
        XMLQuery = CrossJoinCompanyProfile(EnumSelectInheritType.SupplierPaymentInherit, Where)

        Return Fill(CommandType.Text, XMLQuery, Nothing, True)
    End Function


    ''' <summary>
    ''' Same filter as CreatePembayaranPemasokReport, but it asks for the payment-detail template,
    ''' so rows come per detail line rather than per payment.
    ''' </summary>
    Public Function CreateDetailPembayaranPemasokReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Supplier As List(Of Supplier)) As DataTable
        Dim Filter As String = ""
        Dim Where As String = ""

        If Supplier.Count > 0 Then
            Dim SupplierList = (From c As Supplier In Supplier Select c.SupplierNo)

            Filter = FormatInList(SupplierList)
        Else
            Return New DataTable
        End If

        Where = " WHERE " & DbTable.SupplierPayment & "." & DbColumns.SupplierNo & Filter
        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.SupplierPaymentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SupplierPaymentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else

        End If

        Dim XMLQuery As String

        XMLQuery = CrossJoinCompanyProfile(EnumSelectInheritType.SupplierPaymentDetailInehrit, Where)

        Return Fill(CommandType.Text, XMLQuery, Nothing, True)
    End Function


    ''' <summary>
    ''' Customer payment report: the customer IN list plus an optional inclusive CustomerPaymentDate
    ''' range, under the same FromDate/Todate rule as the supplier reports.
    ''' </summary>
    Public Function CreatePembayaranPelangganReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Customer As List(Of Customer)) As DataTable
        Dim Filter As String = ""
        Dim Where As String = ""

        If Customer.Count > 0 Then
            Dim cust = (From c As Customer In Customer Select c.CustomerNo)

            Filter = FormatInList(cust)
        Else
            Return New DataTable
        End If

        Where = " WHERE " & DbTable.CustomerPayment & "." & DbColumns.CustomerNo & Filter
        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.CustomerPaymentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CustomerPaymentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else

        End If

        Dim XMLQuery As String
        XMLQuery = CrossJoinCompanyProfile(EnumSelectInheritType.CustomerPaymentInherit, Where)

        Return Fill(CommandType.Text, XMLQuery, Nothing, True)
    End Function


    ''' <summary>
    ''' Builds two halves and joins them with UNION. The paid half covers invoices with MustPay of 0
    ''' and a payment detail Amount of at least 0, dated by payment date. The cash half covers sales
    ''' with a BankAccountNo, dated by sales date. Where is caller-supplied SQL that both halves
    ''' start from.
    ''' </summary>
    Public Function CreateLabaRugiFakturLunasAVGReport(ByVal FromDate As Date?, ByVal Todate As Date?,
                                                       ByVal IncludeRetur As Boolean, Optional ByVal Where As String = "") As DataTable
        Dim w = Where

        w = PutAndOrWhere(w, DbTable.CustomerPaymentDetail & "." & DbColumns.Amount & ">=0 AND " & DbTable.Sales & "." & DbColumns.MustPay & " = " & 0)
        If FromDate.HasValue Then
            w = PutAndOrWhere(w, DbColumns.CustomerPaymentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CustomerPaymentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else

        End If

        ' When returns are excluded, a sales detail line stays only if QtyReturn differs from
        ' TotalQty, so only fully returned lines drop out; for example, 2 returned of 5 stays, and
        ' 5 of 5 is dropped.
        If Not IncludeRetur Then
            w = PutAndOrWhere(w, DbTable.SalesDetail & "." & DbColumns.QtyReturn & "<>" & DbTable.SalesDetail & "." & DbColumns.TotalQty & " ")
        End If

        Dim XMLQueryRetailAVG As String
        XMLQueryRetailAVG = CrossJoinCompanyProfile(EnumXMLQueryFileName.RptLabaRugiFakturLunasAVG, "")
        ' InStr is 1-based and case-insensitive here, so PosWhere - 1 is the 0-based index just
        ' before the first Group By. The template must contain that text, because 0 would make
        ' Insert receive -1 and throw.
        Dim PosWhere = InStr(XMLQueryRetailAVG, "Group By", CompareMethod.Text)
        XMLQueryRetailAVG = XMLQueryRetailAVG.Insert(PosWhere - 1, w)

        Dim XMLQueryKhususAVG As String
        XMLQueryKhususAVG = GetXMLQuery(EnumXMLQueryFileName.RptLabaRugiFakturCashAVG)
        ' The two NULL columns go just before the first From, so the cash rows carry
        ' CustomerPaymentID and CustomerPaymentDate like the paid rows. A UNION needs both halves
        ' to have the same column count.
        PosWhere = InStr(XMLQueryKhususAVG, "From", CompareMethod.Text)
        XMLQueryKhususAVG = XMLQueryKhususAVG.Insert(PosWhere - 1, ",NULL AS " & DbColumns.CustomerPaymentID & ",NULL AS " & DbColumns.CustomerPaymentDate & " ")
        XMLQueryKhususAVG = CrossJoinCompanyProfile(XMLQueryKhususAVG, "From", Nothing)

        ' The cash half starts again from the caller's Where and is dated by SalesDate, since cash
        ' sales are filtered by sale date rather than payment date.
        w = Where
        w = PutAndOrWhere(w, DbTable.Sales & "." & DbColumns.BankAccountNo & " IS NOT NULL ")

        If FromDate.HasValue Then
            w = PutAndOrWhere(w, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else

        End If

        If Not IncludeRetur Then
            w = PutAndOrWhere(w, DbTable.SalesDetail & "." & DbColumns.QtyReturn & "<>" & DbTable.SalesDetail & "." & DbColumns.TotalQty & " ")
        End If

        PosWhere = InStr(XMLQueryKhususAVG, "Group By", CompareMethod.Text)
        XMLQueryKhususAVG = XMLQueryKhususAVG.Insert(PosWhere - 1, w)
        ' UNION (not UNION ALL) collapses rows that come out identical in both halves.
        XMLQueryRetailAVG = XMLQueryRetailAVG & " UNION " & XMLQueryKhususAVG

        Return Fill(CommandType.Text, XMLQueryRetailAVG, Nothing, True)

    End Function

    ''' <summary>
    ''' FIFO version of the paid-invoice profit report. The paid half takes the same conditions as
    ''' the AVG report, and the cash half takes the caller's Where, the BankAccountNo condition and
    ''' the sales-date range.
    ''' </summary>
    Public Function CreateLabaRugiFakturLunasFIFOReport(ByVal FromDate As Date?, ByVal Todate As Date?,
                                                        ByVal IncludeRetur As Boolean, Optional ByVal Where As String = "") As DataTable
        Dim w = Where

        w = PutAndOrWhere(w, DbTable.CustomerPaymentDetail & "." & DbColumns.Amount & ">=0 AND " & DbTable.Sales & "." & DbColumns.MustPay & " = " & 0)
        If FromDate.HasValue Then
            w = PutAndOrWhere(w, DbColumns.CustomerPaymentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CustomerPaymentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else

        End If

        If Not IncludeRetur Then
            w = PutAndOrWhere(w, DbTable.SalesDetail & "." & DbColumns.QtyReturn & "<>" & DbTable.SalesDetail & "." & DbColumns.TotalQty & " ")
        End If

        Dim XMLQuerySpecificFIFO As String
        XMLQuerySpecificFIFO = GetXMLQuery(EnumXMLQueryFileName.RptLabaRugiFakturLunasFIFO)
        ' Each template goes to CrossJoinCompanyProfile with the from-clause text it holds: the
        ' sales-detail from clause for the paid half and the sales from clause for the cash half.
        XMLQuerySpecificFIFO = CrossJoinCompanyProfile(XMLQuerySpecificFIFO, "from dbo." & DbTable.SalesDetail, Nothing)
        Dim PosWhere = InStr(XMLQuerySpecificFIFO, "Group By", CompareMethod.Text)
        XMLQuerySpecificFIFO = XMLQuerySpecificFIFO.Insert(PosWhere - 1, w)

        Dim XMLQueryKhususFIFO As String
        XMLQueryKhususFIFO = GetXMLQuery(EnumXMLQueryFileName.RptLabaRugiFakturCashFIFO)
        ' The insert index is the 1-based InStr result plus 8. If "LabaRugi" starts at 1-based 40
        ' (0-based 39, ending at 46), the columns go in at index 48, one character past the end of
        ' the word.
        PosWhere = InStr(XMLQueryKhususFIFO, "LabaRugi", CompareMethod.Text)
        XMLQueryKhususFIFO = XMLQueryKhususFIFO.Insert(PosWhere + 8, ",NULL AS " & DbColumns.CustomerPaymentID & ",NULL AS " & DbColumns.CustomerPaymentDate & " ")
        XMLQueryKhususFIFO = CrossJoinCompanyProfile(XMLQueryKhususFIFO, "from dbo." & DbTable.Sales, Nothing)

        w = Where
        w = PutAndOrWhere(w, DbTable.Sales & "." & DbColumns.BankAccountNo & " IS NOT NULL ")
        If FromDate.HasValue Then
            w = PutAndOrWhere(w, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else

        End If

        ' Unlike the paid half, the cash template may lack Group By; then the filter is appended
        ' to the end of the query instead of inserted.
        PosWhere = InStr(XMLQueryKhususFIFO, "Group By", CompareMethod.Text)
        If PosWhere > 0 Then
            XMLQueryKhususFIFO = XMLQueryKhususFIFO.Insert(PosWhere - 1, w)
        Else
            XMLQueryKhususFIFO = XMLQueryKhususFIFO & w
        End If
        XMLQuerySpecificFIFO = XMLQuerySpecificFIFO & " UNION " & XMLQueryKhususFIFO

        Return Fill(CommandType.Text, XMLQuerySpecificFIFO, Nothing, True)
    End Function


    ''' <summary>
    ''' Other-payments report filtered by account IN list and an optional inclusive PaymentDate
    ''' range; an empty account list returns an empty DataTable.
    ''' </summary>
    Public Function CreatePembayaranLainLainReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Account As List(Of Account)) As DataTable

        Dim Filter As String = ""
        Dim Where As String = ""

        If Account.Count > 0 Then
            Dim acc = (From c As Account In Account Select c.AccountNo)

            Filter = FormatInList(acc)
        Else
            Return New DataTable
        End If

        Where = " WHERE " & DbTable.OtherPayments & "." & DbColumns.AccountNo & Filter
        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.PaymentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PaymentDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else

        End If

        Dim XMLQuery As String
        XMLQuery = CrossJoinCompanyProfile(EnumSelectInheritType.OtherPaymentInherit, Where)

        Return Fill(CommandType.Text, XMLQuery, Nothing, True)
    End Function

    ''' <summary>
    ''' Sales return detail rows restricted to the chosen products through
    ''' SalesReturnDetail.ProductNo, with an optional return-date range.
    ''' </summary>
    Public Function CreateReturPenjualanByProductDetailReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Product As List(Of Product)) As DataTable
        Dim Filter As String = ""
        Dim Where As String = ""

        If Product.Count > 0 Then
            Dim prod = (From c As Product In Product Select c.ProductNo)

            Filter = FormatInList(prod)
        Else
            Return New DataTable
        End If

        Where = " WHERE " & DbTable.SalesReturnDetail & "." & DbColumns.ProductNo & Filter
        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.SalesReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else

        End If

        Dim XMLQuery As String
        XMLQuery = CrossJoinCompanyProfile(EnumSelectInheritType.SalesReturnDetailInherit, Where)

        Return Fill(CommandType.Text, XMLQuery, Nothing, True)
    End Function


    ''' <summary>
    ''' Like CreateReturPenjualanDetailMultiFilterReport, but always keeps only combination rows
    ''' with Qty above 0 or NULL, and sends the filter through JoinCombination rather than into the
    ''' template call. Customer and Product may be Nothing or empty, which just drops that filter;
    ''' ProductID must not be Nothing, since Trim is called on it.
    ''' </summary>
    Public Function CreateReturPenjualanDetailKombinasiMultiFilterReport(ByVal FromDate As Date?, ByVal Todate As Date?,
                                                                         ByVal Customer As List(Of Customer),
                                                                         ByVal Product As List(Of Product),
                                                                         ByVal ProductID As String) As DataTable
        Dim Filter As String = ""
        Dim Where As String = " WHERE  (" & DbTable.SalesReturnDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.SalesReturnDetailCombination & "." & DbColumns.Qty & " IS NULL )"
        Dim FilterText As String
        Dim Parameters As New List(Of DbParameter)

        If Not Customer Is Nothing AndAlso Customer.Count > 0 Then
            Dim cust = (From c As Customer In Customer Select c.CustomerNo)

            ' Filter is reused for the product list below; each value goes into Where before it is
            ' overwritten.
            Filter = FormatInList(cust)

            Where = PutAndOrWhere(Where, DbTable.SalesReturn & "." & DbColumns.CustomerNo & Filter)
        Else

        End If

        If Not Product Is Nothing AndAlso Product.Count > 0 Then
            Dim prod = (From c As Product In Product Select c.ProductNo)

            Filter = FormatInList(prod)

            Where = PutAndOrWhere(Where, DbTable.SalesReturnDetail & "." & DbColumns.ProductNo & Filter)
        Else

        End If

        ' A "?" turns into the single-character LIKE wildcard "_" with no % around it, so the
        ' pattern must fill the whole code: "AB?1" matches AB01 but not XAB01. Without "?", the
        ' text is wrapped in %, so "AB1" matches any code containing AB1.
        If ProductID.Trim <> "" Then
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            FilterText = DbTable.Product & "." & DbColumns.ProductID & " LIKE @ProductID"
            ' The pattern goes in as a parameter rather than in the SQL text, so quotes in the
            ' typed code are not escaped here.
            Parameters.Add(New SqlParameter("@ProductID", ProductID))
            Where = PutAndOrWhere(Where, FilterText)
        Else

        End If

        If FromDate.HasValue Then
            Where = PutAndOrWhere(Where, DbColumns.SalesReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else

        End If

        Dim XMLQuery As String
        ' The template is fetched with no filter; JoinCombination then gets the assembled Where
        ' along with the template.
        XMLQuery = CrossJoinCompanyProfile(EnumSelectInheritType.SalesReturnDetailInherit, "")
        XMLQuery = JoinCombination(EnumSelectInheritType.SalesReturnDetailInherit, XMLQuery, Where, True)

        ' Fill receives Nothing instead of an empty array when no ProductID pattern was added.
        Return Fill(CommandType.Text, XMLQuery, If(Parameters.Count > 0, Parameters.ToArray(), Nothing), True)
    End Function

    ''' <summary>
    ''' Purchase-return counterpart of the sales-return-by-product report:
    ''' PurchaseReturnDetail.ProductNo IN list and optional inclusive PurchaseReturnDate range.
    ''' </summary>
    Public Function CreateReturPembelianByProductDetailReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Product As List(Of Product)) As DataTable
        Dim Filter As String = ""
        Dim Where As String = ""
        If Product.Count > 0 Then
            Dim prod = (From c As Product In Product Select c.ProductNo)

            Filter = FormatInList(prod)
        Else
            Return New DataTable
        End If

        Where = " WHERE " & DbTable.PurchaseReturnDetail & "." & DbColumns.ProductNo & Filter
        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.PurchaseReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else

        End If

        Dim XMLQuery As String
        XMLQuery = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseReturnDetailInherit, Where)

        Return Fill(CommandType.Text, XMLQuery, Nothing, True)
    End Function

    ''' <summary>
    ''' Sales return detail report where the customer list, product list, ProductID pattern and date
    ''' range are each optional. With all of them absent, Where stays empty and the template runs
    ''' unfiltered.
    ''' </summary>
    Public Function CreateReturPenjualanDetailMultiFilterReport(ByVal FromDate As Date?, ByVal Todate As Date?,
                                                                ByVal Customer As List(Of Customer),
                                                                ByVal Product As List(Of Product),
                                                                ByVal ProductID As String) As DataTable
        Dim Filter As String = ""
        Dim Where As String = ""
        Dim FilterText As String
        Dim Parameters As New List(Of DbParameter)

        If Not Customer Is Nothing AndAlso Customer.Count > 0 Then
            Dim cust = (From c As Customer In Customer Select c.CustomerNo)

            Filter = FormatInList(cust)

            Where = PutAndOrWhere(Where, DbTable.SalesReturn & "." & DbColumns.CustomerNo & Filter)
        Else

        End If

        If Not Product Is Nothing AndAlso Product.Count > 0 Then
            Dim prod = (From c As Product In Product Select c.ProductNo)

            Filter = FormatInList(prod)

            Where = PutAndOrWhere(Where, DbTable.SalesReturnDetail & "." & DbColumns.ProductNo & Filter)
        Else

        End If

        If ProductID.Trim <> "" Then
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            FilterText = DbTable.Product & "." & DbColumns.ProductID & " LIKE @ProductID"
            Parameters.Add(New SqlParameter("@ProductID", ProductID))
            Where = PutAndOrWhere(Where, FilterText)
        Else

        End If


        If FromDate.HasValue Then
            Where = PutAndOrWhere(Where, DbColumns.SalesReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else

        End If

        Dim XMLQuery As String
        XMLQuery = CrossJoinCompanyProfile(EnumSelectInheritType.SalesReturnDetailInherit, Where)

        Return Fill(CommandType.Text, XMLQuery, If(Parameters.Count > 0, Parameters.ToArray(), Nothing), True)
    End Function

    ''' <summary>
    ''' Sales return detail rows for the chosen customers via SalesReturn.CustomerNo; an empty
    ''' customer list returns an empty DataTable.
    ''' </summary>
    Public Function CreateReturPenjualanDetailReport(ByVal FromDate As Date?, ByVal Todate As Date?, ByVal Customer As List(Of Customer)) As DataTable
        Dim Filter As String = ""
        Dim Where As String = ""

        If Customer.Count > 0 Then
            Dim cust = (From c As Customer In Customer Select c.CustomerNo)

            Filter = FormatInList(cust)
        Else
            Return New DataTable
        End If

        Where = " WHERE " & DbTable.SalesReturn & "." & DbColumns.CustomerNo & Filter
        If FromDate.HasValue Then
            Where = Where & " AND " & DbColumns.SalesReturnDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesReturnDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else

        End If

        Dim XMLQuery As String
        XMLQuery = CrossJoinCompanyProfile(EnumSelectInheritType.SalesReturnDetailInherit, Where)

        Return Fill(CommandType.Text, XMLQuery, Nothing, True)
    End Function

    ''' <summary>
    ''' Turns each value into a quoted SQL literal with embedded single quotes doubled, then joins
    ''' them into an IN clause. For example, 3 and 7 give " IN ('3','7')", and O'Hara gives
    ''' 'O''Hara'. The leading space lets callers attach it straight after a column name. Callers
    ''' make sure the list is not empty before calling.
    ''' </summary>
    Private Shared Function FormatInList(Of T)(ByVal Values As IEnumerable(Of T)) As String
        Dim Items = (From v In Values Select Convert.ToString(CObj(v)).Replace("'", "''"))
        Return " IN ('" & String.Join("','", Items.ToArray()) & "')"
    End Function

    ''' <summary>
    ''' The names the paid-invoice profit reports give their query templates in
    ''' EnumSelectInheritType; the cash halves are the per-invoice profit templates.
    ''' </summary>
    Public Enum EnumXMLQueryFileName
        ''' <summary>
        ''' Each member reuses the number of an EnumSelectInheritType member, so both enums name the
        ''' same template with the same value.
        ''' </summary>
        RptLabaRugiFakturLunasAVG = EnumSelectInheritType.LabaRugiFakturLunasAVGQuery
        RptLabaRugiFakturLunasFIFO = EnumSelectInheritType.LabaRugiFakturLunasFIFOQuery
        RptLabaRugiFakturCashAVG = EnumSelectInheritType.LabaRugiFakturQuery
        RptLabaRugiFakturCashFIFO = EnumSelectInheritType.LabaRugiFifoSalesQuery
    End Enum
End Class
End Namespace
