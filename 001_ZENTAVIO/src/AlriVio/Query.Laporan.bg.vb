' Builds month-by-month report tables for balances, budgets and profit-and-loss comparisons, each
' returned as a DataTable. Each public method takes a whole-period account list from
' CreateNeracaSaldo2 or CreateLabaRugi as the row template. It then fetches one list per calendar
' month from the actual or budget builders and left-joins each month onto the template by Akun, so
' the month lists line up with template positions. Finally it writes one row per template account
' and one or more columns per month, with 0 where a month has no match. CreateGroup separately
' appends a bold, indented heading entry that carries the company profile details to a caller's
' print list.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query : Inherits SQLFramework
   ''' <summary>
   ''' Adds one heading entry to PrintList. Indentation comes from pos: Akun is GroupName preceded
   ''' by pos * 10 spaces, so pos 2 gives 20 spaces, and Idx keeps pos itself.
   ''' </summary>
   Private Sub CreateGroup(ByVal No As Integer, _
                    ByVal pos As Integer, _
                    ByVal Name As String, _
                    ByVal StartDate As Date, _
                    ByVal EndDate As Date, _
                    ByVal Value As Decimal, _
                    ByRef PrintList As List(Of PrintAccount), _
                    Optional ByVal AddLine As Boolean = False,
                    Optional ByVal Marker As String = "")
      ' The company profile values are copied onto the entry, so a printed heading carries the
      ' header details without another lookup.
      Dim CompName As String = _TheCompanyProfile.CompanyName
      Dim CompAddr As String = _TheCompanyProfile.Address
      Dim CompWeb As String = _TheCompanyProfile.WebAddress
      Dim CompEml As String = _TheCompanyProfile.Email
      Dim CompPhone As String = _TheCompanyProfile.FirstPhoneNumber
      Dim CompFax As String = _TheCompanyProfile.FirstFaxNumber
      Dim CompNPWP As String = _TheCompanyProfile.NPWP
      'add Group
      Dim objPrint As New PrintAccount
      With objPrint
         .GroupNo = No
         .GroupName = Name
         .Akun = Space(pos * 10) & .GroupName
         .IsBold = True
         .FromPeriod = StartDate
         .EndPeriod = EndDate
         .Value = Value
         .GroupMarker = Marker
         .AddLine = AddLine
         .Idx = pos
         .CompanyWebsite = CompWeb
         .CompanyPhone = CompPhone
         .CompanyNPWP = CompNPWP
         .CompanyName = CompName
         .CompanyFax = CompFax
         .CompanyEmail = CompEml
         .CompanyAddress = CompAddr
      End With
      PrintList.Add(objPrint)
   End Sub
   ''' <summary>
   ''' Returns one row per account from CreateNeracaSaldo2 over the whole period and one column per
   ''' month holding that month's CreateNeracaSaldoAnggaran value. The consolidation flag is passed
   ''' only to the monthly budget calls.
   ''' </summary>
   Public Function CreateNeracaAnggaranPeriod(ByVal Startdate As Date, _
                                              ByVal EndDate As Date, _
                                              ByVal consolidation As Boolean) As DataTable
      Dim NSDA() As String
      Dim NSD As List(Of PrintAccount)()

      ' This list fixes which rows appear and their order; every month list is reshaped to match
      ' it below.
      Dim printlist = CreateNeracaSaldo2(Startdate, EndDate, True, False)

      'Add Column
      Dim Table = New DataTable
      ' A column added by name alone has the String data type, so the Decimal values written later
      ' are stored as text.
      Table.Columns.Add(DbColumns.Keterangan)
      ' DateDiff counts month boundaries crossed, so 15 Jan to 10 Mar gives 2. Because the upper
      ' bound is inclusive, the arrays then hold three months.
      ReDim NSD(CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)))
      ReDim NSDA((CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))))
      For i As Integer = 0 To CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
         ' The column key is the month name from the current culture followed by the year with no
         ' separator; the row loop rebuilds the same key to find the column.
         NSDA(i) = MonthName(DateAdd(DateInterval.Month, i, Startdate).Month, False)
         Table.Columns.Add(NSDA(i) & CStr(DateAdd(DateInterval.Month, i, Startdate).Year))
         ' Day 0 of the next month is the last day of month i, so February 2024 runs from 1 Feb to
         ' 29 Feb. The first and last months are therefore whole months even when Startdate or
         ' EndDate fall mid-month.
         NSD(i) = CreateNeracaSaldoAnggaran(DateSerial(DateAdd(DateInterval.Month, i, Startdate).Year, DateAdd(DateInterval.Month, i, Startdate).Month, 1), _
                                            DateSerial(DateAdd(DateInterval.Month, (i + 1), Startdate).Year, DateAdd(DateInterval.Month, (i + 1), Startdate).Month, 0),
                                            consolidation)
         ' The rows that follow read these lists by printlist position. Each printlist account is
         ' therefore expected to match at most one budget entry with the same Akun; a missing one
         ' leaves Nothing at that position.
         NSD(i) = (From x In printlist Group Join y In NSD(i) _
             On x.Akun Equals y.Akun _
             Into Group _
             From z In Group.DefaultIfEmpty() _
             Select If(z Is Nothing, Nothing, x.CloneProperties(z))).ToList
      Next
      ' When the month array is empty, no rows are written and only the Keterangan column is
      ' returned.
      If Not NSD Is Nothing AndAlso NSD.Count > 0 Then
         For i As Integer = 0 To printlist.Count - 1
            Dim BR As DataRow = Table.NewRow
            ' The label is the template's Akun with an arrow prefix, including any leading spaces
            ' it already has.
            BR.Item(DbColumns.Keterangan) = ("→" & printlist(i).Akun)
            For j As Integer = 0 To NSDA.Length - 1
               ' Indexing by i assumes the joined list for month j is aligned to printlist; an
               ' unmatched account yields Nothing, and 0 is written instead.
               If Not NSD(j)(i) Is Nothing Then
                  BR.Item(NSDA(j) & CStr(DateAdd(DateInterval.Month, j, Startdate).Year)) = NSD(j)(i).Value
               Else
                  BR.Item(NSDA(j) & CStr(DateAdd(DateInterval.Month, j, Startdate).Year)) = 0
               End If
            Next
            Table.Rows.Add(BR)
         Next
      End If
      CreateNeracaAnggaranPeriod = Table
   End Function
   ''' <summary>
   ''' Builds, for each month, an actual column, a budget column, their difference and the
   ''' difference as a percentage of budget. Rows come from the whole-period CreateLabaRugi list.
   ''' </summary>
   Public Function CreateLabaRugiSelisihBudgetPeriod(Startdate As Date, EndDate As Date) As DataTable
      Dim LRTotal As Integer
      Dim LRDA() As String
      Dim LRD As List(Of PrintAccount)()
      Dim printlist = CreateLabaRugi(Startdate, EndDate, True, False, Nothing)
      'Add Column
      Dim Table = New DataTable
      Table.Columns.Add(DbColumns.Keterangan)
      ' Each month uses two slots, with actual in the even slot and budget in the odd one. For Jan
      ' to Mar, DateDiff gives 2, so the upper bound is 5 and there are six slots.
      ReDim LRD(CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) * 2 + 1))
      ReDim LRDA(CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) * 2 + 1))
      ' LRTotal is the month offset. It advances only after an odd slot, so both slots of a pair
      ' read the same month.
      LRTotal = 0
      For i As Integer = 0 To LRD.Length - 1
         If i Mod 2 = 0 Then
            LRDA(i) = MonthName(DateAdd(DateInterval.Month, LRTotal, Startdate).Month, False) & CStr(DateAdd(DateInterval.Month, LRTotal, Startdate).Year)
            Table.Columns.Add(LRDA(i) & " Aktual")
            LRD(i) = CreateLabaRugi(DateSerial(DateAdd(DateInterval.Month, LRTotal, Startdate).Year, DateAdd(DateInterval.Month, LRTotal, Startdate).Month, 1), _
                                    DateSerial(DateAdd(DateInterval.Month, (LRTotal + 1), Startdate).Year, DateAdd(DateInterval.Month, (LRTotal + 1), Startdate).Month, 0), _
                                    True, False, Nothing)

         Else

            LRDA(i) = MonthName(DateAdd(DateInterval.Month, LRTotal, Startdate).Month, False) & CStr(DateAdd(DateInterval.Month, LRTotal, Startdate).Year)
            Table.Columns.Add(LRDA(i) & " Anggaran")
            ' The budget side is always requested with False as its third argument, unlike the
            ' period-wide consolidation parameter of the other budget methods.
            LRD(i) = CreateLabaRugiAnggaran(DateSerial(DateAdd(DateInterval.Month, LRTotal, Startdate).Year, DateAdd(DateInterval.Month, LRTotal, Startdate).Month, 1), _
                                            DateSerial(DateAdd(DateInterval.Month, (LRTotal + 1), Startdate).Year, DateAdd(DateInterval.Month, (LRTotal + 1), Startdate).Month, 0), _
                                            False)

            ' Adding these two columns here puts each month's columns in the order Aktual,
            ' Anggaran, Selisih, Persen.
            Table.Columns.Add(LRDA(i) & " Selisih")
            Table.Columns.Add(LRDA(i) & " Persen")

            LRTotal = LRTotal + 1
         End If
         ' Actual and budget lists are both aligned to printlist positions, so index i means the
         ' same account in every slot.
         LRD(i) = (From x In printlist Group Join y In LRD(i) _
                  On x.Akun Equals y.Akun _
                  Into Group _
                  From z In Group.DefaultIfEmpty() _
                  Select If(z Is Nothing, Nothing, x.CloneProperties(z))).ToList
      Next
      If Not LRD Is Nothing AndAlso LRD.Count > 0 Then
         For i As Integer = 0 To printlist.Count - 1
            Dim BR As DataRow = Table.NewRow
            BR.Item(DbColumns.Keterangan) = ("→" & printlist(i).Akun)
            ' Aktual is set at an even j and read at the next odd j, so the inner loop must visit
            ' slots in ascending order.
            Dim Aktual As Decimal = 0.0
            Dim Anggaran As Decimal = 0.0
            For j As Integer = 0 To LRDA.Length - 1
               If j Mod 2 = 0 Then
                  If Not LRD(j)(i) Is Nothing Then
                     Aktual = LRD(j)(i).Value
                  Else
                     Aktual = 0.0
                  End If
                  BR.Item(LRDA(j) & " Aktual") = Aktual
               Else
                  If Not LRD(j)(i) Is Nothing Then
                     Anggaran = LRD(j)(i).Value
                  Else
                     Anggaran = 0.0
                  End If
                  BR.Item(LRDA(j) & " Anggaran") = Anggaran
                  BR.Item(LRDA(j) & " Selisih") = Aktual - Anggaran
                  ' This test holds only when Anggaran is 0. It avoids a division by zero and
                  ' shows 100% with no decimals. Otherwise Aktual 120 with Anggaran 100 gives a
                  ' Selisih of 20 and a Persen of 20/100, formatted to two decimals as 20.00%.
                  If Aktual - Anggaran = Aktual Then
                     BR.Item(LRDA(j) & " Persen") = FormatPercent(1, 0)
                  Else
                     BR.Item(LRDA(j) & " Persen") = FormatPercent((Aktual - Anggaran) / (Anggaran), 2)
                  End If
               End If
            Next
            Table.Rows.Add(BR)
         Next
      End If
      CreateLabaRugiSelisihBudgetPeriod = Table
   End Function
   ''' <summary>
   ''' Same actual and budget pairing per month as the Selisih report, but without the difference
   ''' and percentage columns.
   ''' </summary>
   Public Function CreateLabaRugiPerbandinganAnggaranPeriod(Startdate As Date, EndDate As Date) As DataTable
      Dim LRTotal As Integer
      Dim LRDA() As String
      Dim LRD As List(Of PrintAccount)()
      Dim printlist = CreateLabaRugi(Startdate, EndDate, True, False, Nothing)
      'Add Column
      Dim Table = New DataTable
      Table.Columns.Add(DbColumns.Keterangan)
      ' The upper bound is months × 2 + 1, giving an even actual slot and an odd budget slot for
      ' each month.
      ReDim LRD(CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) * 2 + 1))
      ReDim LRDA(CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) * 2 + 1))
      LRTotal = 0
      For i As Integer = 0 To LRD.Length - 1
         If i Mod 2 = 0 Then
            LRDA(i) = MonthName(DateAdd(DateInterval.Month, LRTotal, Startdate).Month, False) & CStr(DateAdd(DateInterval.Month, LRTotal, Startdate).Year)
            Table.Columns.Add(LRDA(i) & " Aktual")
            LRD(i) = CreateLabaRugi(DateSerial(DateAdd(DateInterval.Month, LRTotal, Startdate).Year, DateAdd(DateInterval.Month, LRTotal, Startdate).Month, 1), _
                                    DateSerial(DateAdd(DateInterval.Month, (LRTotal + 1), Startdate).Year, DateAdd(DateInterval.Month, (LRTotal + 1), Startdate).Month, 0), _
                                    True, False, Nothing)

         Else

            LRDA(i) = MonthName(DateAdd(DateInterval.Month, LRTotal, Startdate).Month, False) & CStr(DateAdd(DateInterval.Month, LRTotal, Startdate).Year)
            Table.Columns.Add(LRDA(i) & " Anggaran")
            LRD(i) = CreateLabaRugiAnggaran(DateSerial(DateAdd(DateInterval.Month, LRTotal, Startdate).Year, DateAdd(DateInterval.Month, LRTotal, Startdate).Month, 1), _
                                            DateSerial(DateAdd(DateInterval.Month, (LRTotal + 1), Startdate).Year, DateAdd(DateInterval.Month, (LRTotal + 1), Startdate).Month, 0), _
                                            False)

            ' The month offset moves on only after the budget slot, keeping each actual and budget
            ' pair on one month.
            LRTotal = LRTotal + 1
         End If
         ' Aligns each slot's list to printlist by Akun; unmatched accounts become Nothing and are
         ' written as 0 below.
         LRD(i) = (From x In printlist Group Join y In LRD(i) _
                  On x.Akun Equals y.Akun _
                  Into Group _
                  From z In Group.DefaultIfEmpty() _
                  Select If(z Is Nothing, Nothing, x.CloneProperties(z))).ToList
      Next
      If Not LRD Is Nothing AndAlso LRD.Count > 0 Then
         For i As Integer = 0 To printlist.Count - 1
            Dim BR As DataRow = Table.NewRow
            BR.Item(DbColumns.Keterangan) = ("→" & printlist(i).Akun)
            For j As Integer = 0 To LRDA.Length - 1
               ' Even j fills the Aktual column and odd j fills the Anggaran column for the same
               ' month label in LRDA(j).
               If j Mod 2 = 0 Then
                  If Not LRD(j)(i) Is Nothing Then
                     BR.Item(LRDA(j) & " Aktual") = LRD(j)(i).Value
                  Else
                     BR.Item(LRDA(j) & " Aktual") = 0
                  End If
               Else
                  If Not LRD(j)(i) Is Nothing Then
                     BR.Item(LRDA(j) & " Anggaran") = LRD(j)(i).Value
                  Else
                     BR.Item(LRDA(j) & " Anggaran") = 0
                  End If
               End If
            Next
            Table.Rows.Add(BR)
         Next
      End If
      CreateLabaRugiPerbandinganAnggaranPeriod = Table
   End Function
   ''' <summary>
   ''' Budget-only monthly report for profit and loss. Rows come from the whole-period
   ''' CreateLabaRugi actual list, and each month's values come from CreateLabaRugiAnggaran with the
   ''' given consolidation flag.
   ''' </summary>
   Public Function CreateLabaRugiAnggaranPeriod(ByVal Startdate As Date, ByVal EndDate As Date, _
                                                  ByVal consolidation As Boolean) As DataTable
      Dim LRDA() As String
      Dim LRAND As List(Of PrintAccount)()
      Dim printlist = CreateLabaRugi(Startdate, EndDate, True, False, Nothing)     'Add Column
      Dim table = New DataTable
      table.Columns.Add(DbColumns.Keterangan)
      ' The count of month boundaries crossed sets the inclusive upper bound, one budget list per
      ' calendar month.
      ReDim LRAND(CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)))
      ReDim LRDA((CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))))
      For i As Integer = 0 To CInt(DateDiff(DateInterval.Month, Startdate, EndDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
         LRDA(i) = MonthName(DateAdd(DateInterval.Month, i, Startdate).Month, False)
         table.Columns.Add(LRDA(i) & CStr(DateAdd(DateInterval.Month, i, Startdate).Year))
         ' Each month runs from its first day to its last, found as day 0 of the following month.
         LRAND(i) = CreateLabaRugiAnggaran(DateSerial(DateAdd(DateInterval.Month, i, Startdate).Year, DateAdd(DateInterval.Month, i, Startdate).Month, 1), _
                                            DateSerial(DateAdd(DateInterval.Month, (i + 1), Startdate).Year, DateAdd(DateInterval.Month, (i + 1), Startdate).Month, 0),
                                            consolidation)
         LRAND(i) = (From x In printlist Group Join y In LRAND(i) _
             On x.Akun Equals y.Akun _
             Into Group _
             From z In Group.DefaultIfEmpty() _
             Select If(z Is Nothing, Nothing, x.CloneProperties(z))).ToList
      Next
      ' Only Nothing is checked here, not Count. With an empty month array, a row per account is
      ' still added, holding just Keterangan.
      If Not LRAND Is Nothing Then
         For i As Integer = 0 To printlist.Count - 1
            Dim BR As DataRow = table.NewRow
            BR.Item(DbColumns.Keterangan) = ("→" & printlist(i).Akun)
            For j As Integer = 0 To LRDA.Length - 1
               ' A month with no budget entry for the account shows 0.
               If Not LRAND(j)(i) Is Nothing Then
                  BR.Item(LRDA(j) & CStr(DateAdd(DateInterval.Month, j, Startdate).Year)) = LRAND(j)(i).Value
               Else
                  BR.Item(LRDA(j) & CStr(DateAdd(DateInterval.Month, j, Startdate).Year)) = 0
               End If
            Next
            table.Rows.Add(BR)
         Next
      End If
      CreateLabaRugiAnggaranPeriod = table
   End Function
End Class
End Namespace
