' Computes a commission for one salesman over an optional date range and returns one
' SalesmanCommission record per row of that salesman's sales. It loads the sales rows, then fills
' several aggregate totals from the cost-of-goods, payment and down-payment queries. Each
' aggregate is substituted into a user-defined text formula that a CalcEngine instance evaluates.
' When the salesman has children, a second formula is built from the same totals for the whole
' group and added to each row's result. The shared ItemParentCategoryValue object carries the
' current row's category into formula evaluation.
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports System.Data.Common
Imports IxroRel.WinFormMVP
Imports System.Data.SqlClient
Imports Microsoft.SqlServer
Imports Microsoft.SqlServer.Management
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Xml.Serialization

Imports CalcEngine
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    ''' <summary>
    ''' The result is built in stages. The aggregate totals are computed once before the loop, and
    ''' each row of the sales table then gets its own formula evaluation. It returns an empty list
    ''' when no sales match or when no commission formula is configured.
    ''' </summary>
    Public Function CalculateSalesmanCommission(ByVal Salesman As Salesman, ByVal FromDate As Date?, ByVal ToDate As Date?) As List(Of SalesmanCommission)
        'Note*********: Query ini kemungkinan akan dijalankan sekaligus menjalankan searching.
        'Jika ini dijalankan berbarengan dengan searching, maka tidak perlu ditampilkan satu per satu, yang diinclude adalah total pendapatan, total pembayaran, total dp dalam periode tsb dan salesmannya.
        Dim CategoryNo As Integer?
        Dim ds As New DataTable
        ' This single instance is reused by every row and by both engines, so its
        ' ProductCategoryNo always holds the value last set inside the loop.
        Dim iai As New ItemParentCategoryValue(Me)
        ' Apostrophes in the salesman number are doubled so that it stays inside the SQL string
        ' literal. A Nothing number becomes an empty string, so the filter then compares against
        ' ''.
        Dim FilterSales As String = " WHERE " & DbTable.Sales & "." & DbColumns.SalesmanNo & "='" & If(Salesman.SalesmanNo, "").Replace("'", "''") & "'"
        If FromDate IsNot Nothing Then
            ' Both bounds are inclusive. ToDate.Value is read whenever FromDate has a value, so
            ' callers must supply both dates or neither. This sales filter uses the fixed
            ' yyyy-MM-dd format, while the later filters use MySettings.InternationalDateFormat.
            FilterSales &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.SalesDate & "<='" & ToDate.Value.ToString("yyyy-MM-dd") & "'"
        Else

        End If
        ' Each row returned here becomes exactly one SalesmanCommission entry in the loop below.
        ' The row must carry the ProductID, CategoryNo, TotalQty, Total, LevelNo, SalesNo,
        ' SalesID, SalesDate, CustomerID and CustomerName columns.
        ds = SelectInherit(EnumSelectInheritType.SalesmanCommission, FilterSales, False)
        'join dengan tabel cashmemo sampai modul pembayaran sales.
        'Contoh Hitung commission dengan formula SalesBeforePPN/1.1*0.05
        If ds.Rows.Count = 0 Then Return New List(Of SalesmanCommission)
        Dim SalesNoIn = (From row In ds.AsEnumerable() Select row.Item(DbColumns.SalesNo).ToString().Replace("'", "''"))
        ' The separator plus the surrounding (' and ') added later form an IN list. For example,
        ' sales A1 and B2 give A1','B2, which becomes IN ('A1','B2').
        Dim SalesNoString As String = String.Join("','", SalesNoIn.ToArray())
        Dim FilterFrom As String = ""
        If FromDate IsNot Nothing Then
            ' This date-only filter is the only condition added to the cost-of-goods query, so the
            ' profit rows are not limited to this salesman's sales.
            FilterFrom = " WHERE " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        End If
        Dim query As String = ""
        ' The template depends on the configured COGS method. The average template takes its
        ' filter in the middle, and the FIFO/LIFO template takes it at the end.
        If Me._COGSMethod = EnumCOGSMethod.AVG Then
            query = Me.GetXMLQuery(EnumSelectInheritType.REPORT_COGS_AVERAGE, False, CategoryNo)
            ' InStr is 1-based and matches case-insensitively. If "Group By" starts at character
            ' 41, StrLoc is 41 and Insert at index 40 places the WHERE clause directly before it.
            ' The template must contain "Group By", because a result of 0 would make Insert
            ' receive -1 and throw.
            Dim StrLoc As Integer = InStr(query, "Group By", CompareMethod.Text)
            query = query.Insert(StrLoc - 1, FilterFrom)
        ElseIf Me._COGSMethod = EnumCOGSMethod.FIFO Or Me._COGSMethod = EnumCOGSMethod.LIFO Then
            query = Me.GetXMLQuery(EnumSelectInheritType.REPORT_COGS_FIFO_LIFO, False, CategoryNo)
            ' The FIFO/LIFO template is extended by plain appending, so the text must end where a
            ' WHERE clause can follow.
            query &= FilterFrom
        End If
        ' The variable is cleared so that the payment filter below starts fresh.
        FilterFrom = ""
        Dim dsLabaRugi As DataTable
        Dim dsFaktur As DataTable
        Dim dsDP As DataTable
        ' dsLabaRugi serves two uses. Its LabaRugi column is summed for TotalLabaRugi, and its
        ' rows are looked up by SalesNo for the per-invoice profit inside the loop.
        dsLabaRugi = Fill(CommandType.Text, query, Nothing, True)

        ' GrandTotal sums Total over every sales row. Rows with Totals 100 and 250 give 350, and
        ' that same value is substituted into every row's formula.
        Dim GrandTotal As Decimal = ds.Compute("SUM(" & DbColumns.Total & ")", "")
        Dim TotalLabaRugi As Decimal = dsLabaRugi.Compute("SUM(" & DbColumns.LabaRugi & ")", "")
        Dim TotalPembayaran As Decimal = 0
        Dim JumlahPembayaranSettle As Decimal = 0
        Dim TotalFakturLunas As Decimal = 0

        query = Me.GetXMLQuery(EnumSelectInheritType.REPORT_SALES_TOTAL_PAYMENT, False, CategoryNo)
        ' Only payment lines with a positive Amount for the salesman's sales are loaded.
        FilterFrom = " where " & DbTable.CustomerPaymentDetail & "." & DbColumns.SalesNo & " IN ('" & SalesNoString & "') AND " & DbTable.CustomerPaymentDetail & "." & DbColumns.Amount & " > 0"
        If FromDate IsNot Nothing Then
            FilterFrom &= " AND " & DbColumns.CustomerPaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CustomerPaymentDate & " <=' " & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        Else
        End If
        query &= FilterFrom
        dsFaktur = Fill(CommandType.Text, query, Nothing, True)
        If dsFaktur.Rows.Count > 0 Then
            ' This sum is safe to read without a guard only because the table has rows and the SQL
            ' filter already excludes non-positive amounts.
            TotalPembayaran = dsFaktur.Compute("SUM(" & DbColumns.Amount & ")", "")
            ' A payment counts as settled when ReconciledDate is set and IsChequeVoid is present
            ' and false. Compute returns DBNull when no row matches, so each filtered sum is
            ' checked before assignment.
            If Not IsDBNull(dsFaktur.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = FALSE ")) Then
                JumlahPembayaranSettle = dsFaktur.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = FALSE ")
            End If
            ' MustPay at or below zero marks invoices that no longer owe anything. Their payment
            ' amounts are summed into TotalFakturLunas.
            If Not IsDBNull(dsFaktur.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.MustPay & " <= 0 ")) Then
                TotalFakturLunas = dsFaktur.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.MustPay & " <= 0 ")
            End If
        End If

        ' The sales list is rebuilt from payment rows, so the down-payment query only looks at
        ' sales that received a payment. A sale with several payments appears several times, which
        ' an IN list tolerates.
        SalesNoIn = (From row In dsFaktur.AsEnumerable() Select row.Item(DbColumns.SalesNo).ToString().Replace("'", "''"))
        SalesNoString = String.Join("','", SalesNoIn.ToArray())

        FilterFrom = ""


        query = Me.GetXMLQuery(EnumSelectInheritType.REPORT_SALES_DETAIL_PAYMENT_DP, False, CategoryNo)
        ' Only down-payment usages with DPUsed above zero, limited to the paid sales and the
        ' payment date range, are loaded.
        FilterFrom = " where " & DbTable.CustomerPaymentDP & "." & DbColumns.SalesNo & " IN ('" & SalesNoString & "') AND " & DbTable.CustomerPaymentDP & "." & DbColumns.DPUsed & " > 0"
        If FromDate IsNot Nothing Then
            FilterFrom &= " AND " & DbColumns.CustomerPaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CustomerPaymentDate & " <=' " & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "' "
        Else
        End If

        query &= FilterFrom
        dsDP = Fill(CommandType.Text, query, Nothing, True)
        Dim JumlahDP As Decimal = 0
        Dim JumlahPembayaranDPSettle As Decimal = 0
        If dsDP.Rows.Count > 0 Then
            ' Both DP sums stay 0 when there are no DP rows or when no row matches the settled
            ' filter.
            If Not IsDBNull(dsDP.Compute("SUM(" & DbColumns.DPUsed & ")", "")) Then
                JumlahDP = dsDP.Compute("SUM(" & DbColumns.DPUsed & ")", "")
            End If
            If Not IsDBNull(dsDP.Compute("SUM(" & DbColumns.DPUsed & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = FALSE ")) Then
                JumlahPembayaranDPSettle = dsDP.Compute("SUM(" & DbColumns.DPUsed & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = FALSE ")

            End If
        End If

        Dim CommissionFormula As String = ""
        ' The salesman's own formula takes precedence, then the default setting. If neither flag
        ' is set the formula stays empty, and the method returns an empty list even though the
        ' queries above have already run.
        If Salesman.UseFormula Then
            CommissionFormula = Salesman.CommissionFormula
        ElseIf Salesman.UseDefaultFormula Then
            CommissionFormula = GetSetting(EnumSettings.DefaultSalesmanCommissionFormula)
        Else

        End If
        If CommissionFormula.Trim = "" Then Return New List(Of SalesmanCommission)
        Dim Commission As Decimal = 0
        Dim ls As New List(Of SalesmanCommission)
        ' The company profile is read once and stamped onto every result record.
        Dim CompanyName As String = Me._TheCompanyProfile.CompanyName
        Dim CompanyAddress As String = Me._TheCompanyProfile.Address
        Dim CompanyWebsite As String = Me._TheCompanyProfile.WebAddress
        Dim CompanyEmail As String = Me._TheCompanyProfile.Email
        Dim CompanyPhone As String = Me._TheCompanyProfile.FirstPhoneNumber
        Dim CompanyFax As String = Me._TheCompanyProfile.FirstFaxNumber
        Dim CompanyNPWP As String = Me._TheCompanyProfile.NPWP
        For i = 0 To ds.Rows.Count - 1
            ' A new engine is created per row, so function registrations never carry over between
            ' rows.
            Dim engine As New CalcEngine.CalcEngine
            Dim cfNow As String = CommissionFormula
            ' The aggregate placeholders get the same values on every row. Only the item
            ' placeholders that follow change with the row.
            cfNow = ReplaceFormula(cfNow, FormulaFunctionName.GrandTotal, GrandTotal)
            cfNow = ReplaceFormula(cfNow, FormulaFunctionName.TotalLabaRugi, TotalLabaRugi)

            ' ProductID is wrapped in double quotes so that the engine reads it as a string
            ' literal rather than a name or number.
            cfNow = ReplaceFormula(cfNow, FormulaFunctionName.ItemNo, """" & ds.Rows(i)(DbColumns.ProductID).ToString() & """")
            cfNow = ReplaceFormula(cfNow, FormulaFunctionName.ItemCategoryNo, ds.Rows(i)(DbColumns.CategoryNo).ToString())
            cfNow = ReplaceFormula(cfNow, FormulaFunctionName.ItemQty, ds.Rows(i)(DbColumns.TotalQty).ToString())
            cfNow = ReplaceFormula(cfNow, FormulaFunctionName.ItemTotal, ds.Rows(i)(DbColumns.Total).ToString())
            cfNow = ReplaceFormula(cfNow, FormulaFunctionName.JumlahPembayaran, TotalPembayaran)
            cfNow = ReplaceFormula(cfNow, FormulaFunctionName.TotalPembayaranSettle, JumlahPembayaranSettle)
            cfNow = ReplaceFormula(cfNow, FormulaFunctionName.TotalFakturLunas, TotalFakturLunas)
            cfNow = ReplaceFormula(cfNow, FormulaFunctionName.TotalDPSettle, JumlahPembayaranDPSettle)
            cfNow = ReplaceFormula(cfNow, FormulaFunctionName.JumlahDP, JumlahDP)

            If ds.Rows(i)(DbColumns.LevelNo).ToString <> "" Or ds.Rows(i)(DbColumns.LevelNo) IsNot Nothing Then
                cfNow = ReplaceFormula(cfNow, FormulaFunctionName.SalesmanLevelNo, ds.Rows(i)(DbColumns.LevelNo).ToString)
            Else
                cfNow = ReplaceFormula(cfNow, FormulaFunctionName.SalesmanLevelNo, 0)
            End If

            ' A blank category becomes 0, so ItemParentCategoryIn evaluates against category 0 for
            ' uncategorised rows.
            If ds.Rows(i)(DbColumns.CategoryNo).ToString().Trim() = "" Then
                iai.ProductCategoryNo = 0
            Else
                iai.ProductCategoryNo = ds.Rows(i)(DbColumns.CategoryNo)
            End If

            ' The registered function is a delegate to iai, so iai.ProductCategoryNo must be set
            ' for the current row before the formula is evaluated. It is registered on this row's
            ' engine, which evaluates the formula.
            engine.RegisterFunction(FormulaFunctionName.ItemParentCategoryIn.Replace("()", ""), 0, 10, AddressOf iai.ItemParentCategoryIn)

            ' Only the first profit row with the same SalesNo is used. If no row matches, the
            ' LabaRugiPerFaktur placeholder is not substituted before evaluation.
            Dim drTmpArray As DataRow() = dsLabaRugi.Select(DbColumns.SalesNo & "='" & ds.Rows(i)(DbColumns.SalesNo).ToString & "'")
            If drTmpArray.Length > 0 Then
                cfNow = ReplaceFormula(cfNow, FormulaFunctionName.LabaRugiPerFaktur, CType(drTmpArray(0).Item(DbColumns.LabaRugi), Decimal))
            End If
            drTmpArray = Nothing
            ' The engine returns an Object, which is converted with CDec. A formula that yields a
            ' non-numeric value would fail here.
            Dim CalcCommission = engine.Evaluate(cfNow)
            Commission += CDec(CalcCommission)
            ' The override commission stays 0 unless the child block below computes it.
            Dim CalcORCommission As Object = 0

            ' The group calculation runs only for salesmen with children. None of it depends on
            ' row i, so the same queries and totals are repeated for every row.
            If Salesman.TotalChild > 0 Then
                Dim ChildTotalPendapatan As Decimal = 0
                Dim CalcChildPembayaranSettle As Decimal = 0
                Dim CalcChildTotalFakturLunas As Decimal = 0
                Dim CalcChildJumlahPembayaranSettle As Decimal = 0
                Dim ChildTotalPembayaran As Decimal = 0
                Dim CalcChildTotalDP As Decimal = 0
                Dim JumlahDPSettle As Decimal = 0
                Dim JumlahPembayaranDPSettleBr As Decimal = 0
                Dim JumlahPembayaranDP As Decimal = 0
                Dim ChildTotalFakturLunasAll As Decimal = 0
                Dim ChildJumlahDP As Decimal = 0
                Dim ChildJumlahPembayaranDPSettle As Decimal = 0
                Dim ListSalesmanNeedCalculateChild = New List(Of Salesman)
                ' The list starts with the salesman itself before being handed to
                ' getparentchildsalesman. It therefore has at least one entry, and the Count check
                ' always passes.
                ListSalesmanNeedCalculateChild.Add(Salesman)
                getparentchildsalesman(Salesman, ListSalesmanNeedCalculateChild)
                If ListSalesmanNeedCalculateChild.Count > 0 Then
                    Dim SalesmanNoIn2 = (From row In ListSalesmanNeedCalculateChild Select If(row.SalesmanNo, "").Replace("'", "''"))
                    Dim SalesmanNoString2 As String = String.Join("','", SalesmanNoIn2.ToArray())
                    ' FilterSales is overwritten here. Its first use at the top of the method is
                    ' already complete, so the earlier result is unaffected.
                    FilterSales = " WHERE " & DbTable.Sales & "." & DbColumns.SalesmanNo & " IN('" & SalesmanNoString2 & "')"
                    If FromDate IsNot Nothing Then
                        FilterSales &= " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.SalesDate & "<='" & ToDate.Value.ToString("yyyy-MM-dd") & "'"
                    Else

                    End If
                    ' dsClosing holds the sales of the whole group, including the salesman's own.
                    Dim dsClosing As DataTable = SelectInherit(EnumSelectInheritType.SalesmanCommission, FilterSales, False)
                    Dim SalesNoInClosing = (From row In dsClosing.AsEnumerable() Select row.Item(DbColumns.SalesNo).ToString().Replace("'", "''"))
                    ' SalesmanNoString2 is reused to hold the group's sales numbers, not salesman
                    ' numbers, for the payment query.
                    SalesmanNoString2 = String.Join("','", SalesNoInClosing.ToArray())
                    ' When the group has no sales, every child total below stays 0.
                    If dsClosing.Rows.Count > 0 Then
                        ' If the salesman's own sales total 100 and one child's total 300,
                        ' ChildTotalPendapatan is 400 and JumlahDPSettle, which excludes the
                        ' salesman, is 300.
                        ChildTotalPendapatan = dsClosing.Compute("SUM(" & DbColumns.Total & ")", "")

                        If Not IsDBNull(dsClosing.Compute("SUM(" & DbColumns.Total & ")", DbColumns.SalesmanNo & " <> '" & Salesman.SalesmanNo & "'")) Then
                            JumlahDPSettle = dsClosing.Compute("SUM(" & DbColumns.Total & ")", DbColumns.SalesmanNo & " <> '" & Salesman.SalesmanNo & "'")
                        End If
                        ' The same payment template as before is used, now over the group's sales.
                        query = Me.GetXMLQuery(EnumSelectInheritType.REPORT_SALES_TOTAL_PAYMENT, False, CategoryNo)
                        FilterFrom = " where " & DbTable.CustomerPaymentDetail & "." & DbColumns.SalesNo & " IN ('" & SalesmanNoString2 & "') AND " & DbTable.CustomerPaymentDetail & "." & DbColumns.Amount & " > 0"
                        If FromDate IsNot Nothing Then
                            FilterFrom &= " AND " & DbColumns.CustomerPaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CustomerPaymentDate & " <=' " & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "' "
                        Else
                        End If
                        query &= FilterFrom
                        Dim dsFaktur2 = Fill(CommandType.Text, query, Nothing, True)
                        If dsFaktur2.Rows.Count > 0 Then
                            ' The sums with a SalesmanNo <> filter hold amounts from the other
                            ' group members only. The sums without it cover the whole group.
                            If Not IsDBNull(dsFaktur2.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.SalesmanNo & " <> '" & Salesman.SalesmanNo & "'")) Then
                                ChildTotalPembayaran = dsFaktur2.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.SalesmanNo & " <> '" & Salesman.SalesmanNo & "'")
                            End If


                            If Not IsDBNull(dsFaktur2.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = False AND " & DbColumns.SalesmanNo.Trim & " <> '" & Salesman.SalesmanNo & "'")) Then
                                CalcChildJumlahPembayaranSettle = dsFaktur2.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = FALSE  AND " & DbColumns.SalesmanNo.Trim & " <> '" & Salesman.SalesmanNo & "'")

                            End If

                            If Not IsDBNull(dsFaktur2.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.MustPay & " <= 0 AND " & DbColumns.SalesmanNo.Trim & " <> '" & Salesman.SalesmanNo & "'")) Then
                                CalcChildTotalFakturLunas = dsFaktur2.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.MustPay & " <= 0 AND " & DbColumns.SalesmanNo.Trim & " <> '" & Salesman.SalesmanNo & "'")
                            End If

                            ' JumlahPembayaranDPSettleBr holds every positive payment amount
                            ' across the group.
                            If Not IsDBNull(dsFaktur2.Compute("SUM(" & DbColumns.Amount & ")", "")) Then
                                JumlahPembayaranDPSettleBr = dsFaktur2.Compute("SUM(" & DbColumns.Amount & ")", "")

                            End If

                            If Not IsDBNull(dsFaktur2.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = False ")) Then
                                JumlahPembayaranDP = dsFaktur2.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = FALSE")

                            End If

                            If Not IsDBNull(dsFaktur2.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.MustPay & " <= 0")) Then
                                ChildTotalFakturLunasAll = dsFaktur2.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.MustPay & " <= 0")

                            End If
                        End If

                        ' As in the single-salesman path, the DP query is limited to the group
                        ' sales that received payments.
                        Dim SalesNoInClosingNoSelfSale = (From row In dsFaktur2.AsEnumerable() Select row.Item(DbColumns.SalesNo).ToString().Replace("'", "''"))
                        SalesmanNoString2 = String.Join("','", SalesNoInClosingNoSelfSale.ToArray())


                        FilterFrom = ""

                        query = Me.GetXMLQuery(EnumSelectInheritType.REPORT_SALES_DETAIL_PAYMENT_DP, False, CategoryNo)
                        ' The DP filter mirrors the earlier one but runs over the group's paid
                        ' sales.
                        FilterFrom = " where " & DbTable.CustomerPaymentDP & "." & DbColumns.SalesNo & " IN ('" & SalesmanNoString2 & "') AND " & DbTable.CustomerPaymentDP & "." & DbColumns.DPUsed & " > 0"
                        If FromDate IsNot Nothing Then
                            FilterFrom &= " AND " & DbColumns.CustomerPaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CustomerPaymentDate & " <=' " & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "' "
                        Else
                        End If
                        query &= FilterFrom
                        Dim dsDPChild = Fill(CommandType.Text, query, Nothing, True)
                        If dsDPChild.Rows.Count > 0 Then

                            ' This sum and the next settled sum exclude the salesman's own rows.
                            ' ChildJumlahDP and ChildJumlahPembayaranDPSettle cover the whole
                            ' group.
                            If Not IsDBNull(dsDPChild.Compute("SUM(" & DbColumns.DPUsed & ")", DbColumns.SalesmanNo & " <> '" & Salesman.SalesmanNo & "'")) Then
                                CalcChildTotalDP = dsDPChild.Compute("SUM(" & DbColumns.DPUsed & ")", DbColumns.SalesmanNo & " <> '" & Salesman.SalesmanNo & "'")
                            End If


                            If Not IsDBNull(dsDPChild.Compute("SUM(" & DbColumns.DPUsed & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = FALSE  AND " & DbColumns.SalesmanNo & " <> '" & Salesman.SalesmanNo & "'")) Then
                                CalcChildPembayaranSettle = dsDPChild.Compute("SUM(" & DbColumns.DPUsed & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = FALSE AND " & DbColumns.SalesmanNo & " <> '" & Salesman.SalesmanNo & "'")

                            End If

                            ' Null must paid berhubungan dengan encashed dp, dibuat rumus baru.

                            If Not IsDBNull(dsDPChild.Compute("SUM(" & DbColumns.DPUsed & ")", "")) Then
                                ChildJumlahDP = dsDPChild.Compute("SUM(" & DbColumns.DPUsed & ")", "")
                            End If

                            If Not IsDBNull(dsDPChild.Compute("SUM(" & DbColumns.DPUsed & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = FALSE ")) Then

                                ChildJumlahPembayaranDPSettle = dsDPChild.Compute("SUM(" & DbColumns.DPUsed & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = FALSE ")
                            End If

                        End If

                    End If
                    Dim ORCommissionFormula As String = ""
                    ' Any salesman without the flag falls back to the default override formula
                    ' from settings.
                    If Salesman.UseORFormula Then
                        ORCommissionFormula = Salesman.ORFormula
                    ElseIf Salesman.UseORFormula = False Then
                        ORCommissionFormula = GetSetting(EnumSettings.DefaultSalesmanCommissionORFormula)
                    End If
                    ' An empty override formula adds nothing to the row's commission.
                    If ORCommissionFormula.Trim = "" Then
                        CalcORCommission = 0
                    Else
                        Dim engineOR As New CalcEngine.CalcEngine
                        Dim cfNowOR As String = ORCommissionFormula
                        ' In the override formula, GrandTotal means the group total including the
                        ' salesman. TotalLabaRugi and the per-row item values are the same ones
                        ' used by the main formula.
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.GrandTotal, ChildTotalPendapatan)
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.TotalLabaRugi, TotalLabaRugi)

                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.ItemNo, """" & ds.Rows(i)(DbColumns.ProductID).ToString() & """")
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.ItemCategoryNo, ds.Rows(i)(DbColumns.CategoryNo).ToString())
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.ItemQty, ds.Rows(i)(DbColumns.TotalQty).ToString())
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.ItemTotal, ds.Rows(i)(DbColumns.Total).ToString())
                        ' The payment and DP placeholders are filled with group-wide sums, not the
                        ' salesman-only sums used above.
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.JumlahPembayaran, JumlahPembayaranDPSettleBr)
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.TotalPembayaranSettle, JumlahPembayaranDP)
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.TotalFakturLunas, ChildTotalFakturLunasAll)
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.TotalDPSettle, ChildJumlahPembayaranDPSettle)
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.JumlahDP, ChildJumlahDP)

                        ' ChildGrandTotal and the placeholders ending in Anak get the sums that
                        ' exclude the salesman's own rows.
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.ChildGrandTotal, JumlahDPSettle)
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.JumlahPembayaranAnak, ChildTotalPembayaran)

                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.TotalDariPembayaranSettleAnak, CalcChildJumlahPembayaranSettle)
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.TotalDariFakturLunasAnak, CalcChildTotalFakturLunas)
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.JumlahDariDPAnak, CalcChildTotalDP)
                        cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.TotalDariDPSettleAnak, CalcChildPembayaranSettle)

                        If ds.Rows(i)(DbColumns.LevelNo).ToString <> "" Or ds.Rows(i)(DbColumns.LevelNo) IsNot Nothing Then
                            cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.SalesmanLevelNo, ds.Rows(i)(DbColumns.LevelNo).ToString)
                        Else
                            cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.SalesmanLevelNo, 0)
                        End If

                        ' The category is set again so that ItemParentCategoryIn on engineOR sees
                        ' the current row.
                        If ds.Rows(i)(DbColumns.CategoryNo).ToString().Trim() = "" Then
                            iai.ProductCategoryNo = 0
                        Else
                            iai.ProductCategoryNo = ds.Rows(i)(DbColumns.CategoryNo)
                        End If

                        ' The function is registered on the override engine as well, because
                        ' registrations made on the main engine do not carry over.
                        engineOR.RegisterFunction(FormulaFunctionName.ItemParentCategoryIn.Replace("()", ""), 0, 10, AddressOf iai.ItemParentCategoryIn)

                        Dim drTmpArrayOR As DataRow() = dsLabaRugi.Select(DbColumns.SalesNo & "='" & ds.Rows(i)(DbColumns.SalesNo).ToString & "'")
                        If drTmpArrayOR.Length > 0 Then
                            cfNowOR = ReplaceFormula(cfNowOR, FormulaFunctionName.LabaRugiPerFaktur, CType(drTmpArrayOR(0).Item(DbColumns.LabaRugi), Decimal))
                        End If
                        drTmpArrayOR = Nothing
                        ' The override result stays an Object here and is converted only when it
                        ' is added.
                        CalcORCommission = engineOR.Evaluate(cfNowOR)
                    End If
                End If

            End If
            ' Each row's commission is the main formula result plus the override result, which is
            ' 0 when there are no children or no override formula.
            CalcCommission = CDec(CalcCommission) + CDec(CalcORCommission)
            ' Each record pairs the salesman's identity with the row's sale and customer details
            ' and the company profile.
            Dim SalesCom As New SalesmanCommission
            SalesCom.SalesmanNo = Salesman.SalesmanNo
            SalesCom.SalesmanID = Salesman.SalesmanID
            SalesCom.SalesmanName = Salesman.SalesmanName
            SalesCom.SalesNo = ds.Rows(i)(DbColumns.SalesNo).ToString
            SalesCom.SalesID = ds.Rows(i)(DbColumns.SalesID).ToString
            SalesCom.SalesDate = ds.Rows(i)(DbColumns.SalesDate)
            SalesCom.CustomerID = ds.Rows(i)(DbColumns.CustomerID).ToString
            SalesCom.CustomerName = ds.Rows(i)(DbColumns.CustomerName).ToString
            SalesCom.Commission = CalcCommission
            SalesCom.CompanyAddress = CompanyAddress
            SalesCom.CompanyEmail = CompanyEmail
            SalesCom.CompanyName = CompanyName
            SalesCom.CompanyPhone = CompanyPhone
            SalesCom.CompanyWebsite = CompanyWebsite
            SalesCom.CompanyNPWP = CompanyNPWP
            SalesCom.CompanyFax = CompanyFax

            ls.Add(SalesCom)
        Next

        ' The list has one entry per sales row, in the order SelectInherit returned them.
        Return ls
    End Function
End Class
End Namespace
