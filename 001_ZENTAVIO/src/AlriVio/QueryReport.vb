' Builds data for two reports. The first reads used vouchers through a LINQ data context inside a
' transaction scope, optionally filtered by expiry date, and pairs each voucher with company
' profile data. The second turns a list of salesmen into a parameterized IN filter and hands it to
' CrossJoinCompanyProfile, then fills a DataTable. The first relies on the class's connection,
' transaction, scope option, isolation level and timeout fields.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP.SQLHelper
Imports IxroRel.AdoNetOOP.SQLHelper.SQLParam
Imports IxroRel.FunctionHelper
Imports System.Data.Common
Imports System.Runtime.CompilerServices
Imports System.Transactions
Imports ZENTAVIO.AlriVio.ExtendedProperty


Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Report Phase"

    Public Function CreateVoucherTerpakaiReport(FromDate As Date?, Todate As Date?) As List(Of PrintVoucher)
        Dim li As List(Of PrintVoucher) = Nothing
        Using context As New BisDataContext(_SQLCon)
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                context.ObjectTrackingEnabled = False
                context.Transaction = _Transac

                context.CommandTimeout = _TimeOut

                If FromDate.HasValue Then
                    ' The second From has no join condition, so each voucher repeats once per
                    ' company profile row; for example, 3 vouchers and 1 profile give 3 records.
                    ' Dates are compared with .Date, so time of day is ignored and both bounds are
                    ' inclusive.
                    li = (From p In context.Vouchers Where p.IsUsed = True AndAlso p.ExpiredDate.HasValue AndAlso p.ExpiredDate.Value.Date >= FromDate.Value.Date AndAlso p.ExpiredDate.Value.Date <= Todate.Value.Date
                          From h In context.CompanyProfiles Select New PrintVoucher With {
                              .Amount = If(p.Amount.HasValue, p.Amount.Value, 0D),
                              .ExpiredDate = p.ExpiredDate.Value.ToString,
                              .VoucherId = p.VoucherID,
                              .CompanyAddress = h.Address,
                              .CompanyEmail = h.Email,
                              .CompanyFax = h.FirstFaxNumber,
                              .CompanyName = h.CompanyName,
                              .CompanyNPWP = h.NPWP,
                              .CompanyPhone = h.FirstPhoneNumber,
                              .CompanyWebsite = h.WebAddress
                          }).ToList
                Else
                    ' Without a start date, every used voucher is returned, and a missing expiry
                    ' date becomes an empty string.
                    li = (From p In context.Vouchers Where p.IsUsed = True
                          From h In context.CompanyProfiles Select New PrintVoucher With {
                              .Amount = If(p.Amount.HasValue, p.Amount.Value, 0D),
                              .ExpiredDate = If(p.ExpiredDate.HasValue, p.ExpiredDate.Value.ToString, ""),
                              .VoucherId = p.VoucherID,
                              .CompanyAddress = h.Address,
                              .CompanyEmail = h.Email,
                              .CompanyFax = h.FirstFaxNumber,
                              .CompanyName = h.CompanyName,
                              .CompanyNPWP = h.NPWP,
                              .CompanyPhone = h.FirstPhoneNumber,
                              .CompanyWebsite = h.WebAddress
                          }).ToList
                End If

                ' Complete marks the scope as successful; leaving the Using without it would abort
                ' the transaction.
                scope.Complete()
            End Using
            context.Dispose()
        End Using
        Return li
    End Function
    Public Function CreateKomisiSalesmanReport(Salesman As List(Of ZENTAVIO.Salesman)) As DataTable
        Dim param = ""
        Dim parameters As New List(Of DbParameter)
        If Salesman.Count > 0 Then
            Dim ListSalesmanOfKomisiNo = (From n In Salesman Select n.SalesmanNo)
            Dim parameterNames As New List(Of String)
            For Each salesmanNo In ListSalesmanOfKomisiNo
                ' Names come from the running parameter count. Two salesmen give @SalesmanNo0 and
                ' @SalesmanNo1, so the filter becomes " IN (@SalesmanNo0,@SalesmanNo1)".
                Dim parameterName = "@SalesmanNo" & parameters.Count
                parameterNames.Add(parameterName)
                ' A Nothing salesman number is bound as an empty string.
                parameters.Add(New SqlParameter(parameterName, If(salesmanNo, "")))
            Next
            param = String.Join(",", parameterNames.ToArray())
            param = " IN (" & param & ")"

        Else
            ' An empty salesman list returns an empty table without querying.
            Return New DataTable
        End If
        ' Only parameter names go into the SQL text; the salesman numbers travel as parameters.
        Dim strcmd = " WHERE " & DbTable.Salesman & "." & DbColumns.SalesmanNo & param

        Dim query = CrossJoinCompanyProfile(EnumSelectInheritType.LaporanKomisiSalesman, strcmd, Nothing)
        Return Fill(CommandType.Text, query, parameters.ToArray(), True)
    End Function



#End Region

End Class
End Namespace
