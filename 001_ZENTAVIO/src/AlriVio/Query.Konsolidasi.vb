' Builds consolidated financial reports as DataTables with one row per account and one text column
' per source. Each method first gets the head-office list for the whole range, which fixes the
' rows and their order. It then loads the Branch table through SelectTable and fetches a list per
' source, per month where needed. Each list is left-joined onto the head-office list by Akun, so
' index x names the same account in every list and a missing account becomes Nothing, later
' written as 0. The methods share no state and may be called in any order.
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio.Helper
Imports CalcEngine
Imports FastMember
Imports System.Linq.Expressions
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Text.RegularExpressions
Imports Microsoft.SqlServer.Management.Smo

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Cashier"

#Region "Laporan Keuangan"

    ''' <summary>
    ''' Menampilkan perbandingan perhitungan Laba rugi anggaran di setiap bulan pada suatu periode konsolidasi [pusat + cabang]
    ''' </summary>
    ''' <param name="Startdate">Bulan awal yang akan di tampilkan</param>
    ''' <param name="EndDate">Bulan akhir yang akan ditampilkan</param>
    ''' <remarks>mulai dari bulan dan tahun</remarks>
    Public Function CreateLabaRugiPerbandinganAnggaranPeriodeKonsolidasi(Startdate As Date, EndDate As Date) As DataTable
        Dim Dt As DataTable
        Dim period As String()

        ' This whole-range list fixes the rows and their order; every per-month list below is
        ' reshaped to match it, so an account found only in a month or a branch never gets a row.
        Dim DtPrintLabaRugiPusat As List(Of PrintAccount) = CreateLabaRugi(Startdate, EndDate, True, False, Nothing)
        Dt = New DataTable
        Dt.Columns.Add(DbColumns.Keterangan)
        ' The array has DateDiff + 1 entries, since a VB array size gives the upper bound.
        ' DateDiff counts month boundaries crossed, so any start day in January and end day in
        ' March give 2 and three periods, January to March.
        period = New String(CInt(DateDiff(DateInterval.Month, Startdate, EndDate))) {}
        Dim DtBranch As List(Of Branch) = SelectTable(Of Branch)(Nothing)
        Dim LabaRugiImport As List(Of PrintAccount)()
        ' There is one list slot per period and source: the Anggaran list, the head-office list,
        ' then one per branch. With three periods and two branches that is 3 * 4 = 12 slots,
        ' indexes 0 to 11.
        ReDim LabaRugiImport(CInt(DateDiff(DateInterval.Month, Startdate, EndDate) + 1) * (2 + DtBranch.Count) - 1) ' 1 anggaran + 1 pusat
        Dim jmlKolom As Integer = 0
        For i As Integer = 0 To period.Length - 1
            ' The column key is the abbreviated month name of the current culture followed by the
            ' year. Every column lookup below rebuilds the name from this key, so both must match
            ' exactly.
            period(i) = MonthName(DateAdd(DateInterval.Month, i, Startdate).Month, True) & DateAdd(DateInterval.Month, i, Startdate).Year

            Dt.Columns.Add(period(i) & " Anggaran")
            ' The range runs from day 1 of month i to day 0 of month i + 1, which DateSerial turns
            ' into the last day of month i, so each slot covers exactly one calendar month.
            LabaRugiImport(jmlKolom) = CreateLabaRugiAnggaran(DateSerial(DateAdd(DateInterval.Month, i, Startdate).Year, DateAdd(DateInterval.Month, i, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, i + 1, Startdate).Year, DateAdd(DateInterval.Month, i + 1, Startdate).Month, 0), True)
            ' The group join keeps one entry per head-office account, in head-office order, and
            ' yields Nothing where the month has no such account. This holds only while each Akun
            ' appears at most once in the monthly list, since a repeated Akun adds extra entries
            ' and shifts every later index.
            LabaRugiImport(jmlKolom) = (From a In DtPrintLabaRugiPusat
                                        Group Join c In LabaRugiImport(jmlKolom)
                                            On a.Akun Equals c.Akun
                                            Into mg = Group
                                        From ab In mg.DefaultIfEmpty
                                        Select ab).ToList

            ' Slot order within a period is Anggaran, head office, then branches in DtBranch
            ' order. The row-filling loop walks the slots in this same order.
            jmlKolom += 1
            Dt.Columns.Add(period(i) & " Pusat")
            LabaRugiImport(jmlKolom) = CreateLabaRugi(DateSerial(DateAdd(DateInterval.Month, i, Startdate).Year, DateAdd(DateInterval.Month, i, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, i + 1, Startdate).Year, DateAdd(DateInterval.Month, i + 1, Startdate).Month, 0), True, False, Nothing)

            LabaRugiImport(jmlKolom) = (From a In DtPrintLabaRugiPusat
                                        Group Join c In LabaRugiImport(jmlKolom)
                                            On a.Akun Equals c.Akun
                                            Into mg = Group
                                        From ab In mg.DefaultIfEmpty
                                        Select ab).ToList

            jmlKolom += 1

            For b As Integer = 0 To DtBranch.Count - 1
                ' Branch names become column names, so they must be unique and differ from the
                ' other headers, because Columns.Add rejects a duplicate name.
                Dt.Columns.Add(period(i) & " " & DtBranch(b).BranchName)
                LabaRugiImport(jmlKolom) = CreateLabaRugiImport(DateSerial(DateAdd(DateInterval.Month, i, Startdate).Year, DateAdd(DateInterval.Month, i, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, i + 1, Startdate).Year, DateAdd(DateInterval.Month, i + 1, Startdate).Month, 0), DtBranch(b).BranchNo)

                LabaRugiImport(jmlKolom) = (From a In DtPrintLabaRugiPusat
                                            Group Join c In LabaRugiImport(jmlKolom)
                                                On a.Akun Equals c.Akun
                                                Into mg = Group
                                            From ab In mg.DefaultIfEmpty
                                            Select ab).ToList

                jmlKolom += 1
            Next
        Next
        ' A range whose end month comes just before its start month gives zero periods, so the
        ' array is empty and no rows are added.
        If Not LabaRugiImport Is Nothing AndAlso LabaRugiImport.Count > 0 Then
            For x As Integer = 0 To DtPrintLabaRugiPusat.Count - 1

                Dim NewRow As DataRow = Dt.NewRow
                NewRow(DbColumns.Keterangan) = "→" & DtPrintLabaRugiPusat(x).Akun
                ' The slot counter restarts for each account row and advances exactly as it did
                ' while the lists were built. Period i with two branches reads slots i * 4 to i *
                ' 4 + 3.
                jmlKolom = 0
                For i As Integer = 0 To period.Length - 1
                    ' Nothing comes from the left join for an account absent in that month or
                    ' source, and it is shown as 0. Columns were added without a type, so every
                    ' value is stored as text.
                    If Not LabaRugiImport(jmlKolom)(x) Is Nothing Then
                        NewRow(period(i) & " Anggaran") = LabaRugiImport(jmlKolom)(x).Value
                    Else
                        NewRow(period(i) & " Anggaran") = 0
                    End If

                    jmlKolom += 1
                    If Not LabaRugiImport(jmlKolom)(x) Is Nothing Then
                        NewRow(period(i) & " Pusat") = LabaRugiImport(jmlKolom)(x).Value
                    Else
                        NewRow(period(i) & " Pusat") = 0
                    End If

                    jmlKolom += 1


                    For x2 As Integer = 0 To DtBranch.Count - 1
                        If Not LabaRugiImport(jmlKolom)(x) Is Nothing Then
                            NewRow(period(i) & " " & DtBranch(x2).BranchName) = LabaRugiImport(jmlKolom)(x).Value
                        Else
                            NewRow(period(i) & " " & DtBranch(x2).BranchName) = 0
                        End If

                        jmlKolom += 1
                    Next
                Next

                Dt.Rows.Add(NewRow)
            Next
        End If
        Return Dt
    End Function

    ''' <summary>
    ''' Menampilkan perbandingan perhitungan Laba rugi anggaran , pusat dan cabang
    ''' </summary>
    ''' <param name="Startdate">Bulan awal yang akan di tampilkan</param>
    ''' <param name="EndDate">Bulan akhir yang akan ditampilkan</param>
    ''' <remarks>mulai dari bulan dan tahun</remarks>
    Public Function CreateLabaRugiSelisihBudgetPeriodeKonsolidasi(Startdate As Date, EndDate As Date) As DataTable
        Dim Dt As DataTable
        Dim period As String()

        Dim DtPrintLabaRugiPusat As List(Of PrintAccount) = CreateLabaRugi(Startdate, EndDate, True, False, Nothing)
        Dt = New DataTable
        Dt.Columns.Add(DbColumns.Keterangan)
        ' The period, slot and column layout is the same as in
        ' CreateLabaRugiPerbandinganAnggaranPeriodeKonsolidasi. The difference is two computed
        ' columns after each period's branches.
        period = New String(CInt(DateDiff(DateInterval.Month, Startdate, EndDate))) {}
        Dim DtBranch As List(Of Branch) = SelectTable(Of Branch)(Nothing)
        Dim LabaRugiImport As List(Of PrintAccount)()
        ReDim LabaRugiImport(CInt(DateDiff(DateInterval.Month, Startdate, EndDate) + 1) * (2 + DtBranch.Count) - 1) ' 1 anggaran + 1 pusat
        Dim jmlKolom As Integer = 0
        For i As Integer = 0 To period.Length - 1
            period(i) = MonthName(DateAdd(DateInterval.Month, i, Startdate).Month, True) & DateAdd(DateInterval.Month, i, Startdate).Year

            Dt.Columns.Add(period(i) & " Anggaran")
            LabaRugiImport(jmlKolom) = CreateLabaRugiAnggaran(DateSerial(DateAdd(DateInterval.Month, i, Startdate).Year, DateAdd(DateInterval.Month, i, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, i + 1, Startdate).Year, DateAdd(DateInterval.Month, i + 1, Startdate).Month, 0), True)
            LabaRugiImport(jmlKolom) = (From a In DtPrintLabaRugiPusat
                                        Group Join c In LabaRugiImport(jmlKolom)
                                            On a.Akun Equals c.Akun
                                            Into mg = Group
                                        From ab In mg.DefaultIfEmpty
                                        Select ab).ToList

            jmlKolom += 1
            Dt.Columns.Add(period(i) & " Pusat")
            LabaRugiImport(jmlKolom) = CreateLabaRugi(DateSerial(DateAdd(DateInterval.Month, i, Startdate).Year, DateAdd(DateInterval.Month, i, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, i + 1, Startdate).Year, DateAdd(DateInterval.Month, i + 1, Startdate).Month, 0), True, False, Nothing)

            LabaRugiImport(jmlKolom) = (From a In DtPrintLabaRugiPusat
                                        Group Join c In LabaRugiImport(jmlKolom)
                                            On a.Akun Equals c.Akun
                                            Into mg = Group
                                        From ab In mg.DefaultIfEmpty
                                        Select ab).ToList

            jmlKolom += 1

            For b As Integer = 0 To DtBranch.Count - 1
                Dt.Columns.Add(period(i) & " " & DtBranch(b).BranchName)
                LabaRugiImport(jmlKolom) = CreateLabaRugiImport(DateSerial(DateAdd(DateInterval.Month, i, Startdate).Year, DateAdd(DateInterval.Month, i, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, i + 1, Startdate).Year, DateAdd(DateInterval.Month, i + 1, Startdate).Month, 0), DtBranch(b).BranchNo)

                LabaRugiImport(jmlKolom) = (From a In DtPrintLabaRugiPusat
                                            Group Join c In LabaRugiImport(jmlKolom)
                                                On a.Akun Equals c.Akun
                                                Into mg = Group
                                            From ab In mg.DefaultIfEmpty
                                            Select ab).ToList

                jmlKolom += 1
            Next
            ' The Selisih and Persen columns have no list slot, so jmlKolom counts only data
            ' slots. The column order and the slot order therefore differ by two per period.
            Dt.Columns.Add(period(i) & " " & "Selisih")
            Dt.Columns.Add(period(i) & " " & "Persen")
        Next
        If Not LabaRugiImport Is Nothing AndAlso LabaRugiImport.Count > 0 Then
            For x As Integer = 0 To DtPrintLabaRugiPusat.Count - 1
                Dim PosValue As Decimal
                Dim RAB As Decimal
                Dim NewRow As DataRow = Dt.NewRow
                Dim ImpValue As Decimal
                Dim TotalImp As Decimal

                NewRow(DbColumns.Keterangan) = "→" & DtPrintLabaRugiPusat(x).Akun
                jmlKolom = 0
                For i As Integer = 0 To period.Length - 1
                    ' These totals are cleared for each period, so TotalImp sums the branches of
                    ' one month only.
                    ImpValue = 0
                    TotalImp = 0
                    PosValue = 0
                    RAB = 0
                    If Not LabaRugiImport(jmlKolom)(x) Is Nothing Then
                        RAB = LabaRugiImport(jmlKolom)(x).Value
                    Else
                        RAB = 0
                    End If

                    NewRow(period(i) & " Anggaran") = RAB

                    jmlKolom += 1
                    If Not LabaRugiImport(jmlKolom)(x) Is Nothing Then
                        PosValue = LabaRugiImport(jmlKolom)(x).Value
                    Else
                        PosValue = 0
                    End If

                    NewRow(period(i) & " Pusat") = PosValue

                    jmlKolom += 1


                    For x2 As Integer = 0 To DtBranch.Count - 1
                        If Not LabaRugiImport(jmlKolom)(x) Is Nothing Then
                            ImpValue = LabaRugiImport(jmlKolom)(x).Value
                        Else
                            ImpValue = 0
                        End If

                        NewRow(period(i) & " " & DtBranch(x2).BranchName) = ImpValue

                        TotalImp += ImpValue

                        jmlKolom += 1
                    Next

                    ' Selisih is head office plus all branches minus the Anggaran value. For
                    ' example, Anggaran 200, head office 150 and branches 60 and 40 give 250 - 200
                    ' = 50.
                    NewRow(period(i) & " Selisih") = (PosValue + TotalImp) - RAB
                    ' The test is true only when RAB is 0, which avoids dividing by zero. That
                    ' case is shown as a flat 100% with no decimals.
                    If (PosValue + TotalImp) - RAB = (PosValue + TotalImp) Then
                        NewRow(period(i) & " Persen") = FormatPercent(1, 0)
                    Else
                        ' The percentage is the difference over the Anggaran value with two
                        ' decimals. Continuing the example, 50 / 200 gives 25.00% in the current
                        ' culture's format, and a shortfall gives a negative percentage.
                        NewRow(period(i) & " Persen") = FormatPercent(((PosValue + TotalImp) - RAB) / ((RAB)), 2)
                    End If
                Next

                Dt.Rows.Add(NewRow)
            Next
        End If
        Return Dt
    End Function

    ''' <summary>
    ''' membuat neraca keuangan dan menampilkan cabang-cabang yang terdaftar di daftar cabang [data Branch]
    ''' </summary>
    Public Function CreateNeracaKonsolidasi(Startdate As Date, EndDate As Date, pusat As Boolean) As DataTable
        Dim Dt As DataTable
        Dim Row As DataRow
        Dim nominal As Decimal
        Dim akumulasi As Double

        ' The head-office list fixes the rows and their order even when pusat is False. In that
        ' case it is used only for alignment and for the row labels.
        Dim Neraca As List(Of PrintAccount) = CreateNeracaSaldo2(Startdate, EndDate, True, False)
        Dt = New DataTable
        Dt.Columns.Add(DbColumns.Keterangan)
        ' With pusat False the head-office column is left out and its values do not count toward
        ' Total.
        If pusat = True Then
            Dt.Columns.Add("Pusat")
        End If
        Dim Dtbranch As List(Of Branch) = SelectTable(Of Branch)(Nothing)
        Dim TmpNeracaImp As List(Of PrintAccount)()
        ' There is one aligned list per branch, indexed like Dtbranch. With no branches the array
        ' is empty and each row carries only the head-office value, if any.
        ReDim TmpNeracaImp(Dtbranch.Count - 1)

        For i As Integer = 0 To Dtbranch.Count - 1
            Dt.Columns.Add(Dtbranch(i).BranchName)

            TmpNeracaImp(i) = CreateNeracaSaldoImport(Startdate, EndDate, Dtbranch(i).BranchNo)
            ' The join reshapes the branch list onto head-office order by Akun, putting Nothing
            ' where the branch lacks an account, so index x matches Neraca(x). This needs each
            ' Akun at most once in the branch list.
            TmpNeracaImp(i) = (From a In Neraca
                               Group Join c In TmpNeracaImp(i)
                                   On a.Akun Equals c.Akun
                                   Into mg = Group
                               From ab In mg.DefaultIfEmpty
                               Select ab).ToList
        Next

        ' Total is added after all branch columns, so it always comes last.
        Dt.Columns.Add("Total")
        If Not TmpNeracaImp Is Nothing Then
            For x As Integer = 0 To Neraca.Count - 1
                akumulasi = 0
                Row = Dt.NewRow
                Row(DbColumns.Keterangan) = "→" & Neraca(x).Akun
                If pusat = True Then
                    Row("Pusat") = Neraca(x).Value
                    akumulasi = Neraca(x).Value
                End If

                For a As Integer = 0 To Dtbranch.Count - 1
                    nominal = 0
                    ' An account a branch does not have counts as 0 both in its column and in the
                    ' Total sum.
                    If Not TmpNeracaImp(a)(x) Is Nothing Then
                        nominal = TmpNeracaImp(a)(x).Value
                    Else
                        nominal = 0
                    End If
                    Row(Dtbranch(a).BranchName) = nominal

                    akumulasi += nominal

                Next
                ' Total is the head office value, when pusat is set, plus all branches.
                Row("Total") = akumulasi

                Dt.Rows.Add(Row)
            Next
        End If
        Return Dt
    End Function

    ''' <summary>
    ''' membuat Laporan laba berdasarkan tanggal yang di tentukan, setelah dibuat menjadi laporan laba Konsolidasi pusat + cabang
    ''' </summary>
    Public Function CreateLabaRugiKonsolidasi(Startdate As Date, EndDate As Date, pusat As Boolean) As DataTable
        Dim Dt As DataTable
        Dim Row As DataRow
        Dim nominal As Decimal
        Dim akumulasi As Double

        ' This head-office list drives the rows exactly as Neraca does in CreateNeracaKonsolidasi.
        ' The branch lists come from CreateLabaRugiImport for the same range instead of balance
        ' figures.
        Dim labaRugi As List(Of PrintAccount) = CreateLabaRugi(Startdate, EndDate, True, False, Nothing)
        Dt = New DataTable
        Dt.Columns.Add(DbColumns.Keterangan)
        If pusat = True Then
            Dt.Columns.Add("Pusat")
        End If
        Dim Dtbranch As List(Of Branch) = SelectTable(Of Branch)(Nothing)
        Dim Releasing As List(Of PrintAccount)()
        ReDim Releasing(Dtbranch.Count - 1)

        For i As Integer = 0 To Dtbranch.Count - 1
            Dt.Columns.Add(Dtbranch(i).BranchName)

            Releasing(i) = CreateLabaRugiImport(Startdate, EndDate, Dtbranch(i).BranchNo)
            ' This is the same Akun left join as in the balance report, so Releasing(a)(x) is
            ' Nothing or the branch entry for labaRugi(x).
            Releasing(i) = (From a In labaRugi
                            Group Join c In Releasing(i)
                            On a.Akun Equals c.Akun
                            Into mg = Group
                            From ab In mg.DefaultIfEmpty
                            Select ab).ToList
        Next

        Dt.Columns.Add("Total")
        If Not Releasing Is Nothing Then
            For x As Integer = 0 To labaRugi.Count - 1
                akumulasi = 0
                Row = Dt.NewRow
                Row(DbColumns.Keterangan) = "→" & labaRugi(x).Akun
                ' The head-office value seeds the running total only when pusat is set; otherwise
                ' the total starts at 0.
                If pusat = True Then
                    Row("Pusat") = labaRugi(x).Value
                    akumulasi = labaRugi(x).Value
                End If

                For a As Integer = 0 To Dtbranch.Count - 1
                    nominal = 0
                    ' A missing branch account is written as 0 and adds nothing to the total.
                    If Not Releasing(a)(x) Is Nothing Then
                        nominal = Releasing(a)(x).Value
                    Else
                        nominal = 0
                    End If
                    Row(Dtbranch(a).BranchName) = nominal

                    akumulasi += nominal

                Next
                ' Total is the head office value, when pusat is set, plus all branches.
                Row("Total") = akumulasi

                Dt.Rows.Add(Row)
            Next
        End If
        Return Dt
    End Function

#End Region

#End Region

End Class
End Namespace
