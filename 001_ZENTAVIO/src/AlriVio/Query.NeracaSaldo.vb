' Builds balance-sheet rows and filtered report tables for the Query class. The two balance-sheet
' builders walk a fixed layout of header and total rows. They call CreateGroup for each label and
' an account fetcher for each section, and keep running sums in local Balance, SubTotal and
' TotalAll variables that must be reset in the order shown. The report builders share one pattern:
' turn a list of entities into a quoted SQL IN list, return an empty DataTable when the list is
' empty, append optional date bounds, pass the where text with a ReportPath value to
' CrossJoinCompanyProfile, and run the result through Fill.
Imports ZENTAVIO.AlriVio.Classes
Imports System.Data.Common
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports IxroRel
Imports ZENTAVIO.AlriVio.MySettings
Imports System.Data

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Fills TempList top to bottom, so row order in the result is the order of the calls below.
    ''' Header rows are added with amount 0 and False, total rows with a running sum and True. After
    ''' each GetAccount the code reads Balance as that section's total, adds it to TotalAll and
    ''' zeroes it, so the next section starts from 0; skipping a reset would count a section twice.
    ''' </summary>
    Public Function CreateNeracaSaldo2(StartDate As Date, EndDate As Date, all As Boolean, Isproduction As Boolean) As List(Of PrintAccount)
        Dim TempList As New List(Of PrintAccount)
        Dim Balance As Decimal = 0
        Dim SubTotal As Decimal = 0
        Dim TotalAll As Decimal = 0
        CreateGroup(1, 1, "Aktiva", StartDate, EndDate, 0, TempList, False, "")
        CreateGroup(2, 2, "Aktiva Lancar", StartDate, EndDate, 0, TempList, False, "")
        CreateGroup(3, 3, "Kas Dan Bank", StartDate, EndDate, 0, TempList, False, "")
        ' The second integer of each GetAccount call is one level below the header row added just
        ' before it, so account rows nest under that header.
        GetAccount(3, 4, StartDate, EndDate, EnumAccountType.KasBank, TempList, Balance, all, False, Isproduction, False, Nothing)
        CreateGroup(4, 3, "Jumlah Kas Dan Bank", StartDate, EndDate, Balance, TempList, True, "")
        TotalAll += Balance
        Balance = 0
        CreateGroup(5, 3, "Piutang Dagang", StartDate, EndDate, 0, TempList, False, "")
        GetAccount(5, 4, StartDate, EndDate, EnumAccountType.AkunPiutang, TempList, Balance, all, False, Isproduction, False, Nothing)
        CreateGroup(6, 3, "Jumlah Piutang Dagang", StartDate, EndDate, Balance, TempList, True, "")
        TotalAll += Balance
        Balance = 0
        CreateGroup(7, 3, "Persediaan", StartDate, EndDate, 0, TempList, False, "")
        GetAccount(7, 4, StartDate, EndDate, EnumAccountType.Persediaan, TempList, Balance, all, False, Isproduction, False, Nothing)
        CreateGroup(8, 3, "Jumlah Persediaan", StartDate, EndDate, Balance, TempList, True, "")
        TotalAll += Balance
        Balance = 0
        CreateGroup(9, 3, "Aktiva Lancar Lainnya", StartDate, EndDate, 0, TempList, False, "")
        GetAccount(9, 4, StartDate, EndDate, EnumAccountType.AktivaLancarLainnya, TempList, Balance, all, False, Isproduction, False, Nothing)
        CreateGroup(10, 3, "Jumlah Aktiva Lancar Lainnya", StartDate, EndDate, Balance, TempList, True, "")
        ' Balance still holds Aktiva Lancar Lainnya here and has not yet been added to TotalAll,
        ' so the subtotal is TotalAll + Balance. Example: Kas 100, Piutang 50 and Persediaan 30
        ' give TotalAll 180; with Lainnya 20 the row shows 200, and the next statement then brings
        ' TotalAll to 200.
        CreateGroup(11, 2, "Jumlah Aktiva Lancar", StartDate, EndDate, TotalAll + Balance, TempList, True, "")
        TotalAll += Balance
        Balance = 0
        ' SubTotal collects only the fixed-asset sections, so Jumlah Aktiva Tetap can be shown
        ' apart from the running asset sum kept in TotalAll.
        SubTotal = 0
        CreateGroup(12, 2, "Aktiva Tetap", StartDate, EndDate, 0, TempList, False, "")
        CreateGroup(13, 3, "Nilai History", StartDate, EndDate, 0, TempList, False, "")
        GetAccount(13, 4, StartDate, EndDate, EnumAccountType.AktivaTetap, TempList, Balance, all, False, False, False, Nothing)
        CreateGroup(14, 3, "Jumlah Nilai History", StartDate, EndDate, Balance, TempList, True, "")

        TotalAll += Balance
        SubTotal += Balance
        Balance = 0

        CreateGroup(14, 3, "Akumulasi Penyusutan", StartDate, EndDate, 0, TempList, False, "")
        ' Depreciation is added to SubTotal and TotalAll exactly as returned, so the net
        ' fixed-asset figure depends on the sign GetAccount gives these accounts.
        GetAccount(14, 4, StartDate, EndDate, EnumAccountType.AkumulasiPenyusutan, TempList, Balance, all, Isproduction, False, False, Nothing)
        CreateGroup(15, 3, "Jumlah Akumulasi Penyusutan", StartDate, EndDate, Balance, TempList, True, "")

        TotalAll += Balance
        SubTotal += Balance
        Balance = 0

        CreateGroup(16, 2, "Jumlah Aktiva Tetap", StartDate, EndDate, SubTotal, TempList, True, "")
        CreateGroup(17, 2, "Other Asset", StartDate, EndDate, 0, TempList, False, "")
        GetAccount(17, 3, StartDate, EndDate, EnumAccountType.AktivaLainnya, TempList, Balance, all, False, Isproduction, False, Nothing)

        CreateGroup(18, 2, "Jumlah Aktiva Lainnya", StartDate, EndDate, Balance, TempList, True, "")
        ' Same pattern as the current-asset subtotal: Other Asset is still in Balance, so the
        ' grand asset total is TotalAll + Balance before TotalAll absorbs it.
        CreateGroup(19, 1, "Jumlah Aktiva", StartDate, EndDate, TotalAll + Balance, TempList, True, "")

        TotalAll += Balance
        Balance = 0
        SubTotal = 0
        ' TotalAll is cleared so the liabilities and equity side is summed from zero; the asset
        ' total survives only in the row already added.
        TotalAll = 0

        CreateGroup(20, 1, "Kewajiban dan Ekuitas", StartDate, EndDate, 0, TempList, False, "")
        CreateGroup(21, 2, "Kewajiban", StartDate, EndDate, 0, TempList, False, "")
        CreateGroup(22, 3, "Kewajiban Lancar", StartDate, EndDate, 0, TempList, False, "")
        ' Liability and equity calls pass True as the last Boolean, while every asset call above
        ' passes False.
        GetAccount(23, 4, StartDate, EndDate, EnumAccountType.AkunHutang, TempList, Balance, all, False, Isproduction, True, Nothing)
        CreateGroup(24, 3, "Jumlah Hutang Dagang", StartDate, EndDate, Balance, TempList, True, "")

        TotalAll += Balance
        Balance = 0

        CreateGroup(25, 3, "Kewajiban Lancar Lainnya", StartDate, EndDate, 0, TempList, False, "")
        GetAccount(25, 4, StartDate, EndDate, EnumAccountType.HutangLancarLainnya, TempList, Balance, all, False, Isproduction, True, Nothing)
        CreateGroup(26, 3, "Jumlah Kewajiban Lancar Lainnya", StartDate, EndDate, Balance, TempList, True, "")

        TotalAll += Balance
        Balance = 0

        ' At this point TotalAll holds only Hutang Dagang plus Kewajiban Lancar Lainnya, which is
        ' the current-liability subtotal.
        CreateGroup(27, 3, "Jumlah Kewajiban Lancar", StartDate, EndDate, TotalAll, TempList, True, "")
        CreateGroup(28, 3, "Kewajiban Jangka Panjang", StartDate, EndDate, 0, TempList, False, "")
        GetAccount(28, 4, StartDate, EndDate, EnumAccountType.HutangJangkaPanjang, TempList, Balance, all, False, Isproduction, True, Nothing)
        CreateGroup(29, 3, "Jumlah Kewajiban Jangka Panjang", StartDate, EndDate, Balance, TempList, True, "")

        TotalAll += Balance
        Balance = 0

        CreateGroup(30, 2, "Jumlah Kewajiban", StartDate, EndDate, TotalAll, TempList, True, "")
        ' SubTotal keeps total liabilities so that equity can later be isolated as TotalAll minus
        ' SubTotal, once equity accounts and profit amounts have been added to TotalAll.
        SubTotal = TotalAll
        CreateGroup(31, 1, "Ekuitas", StartDate, EndDate, 0, TempList, False, "")
        GetAccount(31, 2, StartDate, EndDate, EnumAccountType.Ekuitas, TempList, Balance, all, False, Isproduction, True, Nothing)

        TotalAll += Balance
        Balance = 0
        ' TempList is reassigned from CountLabaRugi's return value, and Balance is read afterward
        ' as that period's profit. The span from 1 January 1754 to 31 December of the year before
        ' StartDate covers all earlier years.
        TempList = CountLabaRugi(31, 3, "Laba Rugi Ditahan Tahun Sebelumnya", New Date(1754, 1, 1), New Date(StartDate.Year - 1, 12, 31), TempList, Balance, Isproduction, Nothing)

        TotalAll += Balance
        Balance = 0

        ' Guard for January: StartDate.Month - 1 would be 0 and New Date would throw. Example:
        ' StartDate 15 March 2024 gives this row 1 January to 29 February 2024, since
        ' DaysInMonth(2024, 2) is 29.
        If StartDate.Month > 1 Then
            TempList = CountLabaRugi(31, 3, "Laba Rugi Ditahan", New Date(StartDate.Year, 1, 1), New Date(StartDate.Year, StartDate.Month - 1, Date.DaysInMonth(StartDate.Year, StartDate.Month - 1)), TempList, Balance, Isproduction, Nothing)

            TotalAll += Balance
            Balance = 0
        End If


        ' Current-period profit starts on the first day of StartDate's month, not on StartDate
        ' itself, so the three periods meet without gap or overlap up to EndDate. For StartDate 15
        ' March 2024 and EndDate 31 March 2024 this covers 1 to 31 March; in January the
        ' previous-years row ends 31 December and this one starts 1 January.
        TempList = CountLabaRugi(31, 3, "Laba Rugi Berjalan", New Date(StartDate.Year, StartDate.Month, 1), EndDate, TempList, Balance, Isproduction, Nothing)

        TotalAll += Balance
        Balance = 0

        ' TotalAll now holds liabilities plus equity accounts plus the profit rows, so subtracting
        ' SubTotal leaves equity alone. Example: liabilities 300, equity accounts 500 and profits
        ' 40, 10 and 20 give TotalAll 870 and an equity row of 570.
        CreateGroup(32, 1, "Jumlah Ekuitas", StartDate, EndDate, TotalAll - SubTotal, TempList, True, "")

        TotalAll += Balance
        Balance = 0

        ' The grand total is everything summed into TotalAll since its reset, which equals Jumlah
        ' Kewajiban plus Jumlah Ekuitas.
        CreateGroup(33, 1, "Jumlah Kewajiban dan Ekuitas", StartDate, EndDate, TotalAll, TempList, True, "")

        Return TempList
    End Function

    ''' <summary>
    ''' Budget version of the same layout: the same row ids, levels, labels and running-sum resets,
    ''' with amounts from GetAccountAnggaran and CountLabaRugiAnggaran and the consolidation flag
    ''' passed through. It differs in the equity block, where retained profit starts at the earliest
    ''' budget year and the current period runs exactly from StartDate to EndDate.
    ''' </summary>
    Public Function CreateNeracaSaldoAnggaran(StartDate As Date, EndDate As Date, consolidation As Boolean) As List(Of PrintAccount)
        Dim TempList As New List(Of PrintAccount)
        Dim SubTotal As Decimal = 0
        Dim TotalAll As Decimal = 0
        Dim Balance As Decimal = 0
        CreateGroup(1, 1, "Aktiva", StartDate, EndDate, 0, TempList, False, "")
        CreateGroup(2, 2, "Aktiva Lancar", StartDate, EndDate, 0, TempList, False, "")
        CreateGroup(3, 3, "Kas Dan Bank", StartDate, EndDate, 0, TempList, False, "")
        GetAccountAnggaran(3, 4, StartDate, EndDate, EnumAccountType.KasBank, TempList, Balance, consolidation, False, False)
        CreateGroup(4, 3, "Jumlah Kas Dan Bank", StartDate, EndDate, Balance, TempList, True, "")
        TotalAll += Balance
        Balance = 0
        CreateGroup(5, 3, "Piutang Dagang", StartDate, EndDate, 0, TempList, False, "")
        GetAccountAnggaran(5, 4, StartDate, EndDate, EnumAccountType.AkunPiutang, TempList, Balance, consolidation, False, False)
        CreateGroup(6, 3, "Jumlah Piutang Dagang", StartDate, EndDate, Balance, TempList, True, "")
        TotalAll += Balance
        Balance = 0
        CreateGroup(7, 3, "Persediaan", StartDate, EndDate, 0, TempList, False, "")
        GetAccountAnggaran(7, 4, StartDate, EndDate, EnumAccountType.Persediaan, TempList, Balance, consolidation, False, False)
        CreateGroup(8, 3, "Jumlah Persediaan", StartDate, EndDate, Balance, TempList, True, "")
        TotalAll += Balance
        Balance = 0
        CreateGroup(9, 3, "Aktiva Lancar Lainnya", StartDate, EndDate, 0, TempList, False, "")
        GetAccountAnggaran(9, 4, StartDate, EndDate, EnumAccountType.AktivaLancarLainnya, TempList, Balance, consolidation, False, False)
        CreateGroup(10, 3, "Jumlah Aktiva Lancar Lainnya", StartDate, EndDate, Balance, TempList, True, "")
        ' As in the actual-figures builder, Balance still holds the last current-asset section, so
        ' the subtotal adds it before TotalAll does.
        CreateGroup(11, 2, "Jumlah Aktiva Lancar", StartDate, EndDate, TotalAll + Balance, TempList, True, "")
        TotalAll += Balance
        Balance = 0
        SubTotal = 0
        CreateGroup(12, 2, "Aktiva Tetap", StartDate, EndDate, 0, TempList, False, "")
        CreateGroup(13, 3, "Nilai History", StartDate, EndDate, 0, TempList, False, "")
        GetAccountAnggaran(13, 4, StartDate, EndDate, EnumAccountType.AktivaTetap, TempList, Balance, consolidation, False, False)
        CreateGroup(14, 3, "Jumlah Nilai History", StartDate, EndDate, Balance, TempList, True, "")

        TotalAll += Balance
        SubTotal += Balance
        Balance = 0

        CreateGroup(14, 3, "Akumulasi Penyusutan", StartDate, EndDate, 0, TempList, False, "")
        GetAccountAnggaran(14, 4, StartDate, EndDate, EnumAccountType.AkumulasiPenyusutan, TempList, Balance, consolidation, False, False)
        CreateGroup(15, 3, "Jumlah Akumulasi Penyusutan", StartDate, EndDate, Balance, TempList, True, "")

        TotalAll += Balance
        SubTotal += Balance
        Balance = 0

        CreateGroup(16, 2, "Jumlah Aktiva Tetap", StartDate, EndDate, SubTotal, TempList, True, "")
        CreateGroup(17, 2, "Other Asset", StartDate, EndDate, 0, TempList, False, "")
        GetAccountAnggaran(17, 3, StartDate, EndDate, EnumAccountType.AktivaLainnya, TempList, Balance, consolidation, False, False)

        CreateGroup(18, 2, "Jumlah Aktiva Lainnya", StartDate, EndDate, Balance, TempList, True, "")
        CreateGroup(19, 1, "Jumlah Aktiva", StartDate, EndDate, TotalAll + Balance, TempList, True, "")

        TotalAll += Balance
        Balance = 0
        SubTotal = 0
        TotalAll = 0

        CreateGroup(20, 1, "Kewajiban dan Ekuitas", StartDate, EndDate, 0, TempList, False, "")
        CreateGroup(21, 2, "Kewajiban", StartDate, EndDate, 0, TempList, False, "")
        CreateGroup(22, 3, "Kewajiban Lancar", StartDate, EndDate, 0, TempList, False, "")
        ' Liability and equity fetches pass True as the last Boolean and asset fetches pass False,
        ' matching the actual-figures builder.
        GetAccountAnggaran(23, 4, StartDate, EndDate, EnumAccountType.AkunHutang, TempList, Balance, consolidation, False, True)
        CreateGroup(24, 3, "Jumlah Hutang Dagang", StartDate, EndDate, Balance, TempList, True, "")

        TotalAll += Balance
        Balance = 0

        CreateGroup(25, 3, "Kewajiban Lancar Lainnya", StartDate, EndDate, 0, TempList, False, "")
        GetAccountAnggaran(25, 4, StartDate, EndDate, EnumAccountType.HutangLancarLainnya, TempList, Balance, consolidation, False, True)
        CreateGroup(26, 3, "Jumlah Kewajiban Lancar Lainnya", StartDate, EndDate, Balance, TempList, True, "")

        TotalAll += Balance
        Balance = 0

        CreateGroup(27, 3, "Jumlah Kewajiban Lancar", StartDate, EndDate, TotalAll, TempList, True, "")
        CreateGroup(28, 3, "Kewajiban Jangka Panjang", StartDate, EndDate, 0, TempList, False, "")
        GetAccountAnggaran(28, 4, StartDate, EndDate, EnumAccountType.HutangJangkaPanjang, TempList, Balance, consolidation, False, True)
        CreateGroup(29, 3, "Jumlah Kewajiban Jangka Panjang", StartDate, EndDate, Balance, TempList, True, "")

        TotalAll += Balance
        Balance = 0

        CreateGroup(30, 2, "Jumlah Kewajiban", StartDate, EndDate, TotalAll, TempList, True, "")
        SubTotal = TotalAll
        CreateGroup(31, 1, "Ekuitas", StartDate, EndDate, 0, TempList, False, "")
        GetAccountAnggaran(31, 2, StartDate, EndDate, EnumAccountType.Ekuitas, TempList, Balance, consolidation, False, True)

        TotalAll += Balance
        Balance = 0
        ' Earliest Year in BudgetDetail, read through SelectRecord with an always-true filter so
        ' every row is considered. It is held as a Double and rounded by CInt when turned into a
        ' date.
        Dim minYear As Double = SelectRecord("MIN", DbTable.BudgetDetail, DbColumns.Year, " 1=1")

        ' When minYear is zero or less no retained row is added and Balance stays 0, so the
        ' additions that follow change nothing. Example: minYear 2022 and StartDate 1 April 2024
        ' give 1 January 2022 to 31 March 2024, ending the day before the current period begins.
        If minYear > 0 Then
            TempList = CountLabaRugiAnggaran(31, 3, "Laba Rugi Ditahan", New Date(CInt(minYear), 1, 1), StartDate.AddDays(-1), TempList, Balance, consolidation)
        End If

        TotalAll += Balance
        Balance = 0

        ' Current profit starts on StartDate itself, so no month-start row is needed between the
        ' retained span and this one.
        TempList = CountLabaRugiAnggaran(31, 3, "Laba Rugi Berjalan", StartDate, EndDate, TempList, Balance, consolidation)

        TotalAll += Balance
        Balance = 0

        ' Same derivation as in the actual-figures builder: TotalAll less the saved liabilities
        ' total leaves equity accounts plus the profit rows.
        CreateGroup(32, 1, "Jumlah Ekuitas", StartDate, EndDate, TotalAll - SubTotal, TempList, True, "")

        TotalAll += Balance
        Balance = 0

        CreateGroup(33, 1, "Jumlah Kewajiban dan Ekuitas", StartDate, EndDate, TotalAll, TempList, True, "")

        Return TempList
    End Function

    ''' <summary>
    ''' Returns general-ledger history rows for the given accounts, ordered by RefDate. An empty
    ''' account list returns a new empty DataTable without running any query.
    ''' </summary>
    Public Function CreateGLHistoryReport(FromDate As Date?, Todate As Date?, Account As List(Of Account)) As DataTable
        Dim InCondition As String = ""
        Dim CommandText = ""
        If Account.Count > 0 Then
            ' Each account number has its single quotes doubled and a null number becomes an empty
            ' string, then all are joined into one quoted list. Example: A1 and O'B become IN
            ' ('A1','O''B').
            Dim QuotedNos = Account.Select(Function(x) If(x.AccountNo, "").Replace("'", "''"))
            InCondition = String.Join("','", QuotedNos.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        Dim tmp_where = " WHERE " & DbTable.AccountHistory & "." & DbColumns.AccountNo & InCondition

        ' Only FromDate is tested, so a caller that gives FromDate must also give Todate;
        ' Todate.Value on an empty Date? throws InvalidOperationException. Both bounds are
        ' inclusive and written with InternationalDateFormat.
        If FromDate IsNot Nothing Then
            tmp_where &= " AND " & DbColumns.RefDate & ">='" & FromDate.Value.ToString(InternationalDateFormat) & "' AND " & DbColumns.RefDate & "<='" & Todate.Value.ToString(InternationalDateFormat) & "'"
        End If
        ' The ORDER BY is appended to the where text, so it reaches CrossJoinCompanyProfile as
        ' part of the same string.
        tmp_where &= " order by " & DbColumns.RefDate
        ' The ReportPath value and the finished where text go to CrossJoinCompanyProfile, and Fill
        ' runs the text it returns.
        CommandText = CrossJoinCompanyProfile(ReportPath.ReportPathGLHistory, tmp_where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
    ''' <summary>
    ''' Serial-number stock per warehouse, filtered by warehouse number and, when FromDate is set,
    ''' by an inclusive ExpiredDate range. The quoting, empty-list and Todate rules of the GL
    ''' history report apply here too, but no ordering is added.
    ''' </summary>
    Public Function CreateSNPergudangReport(FromDate As Date?, Todate As Date?, Warehouse As List(Of Warehouse)) As DataTable
        Dim InCondition As String = ""
        Dim CommandText = ""
        If Warehouse.Count > 0 Then
            Dim QuotedNos = Warehouse.Select(Function(x) If(x.WarehouseNo, "").Replace("'", "''"))
            InCondition = String.Join("','", QuotedNos.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        Dim tmp_where = " WHERE " & DbTable.ProductSerialNumberWarehouse & "." & DbColumns.WarehouseNo & InCondition

        If FromDate IsNot Nothing Then
            tmp_where &= " AND " & DbColumns.ExpiredDate & ">='" & FromDate.Value.ToString(InternationalDateFormat) & "' AND " & DbColumns.ExpiredDate & "<='" & Todate.Value.ToString(InternationalDateFormat) & "'"
        End If

        CommandText = CrossJoinCompanyProfile(ReportPath.ReportPathGudangSNStockReport, tmp_where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function

    ''' <summary>
    ''' Transfer-out history for the listed serial numbers, matched on ItemTransferOutSN and
    ''' filtered by RefDate when FromDate is set; unlike the GL history, no ORDER BY is appended.
    ''' </summary>
    Public Function CreateSNHistoryReport(FromDate As Date?, Todate As Date?, ProductSN As List(Of ProductSerialNumber)) As DataTable
        Dim InCondition As String = ""
        Dim CommandText = ""
        If ProductSN.Count > 0 Then
            Dim QuotedNos = ProductSN.Select(Function(x) If(x.ProductSerialNumberNo, "").Replace("'", "''"))
            InCondition = String.Join("','", QuotedNos.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        Dim tmp_where = " WHERE " & DbTable.ItemTransferOutSN & "." & DbColumns.ProductSerialNumberNo & InCondition

        If FromDate IsNot Nothing Then
            tmp_where &= " AND " & DbColumns.RefDate & ">='" & FromDate.Value.ToString(InternationalDateFormat) & "' AND " & DbColumns.RefDate & "<='" & Todate.Value.ToString(InternationalDateFormat) & "'"
        End If
        CommandText = CrossJoinCompanyProfile(ReportPath.ReportPathItemTransferOutSN, tmp_where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function

    ''' <summary>
    ''' The ProductSN list here holds Warehouse objects. Rows are matched on the ItemTransferIn
    ''' warehouse number, while the optional date range is applied to
    ''' ItemTransferInDetail.ItemTransferDate.
    ''' </summary>
    Public Function CreateItemTransferInDetailReport(FromDate As Date?, Todate As Date?, ProductSN As List(Of Warehouse)) As DataTable
        Dim InCondition As String = ""
        Dim CommandText = ""
        If ProductSN.Count > 0 Then
            Dim QuotedNos = ProductSN.Select(Function(x) If(x.WarehouseNo, "").Replace("'", "''"))
            InCondition = String.Join("','", QuotedNos.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        Dim tmp_where = " WHERE " & DbTable.ItemTransferIn & "." & DbColumns.WarehouseNo & InCondition

        If FromDate IsNot Nothing Then
            tmp_where &= " AND " & DbTable.ItemTransferInDetail & "." & DbColumns.ItemTransferDate & ">='" & FromDate.Value.ToString(InternationalDateFormat) & "' AND " & DbTable.ItemTransferInDetail & "." & DbColumns.ItemTransferDate & "<='" & Todate.Value.ToString(InternationalDateFormat) & "'"
        End If
        CommandText = CrossJoinCompanyProfile(ReportPath.ReportPathItemTransferInDetailSN, tmp_where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function

    ''' <summary>
    ''' Transfer-in detail rows for the listed products, matched on ItemTransferInDetail.ProductNo,
    ''' with the optional range on the same table's ItemTransferDate.
    ''' </summary>
    Public Function CreateItemTransferInDetailSNReport(FromDate As Date?, Todate As Date?, ProductSN As List(Of Product)) As DataTable
        Dim InCondition As String = ""
        Dim CommandText = ""
        If ProductSN.Count > 0 Then
            Dim QuotedNos = ProductSN.Select(Function(x) If(x.ProductNo, "").Replace("'", "''"))
            InCondition = String.Join("','", QuotedNos.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        Dim tmp_where = " WHERE " & DbTable.ItemTransferInDetail & "." & DbColumns.ProductNo & InCondition

        If FromDate IsNot Nothing Then
            tmp_where &= " AND " & DbTable.ItemTransferInDetail & "." & DbColumns.ItemTransferDate & ">='" & FromDate.Value.ToString(InternationalDateFormat) & "' AND " & DbTable.ItemTransferInDetail & "." & DbColumns.ItemTransferDate & "<='" & Todate.Value.ToString(InternationalDateFormat) & "'"
        End If
        CommandText = CrossJoinCompanyProfile(ReportPath.ReportPathItemTransferInDetailSNDetail, tmp_where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function

    Public Function CreateItemTransferOutDetailSNReport(FromDate As Date?, Todate As Date?, ProductSN As List(Of Product)) As DataTable
        Dim InCondition As String = ""
        Dim CommandText = ""
        If ProductSN.Count > 0 Then
            Dim QuotedNos = ProductSN.Select(Function(x) If(x.ProductNo, "").Replace("'", "''"))
            InCondition = String.Join("','", QuotedNos.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        ' Besides the product filter, detail lines whose Qty equals QtyReceived are left out; only
        ' lines where the two differ are returned.
        Dim tmp_where = " WHERE " & DbTable.ItemTransferOutDetail & "." & DbColumns.ProductNo & InCondition & " AND " & DbTable.ItemTransferOutDetail & "." & DbColumns.Qty & "<>" & DbTable.ItemTransferOutDetail & "." & DbColumns.QtyReceived

        If FromDate IsNot Nothing Then
            ' Here the date range uses the ItemTransferOut table's ItemTransferDate, not a column
            ' of the detail table that the product filter uses.
            tmp_where &= " AND " & DbTable.ItemTransferOut & "." & DbColumns.ItemTransferDate & ">='" & FromDate.Value.ToString(InternationalDateFormat) & "' AND " & DbTable.ItemTransferOut & "." & DbColumns.ItemTransferDate & "<='" & Todate.Value.ToString(InternationalDateFormat) & "'"
        End If
        CommandText = CrossJoinCompanyProfile(ReportPath.ReportPathItemTransferOutDetailSNDetail, tmp_where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function

    ''' <summary>
    ''' Rows for the listed suppliers whose Balance is above zero; there is no date filter, and
    ''' Balance is written without a table name.
    ''' </summary>
    Public Function CreateHutangReport(Supplier As List(Of Supplier)) As DataTable
        Dim InCondition As String = ""
        Dim CommandText = ""

        If Supplier.Count > 0 Then
            Dim QuotedNos = Supplier.Select(Function(x) If(x.SupplierNo, "").Replace("'", "''"))
            InCondition = String.Join("','", QuotedNos.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        Dim tmp_where = " WHERE " & DbTable.Supplier & "." & DbColumns.SupplierNo & InCondition & " AND " & DbColumns.Balance & ">0"
        tmp_where &= ""
        CommandText = CrossJoinCompanyProfile(ReportPath.ReportPathHutangReports, tmp_where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function

    ''' <summary>
    ''' Stock per product through the ReportPathStockItem template, matching WarehouseItem.ProductNo
    ''' against the quoted product list.
    ''' </summary>
    Public Function CreateBarangPerItemReport(Product As List(Of Product)) As DataTable
        Dim InCondition As String = ""
        Dim CommandText = ""

        If Product.Count > 0 Then
            Dim QuotedNos = Product.Select(Function(x) If(x.ProductNo, "").Replace("'", "''"))
            InCondition = String.Join("','", QuotedNos.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        Dim tmp_where = " WHERE " & DbTable.WarehouseItem & "." & DbColumns.ProductNo & InCondition
        tmp_where &= ""
        CommandText = CrossJoinCompanyProfile(ReportPath.ReportPathStockItem, tmp_where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function

    ''' <summary>
    ''' Warehouse counterpart of the per-item stock report: same ReportPathStockItem template, but
    ''' it matches WarehouseItem.WarehouseNo against the quoted warehouse list.
    ''' </summary>
    Public Function CreateBarangPerGudangReport(Warehouse As List(Of Warehouse)) As DataTable
        Dim InCondition As String = ""
        Dim CommandText = ""

        If Warehouse.Count > 0 Then
            Dim QuotedNos = Warehouse.Select(Function(x) If(x.WarehouseNo, "").Replace("'", "''"))
            InCondition = String.Join("','", QuotedNos.ToArray())
            InCondition = " IN ('" + InCondition + "')"
        Else
            Return New DataTable
        End If

        Dim tmp_where = " WHERE " & DbTable.WarehouseItem & "." & DbColumns.WarehouseNo & InCondition
        tmp_where &= ""
        CommandText = CrossJoinCompanyProfile(ReportPath.ReportPathStockItem, tmp_where, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
    ''' <summary>
    ''' The names these reports give their query templates in EnumSelectInheritType.
    ''' </summary>
    Public Enum ReportPath
        ''' <summary>
        ''' Each member takes the numeric value of an EnumSelectInheritType member.
        ''' ReportPathStockItem is shared by the per-item and per-warehouse stock reports.
        ''' </summary>
        ReportPathGLHistory = EnumSelectInheritType.AccountHistoryInherit
        ReportPathGudangSNStockReport = EnumSelectInheritType.ProductSerialNumberWarehouseInherit
        ReportPathItemTransferOutSN = EnumSelectInheritType.ItemTransferOutDetailSNView
        ReportPathItemTransferInDetailSN = EnumSelectInheritType.ItemTransferInDetailView
        ReportPathItemTransferInDetailSNDetail = EnumSelectInheritType.ItemTransferInDetailSNView
        ReportPathItemTransferOutDetailSNDetail = EnumSelectInheritType.ItemTransferOutDetailInherit
        ReportPathHutangReports = EnumSelectInheritType.SupplierInherit
        ReportPathStockItem = EnumSelectInheritType.WarehouseItemInherit
    End Enum
End Class
End Namespace
