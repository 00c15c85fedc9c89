Option Compare Text

Imports ZENTAVIO.AlriVio
Imports System.Data.SqlClient

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework
    Public Function CreateLabaRugiSNProductReport(FromDate As Date?, Todate As Date?, Product As List(Of Product)) As DataTable
        Dim Criteria As String = ""

        If Product.Count > 0 Then
            Dim StringProduct = (From MyVariable In Product
                                 Select Replace(MyVariable.ProductNo, "'", "''")).ToArray()
            Criteria = String.Join("','", StringProduct)
            Criteria = " IN ('" & Criteria & "') "

        Else
            Return New DataTable
        End If

        Dim Query As String = ""
        Dim Where As String = ""
        Dim LimitUser As Integer?
        Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSNProduct, "", LimitUser)

        Where &= " WHERE " & DbTable.SalesDetail & "." & DbColumns.ProductNo & Criteria

        If FromDate.HasValue Then
            Where &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        End If

        Dim index As Integer = InStr(Query, "Group By")
        Query = Query.Insert(index - 1, Where)

        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function

    Public Function CreateLabaRugiSNProductReport(FromDate As Date?, Todate As Date?, Optional Where As String = "") As DataTable

        Dim Query As String = ""
        Dim WhereFrom As String = Where
        Dim LimitUser As Integer?
        Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSNProduct, "", LimitUser)

        If FromDate.HasValue Then
            WhereFrom = PutAndOrWhere(WhereFrom, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")

        End If

        Dim index As Integer = InStr(Query, "Group By")
        Query = Query.Insert(index - 1, WhereFrom)

        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function


    Public Function CreateLabaRugiSNBrandReport(FromDate As Date?, Todate As Date?, Brands As List(Of Brand)) As DataTable
        Dim Criteria As String = ""

        If Brands.Count > 0 Then
            Dim StringBrand = (From MyVariable In Brands
                                 Select MyVariable.BrandNo).ToArray()
            Criteria = String.Join(",", StringBrand)
            Criteria = " IN (" & Criteria & ") "

        Else
            Return New DataTable
        End If

        Dim Query As String = ""
        Dim Where As String = ""
        Dim LimitUser As Integer?
        Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSNBrandQuery, "", LimitUser)

        Where &= " WHERE " & DbTable.Product & "." & DbColumns.BrandNo & Criteria

        If FromDate.HasValue Then
            Where &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        End If

        Dim index As Integer = InStr(Query, "Group By")
        Query = Query.Insert(index - 1, Where)

        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function

    Public Function CreateLabaRugiSNBrandReport(FromDate As Date?, Todate As Date?, Optional Where As String = "") As DataTable

        Dim Query As String = ""
        Dim WhereFrom As String = Where
        Dim LimitUser As Integer?
        Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSNBrandQuery, "", LimitUser)

        If FromDate.HasValue Then
            WhereFrom = PutAndOrWhere(WhereFrom, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")

        End If

        Dim index As Integer = InStr(Query, "Group By")
        Query = Query.Insert(index - 1, WhereFrom)

        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function

    Public Function CreateLabaRugiSNCategoryReport(FromDate As Date?, Todate As Date?, Categories As List(Of Category)) As DataTable
        Dim Criteria As String = ""

        If Categories.Count > 0 Then
            Dim StringCategory = (From MyVariable In Categories
                                 Select MyVariable.CategoryNo).ToArray()
            Criteria = String.Join(",", StringCategory)
            Criteria = " IN (" & Criteria & ") "

        Else
            Return New DataTable
        End If

        Dim Query As String = ""
        Dim Where As String = ""
        Dim LimitUser As Integer?
        Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSNCategoryQuery, "", LimitUser)

        Where &= " WHERE " & DbTable.Product & "." & DbColumns.CategoryNo & Criteria

        If FromDate.HasValue Then
            Where &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        End If

        Dim index As Integer = InStr(Query, "Group By")
        Query = Query.Insert(index - 1, Where)

        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function

    Public Function CreateLabaRugiSNCategoryReport(FromDate As Date?, Todate As Date?, Optional ByVal where As String = "") As DataTable

        Dim Query As String = ""
        Dim whereFrom As String = where
        Dim LimitUser As Integer?
        Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSNCategoryQuery, "", LimitUser)

        If FromDate.HasValue Then
            whereFrom = PutAndOrWhere(whereFrom, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")

        End If

        Dim index As Integer = InStr(Query, "Group By")
        Query = Query.Insert(index - 1, whereFrom)

        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function

    Public Function CreateLabaRugiSNReport(FromDate As Date?, Todate As Date?, SerialNumbers As List(Of ProductSerialNumber)) As DataTable
        Dim Criteria As String = ""

        If SerialNumbers.Count > 0 Then
            Dim StringSerialNumber = (From MyVariable In SerialNumbers
                                 Select Replace(MyVariable.ProductSerialNumberNo, "'", "''")).ToArray()
            Criteria = String.Join("','", StringSerialNumber)
            Criteria = " IN ('" & Criteria & "') "

        Else
            Return New DataTable
        End If

        Dim Query As String = ""
        Dim Where As String = ""
        Dim LimitUser As Integer?
        Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSN, "", LimitUser)

        Where &= " WHERE " & DbTable.ProductSerialNumber & "." & DbColumns.ProductSerialNumberNo & Criteria

        If FromDate.HasValue Then
            Where &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        End If

        Query &= Where

        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function

    Public Function CreateLabaRugiSNReport(FromDate As Date?, Todate As Date?, Optional Where As String = "") As DataTable

        Dim Query As String = ""
        Dim WhereFrom As String = Where
        Dim LimitUser As Integer?
        Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSN, "", LimitUser)

        If FromDate.HasValue Then
            WhereFrom = PutAndOrWhere(WhereFrom, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")

        End If

        Query &= WhereFrom

        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function

    Public Function CreateLabaRugiFakturReport(FromDate As Date?, Todate As Date?, Faktur As List(Of Sales)) As DataTable
        Dim Criteria As String = ""

        If Faktur.Count > 0 Then
            Dim StringFaktur = (From MyVariable In Faktur
                                 Select Replace(MyVariable.SalesNo, "'", "''")).ToArray()
            Criteria = String.Join("','", StringFaktur)
            Criteria = " IN ('" & Criteria & "') "

        Else
            Return New DataTable
        End If

        Dim Where As String = ""
        Where &= " WHERE " & DbTable.Sales & "." & DbColumns.SalesNo & Criteria

        If FromDate.HasValue Then
            Where &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        End If

        Dim Query As String = ""
        If _COGSMethod = EnumCOGSMethod.AVG Then
            Dim limit As Integer?
            Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFakturQuery, "", limit)
            Dim index As Integer = InStr(Query, "Group By")
            Query = Query.Insert(index - 1, Where)
        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
            Dim limit As Integer?
            Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoSalesQuery, "", limit)
            Query &= Where
        End If

        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function

    Public Function CreateSalesmanCommissionReport(FromDate As Date?, ToDate As Date?, Salesman As List(Of Salesman)) As List(Of SalesmanCommission)
        Dim Criteria As String = ""

        If Salesman.Count > 0 Then
            Dim StringSalesman = (From MyVariable In Salesman
                                  Select Replace(MyVariable.SalesmanNo, "'", "''")).ToArray()
            Criteria = String.Join("','", StringSalesman)
            Criteria = " IN ('" & Criteria & "') "

        Else
            Return New List(Of SalesmanCommission)
        End If

        Dim Where As String = ""
        Where &= " WHERE " & DbTable.Sales & "." & DbColumns.SalesmanNo & Criteria

        If FromDate.HasValue Then
            Where &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        End If

        Dim ListSalesmanComm As New List(Of SalesmanCommission)
        For i As Integer = 0 To Salesman.Count - 1
            ListSalesmanComm.AddRange(CalculateSalesmanCommission(Salesman(i), FromDate, ToDate))
        Next

        Return ListSalesmanComm
    End Function

    Public Function CreateCollectorCommissionReport(FromDate As Date?, ToDate As Date?, Collectors As List(Of Collector)) As List(Of CollectorCommisssion)
        Dim Query As String = ""

        If Collectors.Count > 0 Then
            Dim StringCollector = (From MyVariable In Collectors
                                  Select Replace(MyVariable.CollectorNo, "'", "''")).ToArray()
            Query = String.Join("','", StringCollector)
            Query = " IN ('" & Query & "') "

        Else
            Return New List(Of CollectorCommisssion)
        End If

        Dim Where As String = ""
        Where &= " WHERE " & DbTable.CustomerPayment & "." & DbColumns.CollectorNo & Query

        If FromDate.HasValue Then
            Where &= " AND " & DbColumns.CustomerPaymentDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CustomerPaymentDate & "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        End If

        Dim dt As DataTable = SelectInherit(EnumSelectInheritType.CustomerPaymentInherit, Where, False)

        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            Dim CompanyName = _TheCompanyProfile.CompanyName
            Dim CompanyAddress = _TheCompanyProfile.Address
            Dim CompanyWebsite = _TheCompanyProfile.WebAddress
            Dim CompanyEmail = _TheCompanyProfile.Email
            Dim CompanyPhone = _TheCompanyProfile.FirstPhoneNumber
            Dim CompanyFax = _TheCompanyProfile.FirstFaxNumber
            Dim CompanyNPWP = _TheCompanyProfile.NPWP

            Dim ListSales As New List(Of CollectorCommisssion)

            For i As Integer = 0 To dt.Rows.Count - 1

                Dim TheCollector As Collector = SelectObject(Of Collector)(DbColumns.CollectorNo, dt.Rows(i)(DbColumns.CollectorNo), "")
                Dim Commission = CalculateCollectorCommission(TheCollector, FromDate, ToDate)

                Dim TheCollectorCommission As New CollectorCommisssion
                TheCollectorCommission.CollectorNo = dt.Rows(i)(DbColumns.CollectorNo).ToString
                TheCollectorCommission.CollectorID = dt.Rows(i)(DbColumns.CollectorID).ToString
                TheCollectorCommission.CollectorName = dt.Rows(i)(DbColumns.CollectorName).ToString
                TheCollectorCommission.CustomerPaymentNo = dt.Rows(i)(DbColumns.CustomerPaymentNo).ToString
                TheCollectorCommission.CustomerPaymentID = dt.Rows(i)(DbColumns.CustomerPaymentID).ToString
                TheCollectorCommission.CustomerPaymentDate = CDate(dt.Rows(i)(DbColumns.CustomerPaymentDate))
                TheCollectorCommission.CustomerID = dt.Rows(i)(DbColumns.CustomerID).ToString
                TheCollectorCommission.CustomerName = dt.Rows(i)(DbColumns.CustomerName).ToString
                TheCollectorCommission.GrandTotal = CDec(dt.Rows(i)(DbColumns.TotalPaid))
                TheCollectorCommission.Commission = Commission

                TheCollectorCommission.CompanyName = CompanyName
                TheCollectorCommission.CompanyAddress = CompanyAddress
                TheCollectorCommission.CompanyWebsite = CompanyWebsite
                TheCollectorCommission.CompanyEmail = CompanyEmail
                TheCollectorCommission.CompanyPhone = CompanyPhone
                TheCollectorCommission.CompanyFax = CompanyFax
                TheCollectorCommission.CompanyNPWP = CompanyNPWP

                ListSales.Add(TheCollectorCommission)
            Next
            Return ListSales
        Else
            Return New List(Of CollectorCommisssion)
        End If

    End Function

    Public Function CreateLabaRugiCustomer2Report(FromDate As Date?, Todate As Date?, Customers As List(Of Customer)) As DataTable

        Dim Criteria As String = ""

        If Customers.Count > 0 Then
            Dim StringCustomer = (From MyVariable In Customers
                                 Select Replace(MyVariable.CustomerNo, "'", "''")).ToArray()
            Criteria = String.Join("','", StringCustomer)
            Criteria = " IN ('" & Criteria & "') "

        Else
            Return New DataTable
        End If

        Dim Where As String = ""
        Where &= " WHERE " & DbTable.Sales & "." & DbColumns.CustomerNo & Criteria

        If FromDate.HasValue Then
            Where &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        Else
            Where = Where
        End If

        Dim Query As String = ""
        Dim LimitUser As Integer?
        If _COGSMethod = EnumCOGSMethod.AVG Then
            Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFakturQuery, "", LimitUser)

            Dim index1 As Integer = InStr(Query, "Group By")
            Query = Query.Insert(index1 - 1, Where)
        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
            Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoSalesQuery, "", LimitUser)

            Query &= Where
        End If


        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function

    Public Function CreateLabaRugiFakturReport(FromDate As Date?, Todate As Date?, Optional Where As String = "") As DataTable
        Dim whereFrom As String = Where
        If FromDate.HasValue Then
            whereFrom = PutAndOrWhere(whereFrom, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
        Else
            whereFrom = whereFrom
        End If


        Dim Query As String = ""
        Dim LimitUser As Integer?
        If _COGSMethod = EnumCOGSMethod.AVG Then
            Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFakturQuery, "", LimitUser)

            Dim index1 As Integer = InStr(Query, "Group By")
            Query = Query.Insert(index1 - 1, whereFrom)
        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
            Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoSalesQuery, "", LimitUser)

            Query &= whereFrom
        End If


        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function

    Public Function CreateLabaRugiSNFakturReport(FromDate As Date?, Todate As Date?, Faktur As List(Of Sales)) As DataTable
        Dim Criteria As String = ""

        If Faktur.Count > 0 Then
            Dim StringFaktur = (From MyVariable In Faktur
                                 Select Replace(MyVariable.SalesNo, "'", "''")).ToArray()
            Criteria = String.Join("','", StringFaktur)
            Criteria = " IN ('" & Criteria & "') "

        Else
            Return New DataTable
        End If

        Dim Where As String = ""
        Where &= " WHERE " & DbTable.Sales & "." & DbColumns.SalesNo & Criteria

        If FromDate.HasValue Then
            Where &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        Else
            Where = Where
        End If

        Dim Query As String = ""
        Dim limit As Integer?
        Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSNFaktur, "", limit)

        Dim index As Integer = InStr(Query, "Group By")
        Query = Query.Insert(index - 1, Where)

        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function

    Public Function CreateLabaRugiSNFakturReport(FromDate As Date?, Todate As Date?, Optional Where As String = "") As DataTable
        Dim whereFrom As String = Where
        If FromDate.HasValue Then
            whereFrom = PutAndOrWhere(whereFrom, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
        Else
            whereFrom = whereFrom
        End If


        Dim Query As String = ""
        Dim limit As Integer?
        Query = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiSNFaktur, "", limit)

        Dim index As Integer = InStr(Query, "Group By")
        Query = Query.Insert(index - 1, whereFrom)

        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function

End Class
End Namespace
