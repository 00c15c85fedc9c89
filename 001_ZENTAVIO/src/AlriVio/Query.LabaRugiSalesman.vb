Imports System.Data.Common
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports System.Text.RegularExpressions
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "PROFILIT_DEPRECATED"
    Public Function CreateLabaRugiSNCustomerReport(FromDate As DateTime?, Todate As DateTime?, Customer As List(Of Customer)) As DataTable
        Dim _Where As String = ""
        If Customer.Count > 0 Then
            Dim _stringCustomer = From n In Customer
                         Select Replace(n.CustomerNo, "'", "''")
            _Where = String.Join("','", _stringCustomer.ToArray)
            _Where = " IN ('" & _Where & "') "
        Else
            Return New DataTable
        End If

        Dim _WhereNSales As String = " WHERE " & DbTable.Sales & "." & DbColumns.CustomerNo & _Where

        If FromDate.HasValue Then
            _WhereNSales &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                    DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        End If
        Dim _SQL As String = ""
        _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_Customer, "", Nothing)
        Dim _int As Integer = InStr(_SQL, "Group By", CompareMethod.Text)
        _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function
    Public Function CreateLabaRugiSNCustomerReport(FromDate As DateTime?, Todate As DateTime?, Optional Where As String = "") As DataTable
        Dim _Where As String = Where
        If FromDate.HasValue Then
            _Where = PutAndOrWhere(_Where, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                               DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
        End If

        Dim _SQL As String = ""
        _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_Customer, "", Nothing)
        Dim _int As Integer = InStr(_SQL, "Group By", CompareMethod.Text)
        _SQL = _SQL.Insert(_int - 1, _Where)
        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function

    Public Function CreateLabaRugiSNCustomerTypeReport(FromDate As DateTime?, Todate As DateTime?, CustomerTypes As List(Of CustomerType)) As DataTable
        Dim _Where As String = ""
        If CustomerTypes.Count > 0 Then
            Dim _stringCustomerType = From n In CustomerTypes
                         Select n.CustomerTypeNo
            _Where = String.Join(",", _stringCustomerType.ToArray)
            _Where = " IN (" & _Where & ") "
        Else
            Return New DataTable
        End If

        Dim _WhereNSales As String = " WHERE " & DbTable.Customer & "." & DbColumns.CustomerTypeNo & _Where
        If FromDate.HasValue Then
            _WhereNSales &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                    DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        End If
        Dim _SQL As String = ""
        _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_CustomerType, "", Nothing)
        Dim _int As Integer = InStr(_SQL, "Group By", CompareMethod.Text)
        _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function
    Public Function CreateLabaRugiSNCustomerTypeReport(FromDate As DateTime?, Todate As DateTime?, Optional Where As String = "") As DataTable
        Dim _Where As String = Where
        If FromDate.HasValue Then
            _Where = PutAndOrWhere(_Where, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                               DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
        End If

        Dim _SQL As String = ""
        _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_CustomerType, "", Nothing)
        Dim _int As Integer = InStr(_SQL, "Group By", CompareMethod.Text)
        _SQL = _SQL.Insert(_int - 1, _Where)
        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function

    Public Function CreateLabaRugiWilayahReport(FromDate As DateTime?, Todate As DateTime?, Region As List(Of Region)) As DataTable
        Dim _Where As String = ""
        Dim _WhereNSales As String = ""
        Dim _int As Integer
        If Region.Count > 0 Then
            Dim _stringRegion = From n In Region
                         Select n.RegionNo
            _Where = String.Join(",", _stringRegion.ToArray)
            _Where = " IN (" & _Where & ")"
        Else
            _Where = " is Null "
        End If

        _WhereNSales = " WHERE " & DbTable.Customer & "." & DbColumns.RegionNo & _Where
        If FromDate.HasValue Then
            _WhereNSales &= " AND " & DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                    DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If

        Dim _SQL As String = ""
        If _COGSMethod = EnumCOGSMethod.AVG Then
            _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugi_Wilayah, "", Nothing)
            _int = InStr(_SQL, "Group By", CompareMethod.Text)
            _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
            _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_Wilayah_FIFOLIFO, "", Nothing)
            _int = InStr(_SQL, ") abc", CompareMethod.Text)
            _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        End If
        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function
    Public Function CreateLabaRugiWilayahReport(FromDate As DateTime?, Todate As DateTime?, Optional where As String = "") As DataTable
        Dim _WhereNSales As String = where
        Dim _int As Integer
        If FromDate.HasValue Then
            _WhereNSales = PutAndOrWhere(_WhereNSales, DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                    DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        End If

        Dim _SQL As String = ""
        If _COGSMethod = EnumCOGSMethod.AVG Then
            _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugi_Wilayah, "", Nothing)
            _int = InStr(_SQL, "Group By", CompareMethod.Text)
            _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
            _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_Wilayah_FIFOLIFO, "", Nothing)
            _int = InStr(_SQL, ") abc", CompareMethod.Text)
            _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        End If
        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function

    Public Function CreateLabaRugiSNWilayahReport(FromDate As DateTime?, Todate As DateTime?, Region As List(Of Region)) As DataTable
        Dim _Where As String = ""
        Dim _WhereNSales As String = ""
        Dim _int As Integer
        Dim _SQL As String = ""
        _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_Wilayah, "", Nothing)
        _int = InStr(_SQL, "Group By", CompareMethod.Text)

        If Region.Count > 0 Then
            Dim _stringRegion = From n In Region
                         Select n.RegionNo
            _Where = String.Join(",", _stringRegion.ToArray)
            _Where = " IN (" & _Where & ")"
        Else
            Dim _WhereNull As String
            _WhereNull = " WHERE " & DbTable.Customer & "." & DbColumns.RegionNo & " is Null "
            If FromDate.HasValue Then
                _WhereNull &= " AND " & DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                               DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            End If
            _SQL = _SQL.Insert(_int - 1, _WhereNull)
            Return Fill(CommandType.Text, _SQL, Nothing, True)
        End If

        _WhereNSales = " WHERE " & DbTable.Customer & "." & DbColumns.RegionNo & _Where
        If FromDate.HasValue Then
            _WhereNSales &= " AND " & DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                    DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If
        _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function

    Public Function CreateLabaRugiSNWilayahReport(FromDate As DateTime?, Todate As DateTime?, Optional Where As String = "") As DataTable
        Dim _SQL As String = ""
        _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_Wilayah, "", Nothing)
        Dim _int As Integer = InStr(_SQL, "Group By", CompareMethod.Text)

        Dim _WhereNSales As String = Where
        If FromDate.HasValue Then
            _WhereNSales = PutAndOrWhere(_WhereNSales, DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                    DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        End If
        _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function

    Public Function CreateLabaRugiSalesmanReport(FromDate As DateTime?, Todate As DateTime?, Salesman As List(Of Salesman)) As DataTable
        Dim _Where As String = ""
        Dim _WhereNSales As String = ""
        Dim _int As Integer
        If Salesman.Count > 0 Then
            Dim _stringSalesman = From n In Salesman
                         Select Replace(n.SalesmanNo, "'", "''")
            _Where = String.Join("','", _stringSalesman.ToArray)
            _Where = " IN ('" & _Where & "') "
        Else
            _Where = " is Null "
        End If

        _WhereNSales = " WHERE " & DbTable.Sales & "." & DbColumns.SalesmanNo & _Where
        If FromDate.HasValue Then
            _WhereNSales &= " AND " & DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                    DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If

        Dim _SQL As String = ""
        If _COGSMethod = EnumCOGSMethod.AVG Then
            _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugi_Salesman, "", Nothing)
            _int = InStr(_SQL, "Group By", CompareMethod.Text)
            _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
            _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_Salesman_FIFOLIFO, "", Nothing)
            _int = InStr(_SQL, ") abc", CompareMethod.Text)
            _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        End If
        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function
    Public Function CreateLabaRugiSalesmanReport(FromDate As DateTime?, Todate As DateTime?, Optional Where As String = "") As DataTable
        Dim _WhereNSales As String = Where
        Dim _int As Integer
        If FromDate.HasValue Then
            _WhereNSales = PutAndOrWhere(_WhereNSales, DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                    DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        End If

        Dim _SQL As String = ""
        If _COGSMethod = EnumCOGSMethod.AVG Then
            _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugi_Salesman, "", Nothing)
            _int = InStr(_SQL, "Group By", CompareMethod.Text)
            _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
            _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_Salesman_FIFOLIFO, "", Nothing)
            _int = InStr(_SQL, ") abc", CompareMethod.Text)
            _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        End If
        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function

    Public Function CreateLabaRugiSalesTeamReport(FromDate As DateTime?, Todate As DateTime?, SalesTeams As List(Of SalesTeam)) As DataTable
        Dim _Where As String = ""
        Dim _WhereNSales As String = ""
        Dim _int As Integer
        If SalesTeams.Count > 0 Then
            Dim _stringSalesTeam = From n In SalesTeams
                         Select n.SalesTeamNo
            _Where = String.Join(",", _stringSalesTeam.ToArray)
            _Where = " IN (" & _Where & ") "
        Else
            _Where = " is Null "
        End If

        _WhereNSales = " WHERE " & DbTable.Salesman & "." & DbColumns.SalesTeamNo & _Where
        If FromDate.HasValue Then
            _WhereNSales &= " AND " & DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                    DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If

        Dim _SQL As String = ""
        If _COGSMethod = EnumCOGSMethod.AVG Then
            _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_SalesTeam, "", Nothing)
            _int = InStr(_SQL, "Group By", CompareMethod.Text)
            _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
            _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_SalesTeam_FIFOLIFO, "", Nothing)
            _int = InStr(_SQL, ") abc", CompareMethod.Text)
            _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        End If
        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function
    Public Function CreateLabaRugiSalesTeamReport(FromDate As DateTime?, Todate As DateTime?, Optional Where As String = "") As DataTable
        Dim _WhereNSales As String = Where
        Dim _int As Integer
        If FromDate.HasValue Then
            _WhereNSales = PutAndOrWhere(_WhereNSales, DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                    DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        End If

        Dim _SQL As String = ""
        If _COGSMethod = EnumCOGSMethod.AVG Then
            _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_SalesTeam, "", Nothing)
            _int = InStr(_SQL, "Group By", CompareMethod.Text)
            _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
            _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_SalesTeam_FIFOLIFO, "", Nothing)
            _int = InStr(_SQL, ") abc", CompareMethod.Text)
            _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        End If
        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function
    Public Function CreateLabaRugiSNSalesmanReport(FromDate As DateTime?, Todate As DateTime?, Salesman As List(Of Salesman)) As DataTable
        Dim _Where As String = ""
        Dim _WhereNSales As String = ""
        Dim _int As Integer

        Dim _SQL As String = ""
        _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_Salesman, "", Nothing)
        _int = InStr(_SQL, "Group By", CompareMethod.Text)

        If Salesman.Count > 0 Then
            Dim _stringSales = From n In Salesman
                         Select Replace(n.SalesmanNo, "'", "''")
            _Where = String.Join("','", _stringSales.ToArray)
            _Where = " IN ('" & _Where & "') "
        Else
            Dim _WhereNull As String
            _WhereNull = " WHERE " & DbTable.Sales & "." & DbColumns.SalesmanNo & " is Null "
            If FromDate.HasValue Then
                _WhereNull &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                               DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            End If
            _SQL = _SQL.Insert(_int - 1, _WhereNull)
            Return Fill(CommandType.Text, _SQL, Nothing, True)
        End If

        _WhereNSales = " WHERE " & DbTable.Sales & "." & DbColumns.SalesmanNo & _Where
        If FromDate.HasValue Then
            _WhereNSales &= " AND " & DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                    DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If
        _SQL = _SQL.Insert(_int - 1, _WhereNSales)
        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function
    Public Function CreateLabaRugiSNSalesmanReport(FromDate As DateTime?, Todate As DateTime?, Optional Where As String = "") As DataTable
        Dim _SQL As String = ""
        _SQL = CrossJoinCompanyProfile(EnumReport.Profilit_LabaRugiSN_Salesman, "", Nothing)
        Dim _int As Integer = InStr(_SQL, "Group By", CompareMethod.Text)

        Dim _Where As String = Where
        If FromDate.HasValue Then
            _Where = PutAndOrWhere(_Where, DbTable.Sales & "." & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " &
                                    DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        End If
        _SQL = _SQL.Insert(_int - 1, _Where)

        Return Fill(CommandType.Text, _SQL, Nothing, True)
    End Function
#End Region
    ''' <summary>
    ''' The names these profit reports give their query templates, each the template of the
    ''' same kind in EnumSelectInheritType (FIFOLIFO ones are the FIFO templates).
    ''' </summary>
    Public Enum EnumReport
        Profilit_LabaRugiSN_Customer = EnumSelectInheritType.LabaRugiSNCustomer
        Profilit_LabaRugiSN_CustomerType = EnumSelectInheritType.LabaRugiSNCustomerTypeQuery
        Profilit_LabaRugi_Wilayah = EnumSelectInheritType.LabaRugiRegionQuery
        Profilit_LabaRugiSN_Wilayah_FIFOLIFO = EnumSelectInheritType.LabaRugiFifoRegionQuery
        Profilit_LabaRugiSN_Wilayah = EnumSelectInheritType.LabaRugiSNRegion
        Profilit_LabaRugi_Salesman = EnumSelectInheritType.LabaRugiSalesmanQuery
        Profilit_LabaRugiSN_Salesman_FIFOLIFO = EnumSelectInheritType.LabaRugiFifoSalesmanQuery
        Profilit_LabaRugiSN_Salesman = EnumSelectInheritType.LabaRugiSNSalesman
        Profilit_LabaRugiSN_SalesTeam = EnumSelectInheritType.LabaRugiSalesTeamQuery
        Profilit_LabaRugiSN_SalesTeam_FIFOLIFO = EnumSelectInheritType.LabaRugiFifoSalesTeamQuery
    End Enum
End Class
End Namespace
