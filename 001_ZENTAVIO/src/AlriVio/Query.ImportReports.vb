' Builds printable report rows from imported account data as a list of group headers, account
' lines and total rows, plus a month-by-month table. CreateLabaRugiImport and
' CreateNeracaSaldoImport alternate CreateGroup calls for headers and totals with
' GetAccount…Import helpers for the account lines between them. Every call shares one list and a
' running decimal that is read back as the section total. Calls must stay in report order because
' every row is appended to the same list. CreateNeracaMultiPeriod runs CreateNeracaSaldo2 once for
' the whole range and once per month, then aligns each month's rows with the full account list to
' fill one column per month.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.Resources


Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Create Report"
    ''' <summary>
    ''' Sections are built in order: currTotal holds the current section's sum and is reset after
    ''' it, while grandTotal carries the running result; e.g. 'Pendapatan' 1000 and COGS 400 give
    ''' 600 on row 5, then each later section total is added as returned.
    ''' </summary>
    Public Function CreateLabaRugiImport(ByVal StartDate As Date, ByVal EndDate As Date, BranchNo As Integer) As List(Of PrintAccount)
        Dim list As New List(Of PrintAccount)
        Dim currTotal As Decimal = 0D
        Dim grandTotal As Decimal = 0D

        'start creating all groups
        '1.Pendapatan
        CreateGroup(1, 1, "Pendapatan", StartDate, EndDate, 0, list, False, "")
        GetAccountLRImport(1, 2, StartDate, EndDate, EnumAccountType.Pendapatan, list, currTotal, BranchNo, True)
        CreateGroup(2, 1, "Jumlah Pendapatan", StartDate, EndDate, currTotal, list, True, "")
        grandTotal += currTotal
        currTotal = 0

        'cost of good sold
        CreateGroup(3, 1, "Cost Of Goods Sold", StartDate, EndDate, 0, list, False, "Penjualan Bersih")
        GetAccountLRImport(3, 2, StartDate, EndDate, EnumAccountType.HPP, list, currTotal, BranchNo, False)
        CreateGroup(4, 1, "Total Cost Of Goods Sold", StartDate, EndDate, currTotal, list, True, "")
        ' COGS is the only section subtracted; every other section total is added with whatever
        ' sign the helper leaves in currTotal.
        grandTotal -= currTotal

        currTotal = 0
        CreateGroup(5, 1, "Laba Kotor", StartDate, EndDate, grandTotal, list, True, "")

        CreateGroup(6, 1, "Biaya Operasional", StartDate, EndDate, 0, list, False, "")
        GetAccountLRImport(6, 2, StartDate, EndDate, EnumAccountType.Beban, list, currTotal, BranchNo, True)
        CreateGroup(7, 1, "Total Biaya Operasional", StartDate, EndDate, currTotal, list, True, "")

        grandTotal += currTotal
        currTotal = 0
        CreateGroup(8, 1, "Pendapatan Operasional", StartDate, EndDate, grandTotal, list, True, "")
        ' Snapshot of the running result before the other-income sections, so row 14 can show only
        ' their net: 600 here and 650 after both sections gives 50 on row 14.
        Dim operasionalTotal As Decimal = grandTotal
        CreateGroup(9, 1, "Pendapatan Dan Biaya Lain", StartDate, EndDate, 0, list, False, "")
        CreateGroup(10, 2, "Pendapatan Lain Lain", StartDate, EndDate, 0, list, False, "")
        GetAccountLRImport(10, 3, StartDate, EndDate, EnumAccountType.PendapatanLainLain, list, currTotal, BranchNo, True)
        CreateGroup(11, 2, "Total Pendapatan Lain Lain", StartDate, EndDate, currTotal, list, True, "")

        grandTotal += currTotal
        currTotal = 0
        CreateGroup(12, 2, "Pengeluaran Lain Lain", StartDate, EndDate, 0, list, False, "")
        GetAccountLRImport(12, 3, StartDate, EndDate, EnumAccountType.BebanLainLain, list, currTotal, BranchNo, True)
        CreateGroup(13, 2, "Total Pengeluaran Lain Lain", StartDate, EndDate, currTotal, list, True, "")
        grandTotal += currTotal
        currTotal = 0

        CreateGroup(14, 1, "Total Pendapatan dan Pengeluaran Lain Lain", StartDate, EndDate, grandTotal - operasionalTotal, list, True, "")
        CreateGroup(15, 1, "L/R Bersih (Sebelum Pajak)", StartDate, EndDate, grandTotal, list, True, "")
        ' Setting number 7 names one account whose movement in the period and branch turns the
        ' before-tax figure into the after-tax figure; with no setting or no value, rows 15 and 16
        ' show the same amount.
        Dim settingBeforeTax = SelectObject(Of Setting)(DbColumns.SettingNo, 7, "")
        If settingBeforeTax IsNot Nothing Then
            Dim accountSetting As Setting = settingBeforeTax
            If accountSetting.SettingValue IsNot Nothing Then
                Using db As New BisDataContext(_SQLCon)
                    ' Tracking is turned off because this context only reads.
                    db.ObjectTrackingEnabled = False
                    ' Each matching row contributes Debit minus Credit; comparing .Date on both
                    ' sides keeps time parts on RefDate or the arguments from excluding rows on
                    ' the boundary days.
                    Dim refStockQuery = From p In db.ImportAccountHistories Where p.RefDate.Date >= StartDate.Date AndAlso p.RefDate.Date <= EndDate.Date AndAlso p.AccountNo = accountSetting.SettingValue AndAlso p.BranchNo = BranchNo
                                        Select (p.Debit - p.Credit)

                    Dim refValue As Decimal = 0
                    ' The Count check avoids summing an empty set, leaving 0 when no rows match.
                    If refStockQuery.Count > 0 Then
                        refValue = refStockQuery.Sum
                    End If

                    ' The debit-minus-credit balance is negated before being added, so a net debit
                    ' of 100 lowers the result by 100.
                    refValue = -refValue
                    grandTotal += refValue
                End Using
            End If
        End If


        CreateGroup(16, 1, "L/R Bersih (Setelah Pajak)", StartDate, EndDate, grandTotal, list, True, "")

        ' listto is a deferred query, so each Count and ToList re-runs it over the current list;
        ' every pass removes the first 'Laba Rugi Berjalan' row until none remain.
        Dim listto = From p In list Where p.Akun = "Laba Rugi Berjalan" Select p
        If listto.Count > 0 Then
            Do
                list.Remove(listto.ToList()(0))
            Loop Until listto.Count = 0
        End If


        ' In VB, comparing a string to Nothing with = matches both Nothing and "", so this selects
        ' every row with no account name.
        listto = From p In list Where p.Akun = Nothing Select p
        Dim i = 0
        If listto.Count > 0 Then
            Do
                ' Walks the nameless rows by position i, re-reading the query each pass. A row
                ' with no row at Idx-1 is removed without advancing i. If the rows at Idx-1 sum to
                ' zero, the first of them is removed and the same position is checked again.
                ' Otherwise i moves on. Example: a nameless row with Idx 5 whose Idx 4 rows sum to
                ' 0 causes one Idx 4 row to be dropped.
                Dim groupAccount = listto.ToList()(i)
                Dim totalsum = From p In list Where p.Idx = groupAccount.Idx - 1 Select p
                If totalsum.Count = 0 Then
                    list.Remove(groupAccount)
                Else
                    Dim total = totalsum.Sum(Function(p) p.Value)
                    If total = 0 Then
                        list.Remove(totalsum.ToList()(0))
                    Else
                        ' Ends after the last nameless row; since removals shrink listto, the Loop
                        ' Until test compares a fresh count with i.
                        If i >= (listto.Count - 1) Then
                            Exit Do
                        Else
                            i = i + 1
                        End If
                    End If
                End If
            Loop Until listto.Count = i
        End If

        Return list
    End Function

    ''' <summary>
    ''' Same section pattern with tmpTotal as the running total. The asset half is summed first,
    ''' then tmpTotal is reset, and the liability and equity half is summed from zero, so rows 19
    ''' and 33 are computed independently.
    ''' </summary>
    Public Function CreateNeracaSaldoImport(ByVal StartDate As Date, ByVal EndDate As Date, branchno As Integer) As List(Of PrintAccount)
        Dim list As New List(Of PrintAccount)
        Dim currTotal As Decimal = 0
        Dim tmpTotal As Decimal = 0

        'START CREATING ALL GROUPS
        '1.Aktiva
        CreateGroup(1, 1, "Aktiva", StartDate, EndDate, 0, list, False, "")
        CreateGroup(2, 2, "Aktiva Lancar", StartDate, EndDate, 0, list, False, "")

        ' 2.Kas Dan Bank
        CreateGroup(3, 3, "Kas Dan Bank", StartDate, EndDate, 0, list, False, "")
        GetAccountNeracaImport(3, 4, StartDate, EndDate, EnumAccountType.KasBank, list, currTotal, branchno, False)
        CreateGroup(4, 3, "Jumlah Kas Dan Bank", StartDate, EndDate, currTotal, list, True, "")
        tmpTotal += currTotal 'tambahkan ke total

        '3.Piutang Dagangan
        currTotal = 0 'reset variabel
        CreateGroup(5, 3, "Piutang Dagang", StartDate, EndDate, 0, list, False, "")
        GetAccountNeracaImport(5, 4, StartDate, EndDate, EnumAccountType.AkunPiutang, list, currTotal, branchno, False)
        CreateGroup(6, 3, "Jumlah Piutang Dagang", StartDate, EndDate, currTotal, list, True, "")
        tmpTotal += currTotal 'tambahkan ke total

        '4.Persediaan
        currTotal = 0 'reset variabel
        CreateGroup(7, 3, "Persediaan", StartDate, EndDate, 0, list, False, "")
        GetAccountNeracaImport(7, 4, StartDate, EndDate, EnumAccountType.Persediaan, list, currTotal, branchno, False)
        CreateGroup(8, 3, "Jumlah Persediaan", StartDate, EndDate, currTotal, list, True, "")
        tmpTotal += currTotal 'tambahkan ke total

        '7.Aktiva Lancar Lainnya
        currTotal = 0 'reset variabel
        CreateGroup(9, 3, "Aktiva Lancar Lainnya", StartDate, EndDate, 0, list, False, "")
        GetAccountNeracaImport(9, 4, StartDate, EndDate, EnumAccountType.AktivaLancarLainnya, list, currTotal, branchno, False)

        CreateGroup(10, 3, "Jumlah Aktiva Lancar Lainnya", StartDate, EndDate, currTotal, list, True, "")

        '8.Jumlah Aktiva Lancar
        CreateGroup(11, 2, "Jumlah Aktiva Lancar", StartDate, EndDate, (tmpTotal + currTotal), list, True, "")
        tmpTotal += currTotal 'tambahkan ke total
        ' Kept so row 16 can show only the fixed-asset part as tmpTotal minus this snapshot.
        Dim aktivaLancarTotal As Decimal = tmpTotal
        currTotal = 0

        '9.Aktiva Tetap
        CreateGroup(12, 2, "Aktiva Tetap", StartDate, EndDate, 0, list, False, "")

        '10.Nilai History
        CreateGroup(13, 3, "Nilai History", StartDate, EndDate, 0, list, False, "")
        GetAccountNeracaImport(13, 4, StartDate, EndDate, EnumAccountType.AktivaTetap, list, currTotal, branchno, False)

        '11.Jumlah Nilai History
        CreateGroup(14, 3, "Jumlah Nilai History", StartDate, EndDate, currTotal, list, True, "")
        tmpTotal += currTotal
        currTotal = 0


        '12.Akumulasi Penyusutan
        CreateGroup(14, 3, "Akumulasi Penyusutan", StartDate, EndDate, 0, list, False, "")
        GetAccountNeracaImport(14, 4, StartDate, EndDate, EnumAccountType.AkumulasiPenyusutan, list, currTotal, branchno, False)

        '13.Jumlah Akumulasi Penyusutan
        CreateGroup(15, 3, "Jumlah Akumulasi Penyusutan", StartDate, EndDate, currTotal, list, True, "")

        'PENAMBAHAN
        tmpTotal += currTotal
        currTotal = 0

        '14.Jumlah Aktiva Tetap
        CreateGroup(16, 2, "Jumlah Aktiva Tetap", StartDate, EndDate, tmpTotal - aktivaLancarTotal, list, True, "")

        '15.Other Asset
        CreateGroup(17, 2, "Other Asset", StartDate, EndDate, 0, list, False, "")
        GetAccountNeracaImport(17, 3, StartDate, EndDate, EnumAccountType.AktivaLainnya, list, currTotal, branchno, False)

        CreateGroup(18, 2, "Jumlah Aktiva Lainnya", StartDate, EndDate, currTotal, list, True, "")

        '16.Jumlah Aktiva
        CreateGroup(19, 1, "Jumlah Aktiva", StartDate, EndDate, tmpTotal + currTotal, list, True, "")

        'PENAMBAHAN
        tmpTotal += currTotal
        currTotal = 0

        'END ASET

        tmpTotal = 0

        '17.Kewajiban dan Ekuitas
        CreateGroup(20, 1, "Kewajiban dan Ekuitas", StartDate, EndDate, 0, list, False, "")
        '18.Kewajiban
        CreateGroup(21, 2, "Kewajiban", StartDate, EndDate, 0, list, False, "")
        '19.Kewajiban Lancar
        CreateGroup(22, 3, "Kewajiban Lancar", StartDate, EndDate, 0, list, False, "")

        '20.Hutang Dagang
        GetAccountNeracaImport(23, 4, StartDate, EndDate, EnumAccountType.AkunHutang, list, currTotal, branchno, True)
        CreateGroup(24, 3, "Jumlah Hutang Dagang", StartDate, EndDate, currTotal, list, True, "")
        'PENAMBAHAN
        tmpTotal += currTotal
        currTotal = 0

        '21.Kewajiban Lancar Lainnya
        CreateGroup(25, 3, "Kewajiban Lancar Lainnya", StartDate, EndDate, 0, list, False, "")
        GetAccountNeracaImport(25, 4, StartDate, EndDate, EnumAccountType.HutangLancarLainnya, list, currTotal, branchno, True)


        CreateGroup(26, 3, "Jumlah Kewajiban Lancar Lainnya", StartDate, EndDate, currTotal, list, True, "")
        'PENAMBAHAN
        tmpTotal += currTotal
        currTotal = 0

        '22.Jumlah Kewajiban Lancar
        CreateGroup(27, 3, "Jumlah Kewajiban Lancar", StartDate, EndDate, tmpTotal, list, True, "")

        '23.Kewajiban Jangka Panjang
        CreateGroup(28, 3, "Kewajiban Jangka Panjang", StartDate, EndDate, 0, list, False, "")

        GetAccountNeracaImport(28, 4, StartDate, EndDate, EnumAccountType.HutangJangkaPanjang, list, currTotal, branchno, True)

        '24.Jumlah Kewajiban Jangka Panjang
        CreateGroup(29, 3, "Jumlah Kewajiban Jangka Panjang", StartDate, EndDate, currTotal, list, True, "")
        'PENAMBAHAN
        tmpTotal += currTotal
        currTotal = 0

        '25.Jumlah Kewajiban
        CreateGroup(30, 2, "Jumlah Kewajiban", StartDate, EndDate, tmpTotal, list, True, "")
        ' Snapshot of liabilities so row 32 can show only equity as tmpTotal minus this value.
        Dim kewajibanTotal As Decimal = tmpTotal
        '26.Ekuitas
        CreateGroup(31, 1, "Ekuitas", StartDate, EndDate, 0, list, False, "")
        GetAccountNeracaImport(31, 2, StartDate, EndDate, EnumAccountType.Ekuitas, list, currTotal, branchno, True)
        'PENAMBAHAN
        tmpTotal += currTotal

        currTotal = 0
        list = CountLabaRugiImport(31, 3, "Laba Rugi Ditahan", New Date(1754, 1, 1), StartDate.AddDays(-1), list, currTotal, branchno)
        'PENAMBAHAN
        tmpTotal += currTotal

        currTotal = 0
        list = CountLabaRugiImport(31, 3, "Laba Rugi Berjalan", StartDate, EndDate, list, currTotal, branchno)
        'PENAMBAHAN
        tmpTotal += currTotal
        currTotal = 0

        '27.Jumlah Ekuitas
        CreateGroup(32, 1, "Jumlah Ekuitas", StartDate, EndDate, tmpTotal - kewajibanTotal, list, True, "")
        tmpTotal += currTotal
        currTotal = 0

        '28.Jumlah Kewajiban dan Ekuitas
        CreateGroup(33, 1, "Jumlah Kewajiban dan Ekuitas", StartDate, EndDate, tmpTotal, list, True, "")


        Return list
    End Function
    ''' <summary>
    ''' The whole-range CreateNeracaSaldo2 result fixes the row set and order; each month then gets
    ''' its own result.
    ''' </summary>
    Public Function CreateNeracaMultiPeriod(Startdate As Date, EndDate As Date) As DataTable
        Dim list As List(Of PrintAccount) = CreateNeracaSaldo2(Startdate, EndDate, False, False)
        Dim tableresult As New DataTable

        tableresult.Columns.Add(DbColumns.Keterangan)
        ' DateDiff counts month boundaries and VB array sizes are upper bounds, so Jan to Mar
        ' gives 2 and arrays of 3 slots, one per month including both ends.
        Dim listofneraca(DateDiff(DateInterval.Month, Startdate, EndDate)) As List(Of PrintAccount)
        Dim listofperiod(DateDiff(DateInterval.Month, Startdate, EndDate)) As String


        For i As Integer = 0 To DateDiff(DateInterval.Month, Startdate, EndDate)
            listofperiod(i) = MonthName(DateAdd(DateInterval.Month, i, Startdate).Month, False)
            tableresult.Columns.Add(listofperiod(i) & DateAdd(DateInterval.Month, i, Startdate).Year)
            ' Day 0 in DateSerial rolls back to the previous month's last day, so period i runs
            ' from the 1st to that month's last day; a start of 15 Mar gives 1 Mar to 31 Mar for i
            ' = 0.
            listofneraca(i) = CreateNeracaSaldo2(DateSerial(DateAdd(DateInterval.Month, i, Startdate).Year, DateAdd(DateInterval.Month, i, Startdate).Month, 1), _
                                                 DateSerial(DateAdd(DateInterval.Month, (i + 1), Startdate).Year, DateAdd(DateInterval.Month, (i + 1), Startdate).Month, 0), False, False)

            ' Left join against the full-range list: for each account in list order it yields the
            ' month's matching row or Nothing, so listofneraca(i)(k) lines up with list(k) while
            ' each Akun appears at most once in a month's rows.
            listofneraca(i) = (From account In list
                               Group Join row In listofneraca(i)
                                   On account.Akun Equals row.Akun Into g = Group
                               From item In g.DefaultIfEmpty
                               Select item).ToList
        Next

        If listofneraca IsNot Nothing Then

            For i = 0 To list.Count - 1
                Dim rowasli = tableresult.NewRow
                rowasli.Item(DbColumns.Keterangan) = "→" & list(i).Akun
                For u = 0 To listofperiod.Length - 1

                    ' Nothing means the account had no row that month, and the cell is written as
                    ' 0.
                    If listofneraca(u)(i) IsNot Nothing Then
                        rowasli.Item(listofperiod(u) & DateAdd(DateInterval.Month, u, Startdate).Year) = listofneraca(u)(i).Value
                    Else
                        rowasli.Item(listofperiod(u) & DateAdd(DateInterval.Month, u, Startdate).Year) = 0
                    End If
                Next
                tableresult.Rows.Add(rowasli)
            Next
        End If
        Return tableresult
    End Function

    Public Function CreateListofRatio(StartDate As Date, EndDate As Date) As DataTable
        ' Both date bounds are inclusive and are written as text with the international date
        ' format setting.
        Dim AccountHistorylst = SelectTable(Of AccountHistory)(DbColumns.RefDate & ">='" & StartDate.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & "<='" & EndDate.ToString(MySettings.InternationalDateFormat) & "' ", -1, "")
        Dim Accountlst = SelectTable(Of Account)(DirectCast(Nothing, Func(Of Account, Boolean)))
        Dim return1 As New DataTable

        Return return1
    End Function
#End Region

End Class
End Namespace
