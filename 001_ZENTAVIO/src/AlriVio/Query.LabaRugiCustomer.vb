Imports System.Linq.Expressions
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports System.Security.Cryptography
Imports System.Web
Imports Newtonsoft.Json
Imports Microsoft.SqlServer.Management.Smo
Namespace AlriVio
    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework
#Region "Function"
        Function CreateLabaRugiAnggaran(ByVal StartDate As Date, ByVal EndDate As Date, consolidation As Boolean) As List(Of PrintAccount)
            Dim result As New List(Of PrintAccount)
            Dim TotalDebet As Decimal = 0
            Dim TotalKredit As Decimal = 0

            CreateGroup(1, 1, "Pendapatan", StartDate, EndDate, 0, result, False, "")
            GetAccountAnggaran(1, 2, StartDate, EndDate, EnumAccountType.Pendapatan, result, TotalDebet, consolidation, True, True)
            CreateGroup(2, 1, "Jumlah Pendapatan", StartDate, EndDate, TotalDebet, result, True, "")
            TotalKredit += TotalDebet
            TotalDebet = 0

            CreateGroup(3, 1, "Cost Of Goods Sold", StartDate, EndDate, 0, result, False, "Penjualan Bersih")
            GetAccountAnggaran(3, 2, StartDate, EndDate, EnumAccountType.HPP, result, TotalDebet, consolidation, True, False)
            CreateGroup(4, 1, "Total Cost Of Goods Sold", StartDate, EndDate, TotalDebet, result, True, "")
            TotalKredit -= TotalDebet
            TotalDebet = 0

            CreateGroup(5, 1, "Laba Kotor", StartDate, EndDate, TotalKredit, result, True, "")
            CreateGroup(6, 1, "Biaya Operasional", StartDate, EndDate, 0, result, False, "")
            GetAccountAnggaran(6, 2, StartDate, EndDate, EnumAccountType.Beban, result, TotalDebet, consolidation, True, True)
            CreateGroup(7, 1, "Total Biaya Operasional", StartDate, EndDate, TotalDebet, result, True, "")
            TotalKredit += TotalDebet
            TotalDebet = 0

            CreateGroup(8, 1, "Pendapatan Operasional", StartDate, EndDate, TotalKredit, result, True, "")
            Dim Operasional As Decimal = TotalKredit
            CreateGroup(9, 1, "Pendapatan Dan Biaya Lain", StartDate, EndDate, 0, result, False, "")

            CreateGroup(10, 2, "Pendapatan Lain Lain", StartDate, EndDate, 0, result, False, "")
            GetAccountAnggaran(10, 3, StartDate, EndDate, EnumAccountType.PendapatanLainLain, result, TotalDebet, consolidation, True, True)
            CreateGroup(11, 2, "Total Pendapatan Lain Lain", StartDate, EndDate, TotalDebet, result, True, "")
            TotalKredit += TotalDebet
            TotalDebet = 0

            CreateGroup(12, 2, "Pengeluaran Lain Lain", StartDate, EndDate, 0, result, False, "")
            GetAccountAnggaran(12, 3, StartDate, EndDate, EnumAccountType.BebanLainLain, result, TotalDebet, consolidation, True, True)
            CreateGroup(13, 2, "Total Pengeluaran Lain Lain", StartDate, EndDate, TotalDebet, result, True, "")
            TotalKredit += TotalDebet
            TotalDebet = 0

            CreateGroup(14, 1, "Total Pendapatan dan Pengeluaran Lain Lain", StartDate, EndDate, TotalKredit - Operasional, result, True, "")

            CreateGroup(15, 1, "L/R Bersih (Sebelum Pajak)", StartDate, EndDate, TotalKredit, result, True, "")
            Dim Setting As Setting = SelectObject(Of Setting)(DbColumns.SettingNo, 7, "")
            If Setting IsNot Nothing Then
                If Setting.SettingValue IsNot Nothing Then
                    Using db As New ZentavioDataContext(_SQLCon)
                        db.ObjectTrackingEnabled = False

                        Dim Qry = (From p In db.AccountHistories
                                  Where (p.RefDate.Date >= StartDate.Date AndAlso p.RefDate.Date <= EndDate.Date) AndAlso p.AccountNo = Setting.SettingValue
                                  Select p.Debit - p.Credit)
                        Dim totaly As Decimal = 0
                        If Qry.Count > 0 Then
                            totaly = Qry.Sum
                        End If
                        totaly = -totaly
                        TotalKredit += totaly
                    End Using
                End If
            End If

            CreateGroup(16, 1, "L/R Bersih (Setelah Pajak)", StartDate, EndDate, TotalKredit, result, True, "")

            Dim QueryResult = (From p In result Where Not String.IsNullOrWhiteSpace(p.NoAkun) AndAlso p.Value = 0)

            If QueryResult.Count > 0 Then
                Do
                    result.Remove(QueryResult.ToList(0))
                Loop While QueryResult.Count <> 0
            End If
            Dim ListResult As IEnumerable(Of PrintAccount) = (From p In result Where p.Value = 0 And p.NoAkun Is Nothing).Select(Function(p) p)

            Dim i As Integer = 0
            If ListResult.Count > 0 Then
                Do
                    Dim Account$ = ListResult.ToList()(i).Akun
                    Dim QueryResult2 = (From p In result Where Not String.IsNullOrWhiteSpace(p.NoAkun) AndAlso p.Idx > ListResult.ToList()(i).Idx And p.Akun Like Account$ + "*")

                    If QueryResult2.Count = 0 Then
                        result.Remove(ListResult.ToList()(i))
                    Else
                        Dim total As Decimal = QueryResult2.Sum(Function(p) p.Value)
                        If total = 0 Then
                            result.Remove(QueryResult2.ToList()(0))
                        Else
                            If i >= ListResult.Count - 1 Then
                                Exit Do
                            End If
                            i += 1
                        End If
                    End If

                Loop While ListResult.Count <> i
            End If
            Return result
        End Function
        Function CreateBelumRekonsiliasiReport(FromDate As Date?, Todate As Date?, BelumReconciled As Boolean?, Account As List(Of Account)) As DataTable
            Dim AccountNumber$ = ""
            Dim Where$
            If Account.Count > 0 Then
                Dim Data = From p In Account Select If(p.AccountNo, "").Replace("'", "''")
                AccountNumber = String.Join("','", Data.ToArray)
                AccountNumber = " IN ('" & AccountNumber & "')"
            Else
                Return New DataTable
            End If

            Where = " WHERE " & DbTable.AccountHistory & "." & DbColumns.AccountNo & AccountNumber
            If BelumReconciled.HasValue Then
                If BelumReconciled.Value Then
                    Where &= " And " & DbColumns.ReconciledDate & " is Null "
                Else
                    Where &= " And " & DbColumns.ReconciledDate & " is not Null "
                End If
            Else
            End If
            If FromDate.HasValue Then
                If BelumReconciled.HasValue AndAlso BelumReconciled.Value = False Then
                    Where = Where & " AND " & DbColumns.ReconciledDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReconciledDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
                Else
                    Where = Where & " AND " & DbColumns.RefDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
                End If
            Else
            End If

            Dim SQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.AccountHistoryInherit, Where, Nothing)
            Return Fill(CommandType.Text, SQL, Nothing, True)
        End Function
        Function CreateNilaiSaldoAkunReport(FromDate As Date?, Todate As Date?, Account As List(Of Account)) As DataTable
            Dim AccountNumber$ = ""
            Dim Where$
            Dim i As Integer
            If Account.Count > 0 Then
                Dim Data = From p In Account Select If(p.AccountNo, "").Replace("'", "''")
                AccountNumber = String.Join("','", Data.ToArray)
                AccountNumber = " IN ('" & AccountNumber & "') "
            Else
                Return New DataTable
            End If
            Where = " WHERE " & DbTable.AccountHistory & "." & DbColumns.AccountNo & AccountNumber
            If FromDate.HasValue Then
                Where = Where & " AND " & DbColumns.RefDate & "<='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else
            End If
            Dim SQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.AccountBalance, "", Nothing)
            i = InStr(SQL, "Group By", CompareMethod.Text)
            SQL = SQL.Insert(i - 1, Where)
            Return Fill(CommandType.Text, SQL, Nothing, True)
        End Function
        Function CreateNilaiSaldoAkunReport(FromDate As Date?, Todate As Date?, Optional Where$ = "") As DataTable
            Dim i As Integer
            If FromDate.HasValue Then
                Where = PutAndOrWhere(Where, DbColumns.RefDate & "<='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "'")
            Else
            End If
            Dim SQL As String = CrossJoinCompanyProfile(EnumSelectInheritType.AccountBalance, "", Nothing)
            i = InStr(SQL, "Group By", CompareMethod.Text)
            SQL = SQL.Insert(i - 1, Where)
            Return Fill(CommandType.Text, SQL, Nothing, True)
        End Function

        Function CreateLabaRugiBranchReport(FromDate As Date?, Todate As Date?, branch As List(Of Branch)) As DataTable
            Dim BranchNumber$ = ""
            Dim Where$
            If branch.Count > 0 Then
                Dim Data = From p In branch Select CStr(p.BranchNo).Replace("'", "''")
                BranchNumber = String.Join("','", Data.ToArray)
                BranchNumber = " IN ('" & BranchNumber & "')"
            Else
                Return New DataTable
            End If
            Dim SQL$ = ""
            Where = " WHERE " & DbTable.Sales & "." & DbColumns.BranchNo & BranchNumber
            If FromDate.HasValue Then
                Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            Else

            End If
            Select Case _COGSMethod
                Case EnumCOGSMethod.AVG
                    SQL = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiBranchQuery, "", Nothing)
                    Dim i = InStr(SQL, "Group By", CompareMethod.Text)
                    SQL = SQL.Insert(i - 1, Where)
                Case EnumCOGSMethod.FIFO, EnumCOGSMethod.LIFO
                    SQL = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoCustomerQuery, "", Nothing)
                    Dim i = InStr(SQL, ") abc", CompareMethod.Text)
                    SQL = SQL.Insert(i - 1, Where)
            End Select
            Return Fill(CommandType.Text, SQL, Nothing, True)
        End Function
        Function CreateLabaRugiCustomerReport(FromDate As Date?, Todate As Date?, Customer As List(Of Model.Customer)) As DataTable
            Dim CustomerNumber$ = ""
            Dim Where$
            If Customer.Count > 0 Then
                Dim Data = From p In Customer Select If(p.CustomerNo, "").Replace("'", "''")
                CustomerNumber = String.Join("','", Data.ToArray)
                CustomerNumber = " IN ('" & CustomerNumber & "') "
            Else
                Return New DataTable
            End If
            Dim SQL$ = ""
            Where = " WHERE " & DbTable.Sales & "." & DbColumns.CustomerNo & CustomerNumber
            If FromDate.HasValue Then
                Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
            Else

            End If
            Select Case _COGSMethod
                Case EnumCOGSMethod.AVG
                    SQL = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiCustomerQuery, "", Nothing)
                    Dim i = InStr(SQL, "Group By", CompareMethod.Text)
                    SQL = SQL.Insert(i - 1, Where)
                Case EnumCOGSMethod.FIFO, EnumCOGSMethod.LIFO
                    SQL = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoCustomerQuery, "", Nothing)
                    Dim i = InStr(SQL, ") abc", CompareMethod.Text)
                    SQL = SQL.Insert(i - 1, Where)
            End Select
            Return Fill(CommandType.Text, SQL, Nothing, True)
        End Function
        Function CreateLabaRugiBranchReport(FromDate As Date?, Todate As Date?, Optional Where$ = "") As DataTable

            Dim SQL$ = ""
            If FromDate.HasValue Then
                Where = PutAndOrWhere(Where, DbColumns.SalesDate & ">=" & "'" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
            Else

            End If
            Select Case _COGSMethod
                Case EnumCOGSMethod.AVG
                    SQL = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiBranchQuery, "", Nothing)
                    Dim i = InStr(SQL, "Group By", CompareMethod.Text)
                    SQL = SQL.Insert(i - 1, Where)
                Case EnumCOGSMethod.FIFO, EnumCOGSMethod.LIFO
                    SQL = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoCustomerQuery, "", Nothing)
                    Dim i = InStr(SQL, ") abc", CompareMethod.Text)
                    SQL = SQL.Insert(i - 1, Where)
            End Select
            Return Fill(CommandType.Text, SQL, Nothing, True)
        End Function
        Function CreateLabaRugiCustomerReport(FromDate As Date?, Todate As Date?, Optional where$ = "") As DataTable

            Dim SQL$ = ""
            If FromDate.HasValue Then
                where = PutAndOrWhere(where, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
            Else

            End If
            Select Case _COGSMethod
                Case EnumCOGSMethod.AVG
                    SQL = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiCustomerQuery, "", Nothing)
                    Dim i = InStr(SQL, "Group By", CompareMethod.Text)
                    SQL = SQL.Insert(i - 1, where)
                Case EnumCOGSMethod.FIFO, EnumCOGSMethod.LIFO
                    SQL = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoCustomerQuery, "", Nothing)
                    Dim i = InStr(SQL, ") abc", CompareMethod.Text)
                    SQL = SQL.Insert(i - 1, where)
            End Select
            Return Fill(CommandType.Text, SQL, Nothing, True)
        End Function
        Function CreateLabaRugiCustomerTypeReport(FromDate As Date?, Todate As Date?, CustomerTypes As List(Of Model.CustomerType)) As DataTable
            Dim CustomerNumber$ = ""
            Dim Where$
            If CustomerTypes.Count > 0 Then
                Dim Data = From p In CustomerTypes Select p.CustomerTypeNo
                CustomerNumber = String.Join(",", Data.ToArray)
                CustomerNumber = " IN (" & CustomerNumber & ") "
            Else
                Return New DataTable
            End If
            Dim SQL$ = ""
            Where = " WHERE " & DbTable.Customer & "." & DbColumns.CustomerTypeNo & CustomerNumber
            If FromDate.HasValue Then
                Where = Where & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' "
            Else

            End If
            Select Case _COGSMethod
                Case EnumCOGSMethod.AVG
                    SQL = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiCustomerTypeQuery, "", Nothing)
                    Dim i = InStr(SQL, "Group By", CompareMethod.Text)
                    SQL = SQL.Insert(i - 1, Where)
                Case EnumCOGSMethod.FIFO, EnumCOGSMethod.LIFO
                    SQL = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoCustomerTypeQuery, "", Nothing)
                    Dim i = InStr(SQL, ") abc", CompareMethod.Text)
                    SQL = SQL.Insert(i - 1, Where)
            End Select
            Return Fill(CommandType.Text, SQL, Nothing, True)
        End Function
        Function CreateLabaRugiCustomerTypeReport(FromDate As Date?, Todate As Date?, Optional Where$ = "") As DataTable
            Dim SQL$ = ""
            If FromDate.HasValue Then
                Where = PutAndOrWhere(Where, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' ")
            Else

            End If
            Select Case _COGSMethod
                Case EnumCOGSMethod.AVG
                    SQL = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiCustomerTypeQuery, "", Nothing)
                    Dim i = InStr(SQL, "Group By", CompareMethod.Text)
                    SQL = SQL.Insert(i - 1, Where)
                Case EnumCOGSMethod.FIFO, EnumCOGSMethod.LIFO
                    SQL = CrossJoinCompanyProfile(EnumSelectInheritType.LabaRugiFifoCustomerTypeQuery, "", Nothing)
                    Dim i = InStr(SQL, ") abc", CompareMethod.Text)
                    SQL = SQL.Insert(i - 1, Where)
            End Select
            Return Fill(CommandType.Text, SQL, Nothing, True)
        End Function
#End Region

    End Class
End Namespace
