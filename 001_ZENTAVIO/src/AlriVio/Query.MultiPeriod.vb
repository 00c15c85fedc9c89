' Builds month-by-month report tables from period reports that the Query class fetches elsewhere.
' Each method first fetches a master account list for the whole date range, then fetches the same
' kind of list for each calendar month in the range. It left-joins every monthly list onto the
' master list by Akun, so that position i in every monthly list refers to the same account. It
' then writes one DataTable row per master account, with one or more columns per month, writing 0
' wherever a month has no entry. The two balance methods interleave actual and budget lists in
' alternate array slots.
Imports ZENTAVIO.SQLProvider
Imports IxroRel.AdoNetOOP
Imports System.Data.Linq.SqlClient

Namespace AlriVio

Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Returns one row per account in the whole-range profit and loss list and one column per
    ''' month. DateDiff counts month boundaries and ignores days, so 15 March 2024 to 10 May 2024
    ''' gives 2, which means three slots for March, April and May. Each month covers its whole span,
    ''' 1 March to 31 March, because DateSerial with day 0 yields the last day of the previous
    ''' month, even where Startdate falls mid-month.
    ''' </summary>
    Public Function CreateLabaRugiMultiPeriod(ByVal Startdate As Date, ByVal EndDate As Date) As DataTable
        ' mengambil daftar akun laba rugi untuk seluruh periode
        Dim accounts = CreateLabaRugi(Startdate, EndDate, False, False, Nothing)
        ' mendeklarasikan datatable untuk menampung data
        Dim result As New DataTable
        'menambahkan kolom pada datatable untuk menampung data akun
        result.Columns.Add(DbColumns.Keterangan)
        ' menciptakan dan mengeset listofaccount yang akan mengakomodir data per akun per bulan
        Dim listOfAccount(DateDiff(DateInterval.Month, Startdate, EndDate, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)) As List(Of PrintAccount)
        'menciptakan dan mengeset monthArray sejumlah selisih bulan + 1 untuk mengidentifikasikan bulan yang sedang dihitung
        Dim monthArray(DateDiff(DateInterval.Month, Startdate, EndDate, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)) As String
        'mendeklarasikan counter for looping
        Dim x As Integer
        ' menambahkan kolom ke datatable yang berisikan tiap bulan pada rentang pilihan periode
        For x = 0 To DateDiff(DateInterval.Month, Startdate, EndDate, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1) Step 1
            ' mengeset nilai pada monthArray sejumlah x dengan nama nama bulan sesuai dengan periode
            monthArray(x) = MonthName(DateAdd(DateInterval.Month, x, Startdate).Month)
            'menambahkan nama bulan pada datatable sesuai monthArray(x) berikut tahunnya
            result.Columns.Add(monthArray(x) & DateAdd(DateInterval.Month, x, Startdate).Year)
            ' mengeset listofaccount pada urutan ke x dengan nama akun pada tabel account pada tahun
            '  dan bulan ke x
            listOfAccount(x) = CreateLabaRugi(DateSerial(DateAdd(DateInterval.Month, x, Startdate).Year, DateAdd(DateInterval.Month, x, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, x + 1, Startdate).Year, DateAdd(DateInterval.Month, x + 1, Startdate).Month, 0), False, False, Nothing)
            ' menyelaraskan urutan akun bulan ke x dengan daftar akun keseluruhan
            listOfAccount(x) = (From acc In accounts
                                Group Join item In listOfAccount(x) On acc.Akun Equals item.Akun Into grp = Group
                                From matched In grp.DefaultIfEmpty()
                                Select matched).ToList()
        Next
        If listOfAccount IsNot Nothing Then
            Dim i As Integer
            Dim z As Integer
            ' Row order follows the master list. Index i exists in every monthly list because the
            ' group join emitted at least one entry per master account, in master order, even
            ' where that entry is Nothing; this alignment holds while each Akun appears at most
            ' once in a monthly list.
            For i = 0 To accounts.Count - 1
                Dim row As DataRow = result.NewRow()
                ' The arrow is display text put in front of each account name in the description
                ' column.
                row(DbColumns.Keterangan) = "→" + accounts(i).Akun
                For z = 0 To (monthArray.Length - 1)
                    ' Nothing means the account had no entry in that month, so the month is
                    ' written as 0.
                    If listOfAccount(z)(i) IsNot Nothing Then
                        ' The column key is rebuilt exactly as when it was added: the month name
                        ' directly followed by the year. Columns added by name alone are String
                        ' columns, so the value is stored as text.
                        row(monthArray(z) & DateAdd(DateInterval.Month, z, Startdate).Year) = listOfAccount(z)(i).Value
                    Else
                        row(monthArray(z) & DateAdd(DateInterval.Month, z, Startdate).Year) = 0
                    End If
                Next
                result.Rows.Add(row)

            Next


        End If
        Return result
    End Function


    ''' <summary>
    ''' Works like the profit and loss version but on balance lists, placing each month's actual
    ''' value beside its budget, their difference and a percentage. Per month the columns are added
    ''' in the order Aktual, Anggaran, Selisih, Persen.
    ''' </summary>
    Public Function CreateNeracaSelisihBudgetPeriod(ByVal Startdate As Date, ByVal EndDate As Date) As DataTable

        Dim Accounts As List(Of PrintAccount) = CreateNeracaSaldo2(Startdate, EndDate, True, False)
        Dim result As New DataTable
        result.Columns.Add(DbColumns.Keterangan)
        ' Each month gets two slots: an even slot for actuals and the following odd slot for that
        ' month's budget. For January to February 2024, DateDiff is 1 and the upper bound is 3, so
        ' slots 0 to 3 hold January actual, January budget, February actual and February budget.
        Dim listOfAccount(CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) * 2) + 1) As List(Of PrintAccount)
        Dim monthArray(CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) * 2) + 1) As String
        ' monthToAdd advances only after an odd budget slot, so both slots of a pair point at the
        ' same month.
        Dim monthToAdd As Integer = 0
        For x = 0 To listOfAccount.Length - 1 Step 1
            If x Mod 2 = 0 Then
                monthArray(x) = MonthName(DateAdd(DateInterval.Month, monthToAdd, Startdate).Month) & DateAdd(DateInterval.Month, monthToAdd, Startdate).Year
                result.Columns.Add(monthArray(x) + " Aktual")
                ' Each slot's range runs from the first to the last day of its month, built the
                ' same way as in the profit and loss method.
                listOfAccount(x) = CreateNeracaSaldo2(DateSerial(DateAdd(DateInterval.Month, monthToAdd, Startdate).Year, DateAdd(DateInterval.Month, monthToAdd, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, monthToAdd + 1, Startdate).Year, DateAdd(DateInterval.Month, monthToAdd + 1, Startdate).Month, 0), True, False)
            Else
                monthArray(x) = MonthName(DateAdd(DateInterval.Month, monthToAdd, Startdate).Month) & DateAdd(DateInterval.Month, monthToAdd, Startdate).Year
                result.Columns.Add(monthArray(x) + " Anggaran")

                listOfAccount(x) = CreateNeracaSaldoAnggaran(DateSerial(DateAdd(DateInterval.Month, monthToAdd, Startdate).Year, DateAdd(DateInterval.Month, monthToAdd, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, monthToAdd + 1, Startdate).Year, DateAdd(DateInterval.Month, monthToAdd + 1, Startdate).Month, 0), False)
                result.Columns.Add(monthArray(x) + " Selisih")
                result.Columns.Add(monthArray(x) + " Persen")
                monthToAdd += 1
            End If
            ' This is a left join onto the whole-range actual list. Budget accounts absent from
            ' that list are dropped, and master accounts without a monthly entry get Nothing.
            listOfAccount(x) = (From acc In Accounts
                                Group Join item In listOfAccount(x) On acc.Akun Equals item.Akun Into grp = Group
                                From matched In grp.DefaultIfEmpty()
                                Select matched).ToList()
        Next

        If listOfAccount IsNot Nothing AndAlso listOfAccount.Count > 0 Then
            Dim i As Integer
            Dim z As Integer
            For i = 0 To Accounts.Count - 1
                Dim row As DataRow = result.NewRow()
                row(DbColumns.Keterangan) = "→" + Accounts(i).Akun
                ' aktual is carried from a month's even slot to its odd slot, so it depends on z
                ' reaching the actual slot before the budget slot of the same month.
                Dim aktual As Decimal = 0
                Dim anggaran As Decimal = 0
                For z = 0 To (monthArray.Length - 1)
                    If z Mod 2 = 0 Then
                        If listOfAccount(z)(i) IsNot Nothing Then
                            aktual = listOfAccount(z)(i).Value
                        Else
                            aktual = 0
                        End If
                        row(monthArray(z) + " Aktual") = aktual
                    Else
                        If listOfAccount(z)(i) IsNot Nothing Then
                            anggaran = listOfAccount(z)(i).Value
                        Else
                            anggaran = 0
                        End If
                        row(monthArray(z) + " Anggaran") = anggaran
                        ' For example, aktual 120 and anggaran 100 give a Selisih of 20.
                        row(monthArray(z) + " Selisih") = (aktual - anggaran)
                        ' This test is true exactly when anggaran is 0, even if aktual is 0 too.
                        ' In that case 100 percent is written instead of dividing by zero;
                        ' otherwise 20 against 100 gives 0.2, formatted with two decimals through
                        ' the current culture.
                        If aktual - anggaran = aktual Then
                            row(monthArray(z) + " Persen") = FormatPercent(1, 0)
                        Else
                            row(monthArray(z) + " Persen") = FormatPercent((aktual - anggaran) / anggaran, 2)
                        End If
                    End If
                Next
                result.Rows.Add(row)
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Uses the same interleaved actual and budget layout as the difference report, but writes only
    ''' the Aktual and Anggaran columns for each month, with no difference or percentage.
    ''' </summary>
    Public Function CreateNeracaPerbandinganAnggaranPeriod(ByVal Startdate As Date, ByVal EndDate As Date) As DataTable
        Dim Accounts As List(Of PrintAccount) = CreateNeracaSaldo2(Startdate, EndDate, True, False)
        Dim result As New DataTable
        result.Columns.Add(DbColumns.Keterangan)
        Dim listOfAccount(CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) * 2) + 1) As List(Of PrintAccount)
        Dim monthArray(CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) * 2) + 1) As String
        Dim monthToAdd As Integer = 0
        For x = 0 To listOfAccount.Length - 1 Step 1
            If x Mod 2 = 0 Then
                monthArray(x) = MonthName(DateAdd(DateInterval.Month, monthToAdd, Startdate).Month) & DateAdd(DateInterval.Month, monthToAdd, Startdate).Year
                result.Columns.Add(monthArray(x) + " Aktual")
                listOfAccount(x) = CreateNeracaSaldo2(DateSerial(DateAdd(DateInterval.Month, monthToAdd, Startdate).Year, DateAdd(DateInterval.Month, monthToAdd, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, monthToAdd + 1, Startdate).Year, DateAdd(DateInterval.Month, monthToAdd + 1, Startdate).Month, 0), True, False)
            Else
                monthArray(x) = MonthName(DateAdd(DateInterval.Month, monthToAdd, Startdate).Month) & DateAdd(DateInterval.Month, monthToAdd, Startdate).Year
                result.Columns.Add(monthArray(x) + " Anggaran")

                ' The budget list is aligned to the same whole-range actual list, so only accounts
                ' present in the actual balances appear in the result.
                listOfAccount(x) = CreateNeracaSaldoAnggaran(DateSerial(DateAdd(DateInterval.Month, monthToAdd, Startdate).Year, DateAdd(DateInterval.Month, monthToAdd, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, monthToAdd + 1, Startdate).Year, DateAdd(DateInterval.Month, monthToAdd + 1, Startdate).Month, 0), False)
                monthToAdd += 1
            End If
            listOfAccount(x) = (From acc In Accounts
                                Group Join item In listOfAccount(x) On acc.Akun Equals item.Akun Into grp = Group
                                From matched In grp.DefaultIfEmpty()
                                Select matched).ToList()
        Next

        If listOfAccount IsNot Nothing AndAlso listOfAccount.Count > 0 Then
            Dim i As Integer
            Dim z As Integer
            For i = 0 To Accounts.Count - 1
                Dim row As DataRow = result.NewRow()
                row(DbColumns.Keterangan) = "→" + Accounts(i).Akun
                For z = 0 To (monthArray.Length - 1)
                    If z Mod 2 = 0 Then
                        ' A missing entry becomes 0 in both the actual and the budget columns, so
                        ' every month cell of a row is filled.
                        If listOfAccount(z)(i) IsNot Nothing Then
                            row(monthArray(z) + " Aktual") = listOfAccount(z)(i).Value
                        Else
                            row(monthArray(z) + " Aktual") = 0
                        End If
                    Else
                        If listOfAccount(z)(i) IsNot Nothing Then
                            row(monthArray(z) + " Anggaran") = listOfAccount(z)(i).Value
                        Else
                            row(monthArray(z) + " Anggaran") = 0
                        End If
                    End If
                Next
                result.Rows.Add(row)
            Next
        End If
        Return result
    End Function
End Class

End Namespace
