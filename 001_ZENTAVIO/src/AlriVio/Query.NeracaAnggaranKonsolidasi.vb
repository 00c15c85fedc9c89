Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Data.Common

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function CreateNeracaPerbandinganAnggaranPeriodeKonsolidasi(Startdate As Date, EndDate As Date) As DataTable
        Dim listPrintAccount As List(Of PrintAccount) = CreateNeracaSaldo2(Startdate, EndDate, True, False)
        Dim datatable As New DataTable

        datatable.Columns.Add(DbColumns.Keterangan)

        Dim listMonth(DateDiff(DateInterval.Month, Startdate, EndDate)) As String

        Dim listBranch = SelectTable(Of Branch)()
        Dim listPrintAccountPerMonth((DateDiff(DateInterval.Month, Startdate, EndDate) + 1) * (2 + listBranch.Count) - 1) As List(Of PrintAccount)
        Dim listIndex As Integer = 0

        For month As Integer = 0 To listMonth.Length - 1
            listMonth(month) = MonthName(DateAdd(DateInterval.Month, month, Startdate).Month, True) & DateAdd(DateInterval.Month, month, Startdate).Year
            datatable.Columns.Add(listMonth(month) & " Anggaran")
            listPrintAccountPerMonth(listIndex) = CreateNeracaSaldoAnggaran(DateSerial(DateAdd(DateInterval.Month, month, Startdate).Year, DateAdd(DateInterval.Month, month, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, month + 1, Startdate).Year, DateAdd(DateInterval.Month, month + 1, Startdate).Month, 0), True)
            listPrintAccountPerMonth(listIndex) = (From P In listPrintAccount
                                                  Group Join g In listPrintAccountPerMonth(listIndex) _
                                                      On P.Akun Equals g.Akun
                                                  Into g = Group
                                                  From g1 In g.DefaultIfEmpty
                                                  Select g1).ToList
            listIndex += 1

            datatable.Columns.Add(listMonth(month) & " Pusat")
            listPrintAccountPerMonth(listIndex) = CreateNeracaSaldo2(DateSerial(DateAdd(DateInterval.Month, month, Startdate).Year, DateAdd(DateInterval.Month, month, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, month + 1, Startdate).Year, DateAdd(DateInterval.Month, month + 1, Startdate).Month, 0), True, False)
            listPrintAccountPerMonth(listIndex) = (From P In listPrintAccount
                                                  Group Join g In listPrintAccountPerMonth(listIndex) _
                                                      On P.Akun Equals g.Akun
                                                  Into g = Group
                                                  From g1 In g.DefaultIfEmpty
                                                  Select g1).ToList
            listIndex += 1

            For branch = 0 To listBranch.Count - 1
                datatable.Columns.Add(listMonth(month) & " " & listBranch(branch).BranchName)
                listPrintAccountPerMonth(listIndex) = CreateNeracaSaldoImport(DateSerial(DateAdd(DateInterval.Month, month, Startdate).Year, DateAdd(DateInterval.Month, month, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, month + 1, Startdate).Year, DateAdd(DateInterval.Month, month + 1, Startdate).Month, 0), listBranch(branch).BranchNo)
                listPrintAccountPerMonth(listIndex) = (From P In listPrintAccount
                                                      Group Join g In listPrintAccountPerMonth(listIndex) _
                                                          On P.Akun Equals g.Akun
                                                      Into g = Group
                                                      From g1 In g.DefaultIfEmpty
                                                      Select g1).ToList
                listIndex += 1
            Next
        Next

        If Not listPrintAccountPerMonth Is Nothing AndAlso listPrintAccountPerMonth.Count > 0 Then
            For listAccount = 0 To listPrintAccount.Count - 1
                Dim drow As DataRow = datatable.NewRow
                drow(DbColumns.Keterangan) = "→" & listPrintAccount(listAccount).Akun
                listIndex = 0
                For month As Integer = 0 To listMonth.Length - 1
                    If Not listPrintAccountPerMonth(listIndex)(listAccount) Is Nothing Then
                        drow(listMonth(month) & " Anggaran") = listPrintAccountPerMonth(listIndex)(listAccount).Value
                    Else
                        drow(listMonth(month) & " Anggaran") = 0
                    End If

                    listIndex += 1
                    If Not listPrintAccountPerMonth(listIndex)(listAccount) Is Nothing Then
                        drow(listMonth(month) & " Pusat") = listPrintAccountPerMonth(listIndex)(listAccount).Value
                    Else
                        drow(listMonth(month) & " Pusat") = 0
                    End If

                    listIndex += 1
                    For branch = 0 To listBranch.Count - 1
                        If Not listPrintAccountPerMonth(listIndex)(listAccount) Is Nothing Then
                            drow(listMonth(month) & " " & listBranch(branch).BranchName) = listPrintAccountPerMonth(listIndex)(listAccount).Value
                        Else
                            drow(listMonth(month) & " " & listBranch(branch).BranchName) = 0
                        End If
                        listIndex += 1
                    Next
                Next
                datatable.Rows.Add(drow)
            Next
        End If

        Return datatable
    End Function

    Public Function CreateProductReportExcel(SelectedProduct As List(Of Product)) As List(Of Product)
        Dim listProduct As List(Of Product) = New List(Of Product)
        Dim filter As String = ""

        If Not SelectedProduct Is Nothing AndAlso SelectedProduct.Count > 0 Then
            Dim queryAkun As String = ""
            Dim listCriteria = (From P In SelectedProduct
                               Select If(P.ProductNo, "").Replace("'", "''"))

            If listCriteria.Count > 0 Then
                queryAkun = " IN ('" & String.Join("','", listCriteria.ToArray) & "')"
                filter = DbColumns.ProductNo & queryAkun
            End If
        End If

        listProduct = SelectTable(Of Product)(filter, -1, "")

        Return listProduct
    End Function

    Public Function CreateProductConsolidation(SelectedProduct As List(Of Product)) As DataTable
        Dim filter As String = ""

        If Not SelectedProduct Is Nothing AndAlso SelectedProduct.Count > 0 Then
            Dim queryAkun As String = ""
            Dim listCriteria = (From P In SelectedProduct
                               Select If(P.ProductNo, "").Replace("'", "''"))

            If listCriteria.Count > 0 Then
                queryAkun = " IN ('" & String.Join("','", listCriteria.ToArray) & "')"
                filter = " WHERE " & DbColumns.ProductNo & queryAkun
            End If
        End If

        Dim query = GetXMLQuery(EnumSelectInheritType.ConsolidationProductPivot, False, Nothing)
        query = query.Replace("@wherequery", filter)

        Dim branch As List(Of Branch) = SelectTable(Of Branch)()

        Dim branchlistString As IEnumerable(Of String) = (From C In branch
                                                        Select "[" & C.BranchName & "]")
        Dim pivottable = String.Join(",", branchlistString.ToArray)

        pivottable = pivottable

        branchlistString = (From C In branch
                            Select C.BranchName)
        Dim sumpivot = String.Join("+", branchlistString.ToArray)

        query = query.Replace("@pivottable", pivottable)
        query = query.Replace("@sumpivot", sumpivot)

        Return Fill(CommandType.Text, query, Nothing, True)
    End Function

    Public Function CreateProductConsolidation(Optional WhereStr As String = "") As DataTable
        Dim filter As String = WhereStr

        Dim query = GetXMLQuery(EnumSelectInheritType.ConsolidationProductPivot, False, Nothing)
        query = query.Replace("@wherequery", filter)

        Dim branch As List(Of Branch) = SelectTable(Of Branch)()

        Dim branchlistString As IEnumerable(Of String) = (From C In branch
                                                        Select "[" & C.BranchName & "]")
        Dim pivottable = String.Join(",", branchlistString.ToArray)

        pivottable = pivottable

        branchlistString = (From C In branch
                            Select C.BranchName)
        Dim sumpivot = String.Join("+", branchlistString.ToArray)

        query = query.Replace("@pivottable", pivottable)
        query = query.Replace("@sumpivot", sumpivot)

        Return Fill(CommandType.Text, query, Nothing, True)
    End Function

    Public Function CreateNeracaSelisihBudgetPeriodeKonsolidasi(Startdate As Date, EndDate As Date) As DataTable
        Dim listPrintAccount As List(Of PrintAccount) = CreateNeracaSaldo2(Startdate, EndDate, True, False)
        Dim datatable As New DataTable

        datatable.Columns.Add(DbColumns.Keterangan)

        Dim listMonth(DateDiff(DateInterval.Month, Startdate, EndDate)) As String

        Dim listBranch = SelectTable(Of Branch)()
        Dim listPrintAccountPerMonth((DateDiff(DateInterval.Month, Startdate, EndDate) + 1) * (2 + listBranch.Count) - 1) As List(Of PrintAccount)
        Dim listIndex As Integer = 0

        For month As Integer = 0 To listMonth.Length - 1
            'Get Nama Bulan & Tahun
            listMonth(month) = MonthName(DateAdd(DateInterval.Month, month, Startdate).Month, True) & DateAdd(DateInterval.Month, month, Startdate).Year

            'Create Column Bulan Anggaran dalam datatable
            datatable.Columns.Add(listMonth(month) & " Anggaran")
            'Get List Anggaran per Bulan
            listPrintAccountPerMonth(listIndex) = CreateNeracaSaldoAnggaran(DateSerial(DateAdd(DateInterval.Month, month, Startdate).Year, DateAdd(DateInterval.Month, month, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, month + 1, Startdate).Year, DateAdd(DateInterval.Month, month + 1, Startdate).Month, 0), True)
            'Join dengan listPrintAccount(Akun-Akun Neraca dan Laba Rugi)
            listPrintAccountPerMonth(listIndex) = (From P In listPrintAccount
                                                  Group Join g In listPrintAccountPerMonth(listIndex) _
                                                      On P.Akun Equals g.Akun
                                                  Into g = Group
                                                  From g1 In g.DefaultIfEmpty
                                                  Select g1).ToList
            listIndex += 1

            'Create Column Bulan Pusat dalam datatable
            datatable.Columns.Add(listMonth(month) & " Pusat")
            'Get List Pusat per Bulan(tanpa cabang)
            listPrintAccountPerMonth(listIndex) = CreateNeracaSaldo2(DateSerial(DateAdd(DateInterval.Month, month, Startdate).Year, DateAdd(DateInterval.Month, month, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, month + 1, Startdate).Year, DateAdd(DateInterval.Month, month + 1, Startdate).Month, 0), True, False)
            'Join dengan listPrintAccount(Akun-Akun Neraca dan Laba Rugi)
            listPrintAccountPerMonth(listIndex) = (From P In listPrintAccount
                                                  Group Join g In listPrintAccountPerMonth(listIndex) _
                                                      On P.Akun Equals g.Akun
                                                  Into g = Group
                                                  From g1 In g.DefaultIfEmpty
                                                  Select g1).ToList
            listIndex += 1

            'Number of Cabang  
            For branch = 0 To listBranch.Count - 1
                'Create Column Bulan Cabang dalam datatable
                datatable.Columns.Add(listMonth(month) & " " & listBranch(branch).BranchName)
                'Get List Cabang per Bulan
                listPrintAccountPerMonth(listIndex) = CreateNeracaSaldoImport(DateSerial(DateAdd(DateInterval.Month, month, Startdate).Year, DateAdd(DateInterval.Month, month, Startdate).Month, 1), DateSerial(DateAdd(DateInterval.Month, month + 1, Startdate).Year, DateAdd(DateInterval.Month, month + 1, Startdate).Month, 0), listBranch(branch).BranchNo)
                'Join dengan listPrintAccount(Akun-Akun Neraca dan Laba Rugi)
                listPrintAccountPerMonth(listIndex) = (From P In listPrintAccount
                                                      Group Join g In listPrintAccountPerMonth(listIndex) _
                                                          On P.Akun Equals g.Akun
                                                      Into g = Group
                                                      From g1 In g.DefaultIfEmpty
                                                      Select g1).ToList
                listIndex += 1
            Next

            'Create Column Selisih Anggaran dalam datatable
            datatable.Columns.Add(listMonth(month) & " Selisih")
            'Create Column Presentase Anggaran dalam datatable
            datatable.Columns.Add(listMonth(month) & " Persen")
        Next


        If Not listPrintAccountPerMonth Is Nothing AndAlso listPrintAccountPerMonth.Count > 0 Then
            For listAccount = 0 To listPrintAccount.Count - 1
                Dim drow As DataRow = datatable.NewRow
                drow(DbColumns.Keterangan) = "→" & listPrintAccount(listAccount).Akun
                listIndex = 0
                For month As Integer = 0 To listMonth.Length - 1
                    Dim AnggaranAmount As Decimal
                    Dim PusatAmount As Decimal
                    Dim SumOfCabang As Decimal
                    Dim CabangAmount As Decimal
                    'Cari Amount dari listPrintAccountPerMonth Anggaran
                    AnggaranAmount = 0
                    If Not listPrintAccountPerMonth(listIndex)(listAccount) Is Nothing Then
                        AnggaranAmount = listPrintAccountPerMonth(listIndex)(listAccount).Value
                    Else
                        AnggaranAmount = 0
                    End If
                    'Masukin AnggaranAmount kedalam datatable
                    drow(listMonth(month) & " Anggaran") = AnggaranAmount

                    listIndex += 1
                    'Cari Ammount dari listPrintAccountPerMonth Pusat
                    PusatAmount = 0
                    If Not listPrintAccountPerMonth(listIndex)(listAccount) Is Nothing Then
                        PusatAmount = listPrintAccountPerMonth(listIndex)(listAccount).Value
                    Else
                        PusatAmount = 0
                    End If
                    'Masukin PusatAmount kedalam datatable
                    drow(listMonth(month) & " Pusat") = PusatAmount

                    listIndex += 1
                    CabangAmount = 0
                    'Reset SumOfCabang 
                    SumOfCabang = Nothing
                    'Number of Cabang  
                    For branch = 0 To listBranch.Count - 1
                        'Cari Amount dari listPrintAccountPerMonth Cabang
                        If Not listPrintAccountPerMonth(listIndex)(listAccount) Is Nothing Then
                            CabangAmount = listPrintAccountPerMonth(listIndex)(listAccount).Value
                        Else
                            CabangAmount = 0
                        End If
                        'Masukin CabangAmount kedalam datatable
                        drow(listMonth(month) & " " & listBranch(branch).BranchName) = CabangAmount
                        'Isi SumOfCabang
                        SumOfCabang = SumOfCabang + CabangAmount
                        listIndex += 1
                    Next
                    'Masukin Selisih kedalam datatable
                    drow(listMonth(month) & " Selisih") = (PusatAmount + SumOfCabang) - AnggaranAmount
                    'Cek Jikalau Anggaran = 0 besar persen 100%
                    If (PusatAmount + SumOfCabang) - AnggaranAmount = PusatAmount + SumOfCabang Then
                        'Masukin Presentase kedalam datatable
                        drow(listMonth(month) & " Persen") = FormatPercent(1, 0)
                    Else
                        'Masukin Presentase kedalam datatable
                        drow(listMonth(month) & " Persen") = FormatPercent(((PusatAmount + SumOfCabang) - AnggaranAmount) / AnggaranAmount, 2)
                    End If

                Next
                datatable.Rows.Add(drow)
            Next
        End If

        Return datatable
    End Function

End Class
End Namespace
