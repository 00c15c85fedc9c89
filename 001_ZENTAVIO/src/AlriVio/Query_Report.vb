' Builds a profit-and-loss report for a date range as a flat, ordered list of PrintAccount rows
' that a printed report can render top to bottom. Five account types are handled in fixed order:
' 12, 13, 14, 16 and 15. For each type, bold header rows are added for parent accounts first. Leaf
' accounts then get their period balance from AccountHistories, are inserted under their parent
' row, and have that balance rolled up through the parent chain. Section totals feed one running
' net figure, which an optional tax account from setting 7 adjusts at the end, before two pruning
' passes remove header, marker and zero-sum rows.
Imports IxroRel.AdoNetOOP 'Digunakan untuk OOP ADO.Net 4.5
Imports System.Data.SqlClient 'Digunakan untuk ADO.Net
Imports System.Transactions 'Digunakan untuk TransactionScope
Imports System.Text.RegularExpressions 'Digunakang untuk Formating Text
Imports ZENTAVIO.AlriVio
Imports System.Web
Imports System.Text
Imports IxroRel.BaseClass

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Returns the report rows for StartDate to EndDate, comparing whole dates only. All work runs
    ''' on one read-only data context opened on _SQLCon, and the list is returned even when every
    ''' section is empty. The method reads and never writes: it queries Accounts, AccountHistories
    ''' and Settings and builds only in-memory PrintAccount objects.
    ''' </summary>
    Public Function CreateLabaRugiOld(ByVal StartDate As Date, ByVal EndDate As Date) As List(Of PrintAccount)
        ' The one list that every step below appends to, inserts into, updates in place and
        ' finally prunes; the order of rows in it is the printed order.
        Dim _IncomeList As New List(Of PrintAccount)
        ' The context wraps the shared _SQLCon connection and is disposed in the Finally block, so
        ' it is released even when a query throws.
        Dim db As New ZentavioDataContext(_SQLCon)
        Try
            ' Turning tracking off makes every Account and history row read-only, which suits a
            ' report; the data context only accepts this setting before its first query runs, so
            ' it must stay above all queries.
            db.ObjectTrackingEnabled = False
            ' summary collects the signed total of the section being built and is reset between
            ' sections. grandsummary is the running net result that the profit lines and the
            ' before- and after-tax lines print.
            Dim summary As Decimal = 0
            Dim grandsummary As Decimal = 0

            ' Opening bold row for the operating-income section; it has no account number, so the
            ' first pruning pass removes it like the other marker rows.
            Dim itmAcc As New PrintAccount With {
                .GroupNo = 1,
                .GroupName = "Pendapatan Operasional",
                .Akun = "Pendapatan Operasional",
                .IsBold = True,
                .FromPeriod = StartDate,
                .EndPeriod = EndDate
            }
            _IncomeList.Add(itmAcc)

            Dim prncp As PrintAccount
            ' Company profile values are read once and copied onto almost every row, so each
            ' printed row carries the header data without another lookup.
            Dim CompanyName As String = _TheCompanyProfile.CompanyName
            Dim Alamat As String = _TheCompanyProfile.Address
            Dim WebSite As String = _TheCompanyProfile.WebAddress
            Dim Email As String = _TheCompanyProfile.Email
            Dim NoTelp As String = _TheCompanyProfile.FirstPhoneNumber
            Dim Fax As String = _TheCompanyProfile.FirstFaxNumber
            Dim Npwp As String = _TheCompanyProfile.NPWP

            Dim _AccountNO As New List(Of Account)
            ' Top-level parents of type 12: accounts that have children but no parent, taken in
            ' AccountID order.
            _AccountNO = (From p In db.Accounts Where p.AccountTypeNo = 12 And p.TotalChild > 0 And p.ParentAccountNo Is Nothing Order By p.AccountID Select p).ToList

            For i = 0 To _AccountNO.Count - 1
                Dim _GP As Account = _AccountNO(i)


                ' Each root gets Idx 1, which becomes 10 spaces of indentation in the Akun text.
                prncp = New PrintAccount With {
                    .Idx = 1,
                    .GroupNo = 1,
                    .Akun = Space(.Idx * 10) & _GP.AccountName,
                    .NoAkun = _GP.AccountNo,
                    .ParentAccount = _GP.ParentAccountNo,
                    .IsBold = True,
                    .CompanyAddress = Alamat,
                    .CompanyEmail = Email,
                    .CompanyFax = Fax,
                    .CompanyName = CompanyName,
                    .CompanyNPWP = Npwp,
                    .CompanyPhone = NoTelp,
                    .CompanyWebsite = WebSite
                }
                _IncomeList.Add(prncp)

                Dim _PP As New List(Of Account)
                ' Fetches every account of type 12 deeper than this root, shallowest level first.
                ' The filter is only type and level, not ancestry, so with several roots the same
                ' deeper accounts are listed under each of them.
                _PP = (From p In db.Accounts Where p.AccountTypeNo = 12 And p.LevelNo > _GP.LevelNo Order By p.LevelNo Ascending Select p).ToList

                For o = 0 To _PP.Count - 1
                    Dim _P As Account = _PP(o)

                    ' Leaves that have a parent are skipped here because they are placed later,
                    ' under their parent, once their balance is known. Accounts with children, and
                    ' parentless leaves, fall to the Else branch.
                    If _P.TotalChild = 0 And _P.ParentAccountNo IsNot Nothing Then
                    Else
                        ' Indentation follows the stored level: an account at LevelNo 2 gets Idx 3
                        ' and so 30 leading spaces.
                        prncp = New PrintAccount With {
                            .Idx = _P.LevelNo + 1,
                            .Akun = Space(.Idx * 10) & _P.AccountName,
                            .NoAkun = _P.AccountNo,
                            .GroupNo = 1,
                            .ParentAccount = _P.ParentAccountNo,
                            .IsBold = True,
                            .CompanyAddress = Alamat,
                            .CompanyEmail = Email,
                            .CompanyFax = Fax,
                            .CompanyName = CompanyName,
                            .CompanyNPWP = Npwp,
                            .CompanyPhone = NoTelp,
                            .CompanyWebsite = WebSite
                        }
                        _IncomeList.Add(prncp)
                    End If
                Next
            Next

            Dim _PP1 As New List(Of Account)
            ' Leaf accounts are taken in descending AccountID order on purpose. Each one is
            ' inserted directly after its parent row, so the last one inserted ends up first, and
            ' siblings print in ascending AccountID order.
            _PP1 = (From p In db.Accounts Where p.AccountTypeNo = 12 And p.TotalChild = 0 Order By p.AccountID Descending Select p).ToList

            For i = 0 To _PP1.Count - 1
                Dim x As Account = _PP1(i)

                ' Both sides are cut to the date, so an entry stamped late on the end day still
                ' counts, and the range includes both end days.
                Dim TotalQ = From p In db.AccountHistories Where p.RefDate.Date >= StartDate.Date And p.RefDate.Date <= EndDate.Date And p.AccountNo = x.AccountNo Order By p.AccountNo Ascending
                             Select p.Debit - p.Credit
                Dim TotalO As Decimal = 0
                ' Count is checked first so that an account with no history in the range leaves
                ' TotalO at zero instead of summing an empty set.
                If TotalQ.Count > 0 Then TotalO = TotalQ.Sum

                ' The balance is negated so credit-heavy accounts print as positive. For example,
                ' debits of 100 and credits of 1,500 give TotalO = -1,400 and Total = 1,400.
                Dim Total As Decimal = -TotalO
                ' The section sum is updated before the zero check, so skipped accounts still
                ' count, though they only add zero.
                summary = summary + Total
                ' Leaves with no net movement in the period get no row at all.
                If Total = 0 Then
                    Continue For
                End If

                Dim hsl As New PrintAccount
                hsl.Idx = 1
                hsl.Akun = Space(hsl.Idx * 10) & x.AccountName
                hsl.NoAkun = x.AccountNo
                hsl.ParentAccount = x.ParentAccountNo
                hsl.IsBold = False
                hsl.GroupNo = 1
                hsl.CompanyAddress = Alamat
                hsl.CompanyEmail = Email
                hsl.CompanyFax = Fax
                hsl.CompanyName = CompanyName
                hsl.CompanyNPWP = Npwp
                hsl.CompanyPhone = NoTelp
                hsl.CompanyWebsite = WebSite
                ' A parentless leaf goes to the end of the list. Otherwise it goes right after the
                ' first row whose NoAkun is the parent's number, one level deeper than that row.
                ' If no such row exists, it is appended at Idx 1.
                If x.ParentAccountNo Is Nothing Then
                    _IncomeList.Add(hsl)
                Else
                    Dim XX = From p In _IncomeList
                             Where p.NoAkun = x.ParentAccountNo
                             Select p
                    If XX.Count > 0 Then
                        ' Example of the ordering: leaves 103, 102 and 101 under parent P arrive
                        ' in that order. The inserts give P,103, then P,102,103, and finally
                        ' P,101,102,103.
                        hsl.Idx = XX.ToList(0).Idx + 1
                        _IncomeList.Insert(_IncomeList.IndexOf(XX.ToList(0)) + 1, hsl)
                    Else
                        _IncomeList.Add(hsl)
                    End If
                End If
                ' Indentation is rebuilt here because Idx may have changed while the row was being
                ' placed; a parent at Idx 2 puts this leaf at Idx 3 with 30 spaces.
                hsl.Akun = Space(hsl.Idx * 10) & x.AccountName
                Dim ChildAccNo As String = x.AccountNo

                ' Walks upward from the leaf's own row, adding Total to each row found and
                ' following its ParentAccount. The walk stops at a row with no parent or at a
                ' number with no row. Only the first row with a matching NoAkun is updated at each
                ' step. Example: 1,400 on a leaf under A under root R adds 1,400 to the leaf, A
                ' and R.
                While True
                    Dim XX = From p In _IncomeList
                             Where p.NoAkun = ChildAccNo
                             Select p
                    If XX.Count > 0 Then
                        XX.ToList(0).Value += Total
                        ChildAccNo = XX.ToList(0).ParentAccount
                        If ChildAccNo Is Nothing Then Exit While
                    Else
                        Exit While
                    End If
                End While
            Next

            ' The net-sales line carries the type-12 section sum. This value is also the first
            ' amount added to grandsummary.
            Dim prncpBtnMarker As New PrintAccount
            prncpBtnMarker.Akun = "Penjualan Bersih"
            prncpBtnMarker.GroupNo = 2
            prncpBtnMarker.NoAkun = ""
            prncpBtnMarker.GroupMarker = "Penjualan Bersih"
            prncpBtnMarker.Value = summary
            prncpBtnMarker.AddLine = True
            prncpBtnMarker.IsBold = True
            prncpBtnMarker.CompanyAddress = Alamat
            prncpBtnMarker.CompanyEmail = Email
            prncpBtnMarker.CompanyFax = Fax
            prncpBtnMarker.CompanyName = CompanyName
            prncpBtnMarker.CompanyNPWP = Npwp
            prncpBtnMarker.CompanyPhone = NoTelp
            prncpBtnMarker.CompanyWebsite = WebSite
            _IncomeList.Add(prncpBtnMarker)
            grandsummary = grandsummary + summary

            ' The cost-of-goods-sold section starts a fresh section sum.
            summary = 0
            prncpBtnMarker = New PrintAccount
            prncpBtnMarker.Akun = "Cost Of Goods Sold"
            prncpBtnMarker.GroupNo = 3
            prncpBtnMarker.NoAkun = ""
            prncpBtnMarker.GroupMarker = "Penjualan Bersih"
            prncpBtnMarker.IsBold = True
            prncpBtnMarker.CompanyAddress = Alamat
            prncpBtnMarker.CompanyEmail = Email
            prncpBtnMarker.CompanyFax = Fax
            prncpBtnMarker.CompanyName = CompanyName
            prncpBtnMarker.CompanyNPWP = Npwp
            prncpBtnMarker.CompanyPhone = NoTelp
            prncpBtnMarker.CompanyWebsite = WebSite
            _IncomeList.Add(prncpBtnMarker)

            Dim _AcccountNo As New List(Of Account)
            ' Same header pass as above, now for type 13 accounts under GroupNo 3.
            _AcccountNo = (From p In db.Accounts Where p.AccountTypeNo = 13 And p.TotalChild > 0 And p.ParentAccountNo Is Nothing Order By p.AccountID Select p).ToList

            For i = 0 To _AcccountNo.Count - 1
                Dim _GP As Account = _AcccountNo(i)


                prncp = New PrintAccount With {
                    .Idx = 1,
                    .GroupNo = 3,
                    .Akun = Space(.Idx * 10) & _GP.AccountName,
                    .NoAkun = _GP.AccountNo,
                    .ParentAccount = _GP.ParentAccountNo,
                    .IsBold = True,
                    .CompanyAddress = Alamat,
                    .CompanyEmail = Email,
                    .CompanyFax = Fax,
                    .CompanyName = CompanyName,
                    .CompanyNPWP = Npwp,
                    .CompanyPhone = NoTelp,
                    .CompanyWebsite = WebSite
                }
                _IncomeList.Add(prncp)

                Dim _PP2 As New List(Of Account)
                ' As in the type 12 pass, deeper accounts are selected by type and level only.
                _PP2 = (From p In db.Accounts Where p.AccountTypeNo = 13 And p.LevelNo > _GP.LevelNo Order By p.LevelNo Ascending Select p).ToList

                For o = 0 To _PP2.Count - 1
                    Dim _P As Account = _PP2(o)

                    ' Leaves with parents wait for the balance pass below; every other deeper
                    ' account becomes a bold sub-header row.
                    If _P.TotalChild = 0 And _P.ParentAccountNo IsNot Nothing Then
                    Else
                        prncp = New PrintAccount With {
                            .Idx = _P.LevelNo + 1,
                            .Akun = Space(.Idx * 10) & _P.AccountName,
                            .GroupNo = 3,
                            .NoAkun = _P.AccountNo,
                            .ParentAccount = _P.ParentAccountNo,
                            .IsBold = True
                        }
                        _IncomeList.Add(prncp)
                    End If
                Next
            Next

            Dim _AcccountNo3 As New List(Of Account)
            ' Type 13 leaves, again in descending AccountID order so that inserting after the
            ' parent yields ascending order.
            _AcccountNo3 = (From p In db.Accounts Where p.AccountTypeNo = 13 And p.TotalChild = 0 Order By p.AccountID Descending Select p).ToList

            For i = 0 To _AcccountNo3.Count - 1
                Dim ProductBtn As Account = _AcccountNo3(i)

                Dim TotalQ = From p In db.AccountHistories Where p.RefDate.Date >= StartDate.Date And p.RefDate.Date <= EndDate.Date And p.AccountNo = ProductBtn.AccountNo Order By p.AccountNo Ascending
                             Select p.Debit - p.Credit
                Dim TotalO As Decimal = 0
                If TotalQ.Count > 0 Then TotalO = TotalQ.Sum

                ' The same negation applies here, so debit-heavy cost accounts come out negative.
                ' For example, a 6,000 debit balance gives Total = -6,000.
                Dim Total As Decimal = -TotalO
                summary = summary + Total
                If Total = 0 Then
                    Continue For
                End If

                Dim hsl As New PrintAccount
                hsl.Idx = 1
                hsl.Akun = Space(hsl.Idx * 10) & ProductBtn.AccountName
                hsl.NoAkun = ProductBtn.AccountNo
                hsl.GroupNo = 3
                hsl.ParentAccount = ProductBtn.ParentAccountNo
                hsl.IsBold = False
                hsl.CompanyAddress = Alamat
                hsl.CompanyEmail = Email
                hsl.CompanyFax = Fax
                hsl.CompanyName = CompanyName
                hsl.CompanyNPWP = Npwp
                hsl.CompanyPhone = NoTelp
                hsl.CompanyWebsite = WebSite
                ' Placement and indentation follow the same rules as the type 12 leaves.
                If ProductBtn.ParentAccountNo Is Nothing Then
                    _IncomeList.Add(hsl)
                Else
                    Dim XXE = From p In _IncomeList
                              Where p.NoAkun = ProductBtn.ParentAccountNo
                              Select p
                    If XXE.Count > 0 Then
                        hsl.Idx = XXE.ToList(0).Idx + 1
                        _IncomeList.Insert(_IncomeList.IndexOf(XXE.ToList(0)) + 1, hsl)
                    Else
                        _IncomeList.Add(hsl)
                    End If
                End If

                hsl.Akun = Space(hsl.Idx * 10) & ProductBtn.AccountName
                Dim ChildAccNo As String = ProductBtn.AccountNo

                ' Rolls the cost up the parent chain exactly as for the income leaves.
                While True
                    Dim XX = From p In _IncomeList
                             Where p.NoAkun = ChildAccNo
                             Select p
                    If XX.Count > 0 Then
                        XX.ToList(0).Value += Total
                        ChildAccNo = XX.ToList(0).ParentAccount
                        If ChildAccNo Is Nothing Then Exit While
                    Else
                        Exit While
                    End If
                End While
            Next

            ' Prints the type 13 section sum, which is normally negative because of the sign rule
            ' above.
            Dim prncpAfterMarker As New PrintAccount
            prncpAfterMarker.Akun = "Total Cost Of Goods Sold"
            prncpAfterMarker.GroupNo = 4
            prncpAfterMarker.NoAkun = ""
            prncpAfterMarker.Value = summary
            prncpAfterMarker.IsBold = True
            prncpAfterMarker.AddLine = True
            prncpAfterMarker.CompanyAddress = Alamat
            prncpAfterMarker.CompanyEmail = Email
            prncpAfterMarker.CompanyFax = Fax
            prncpAfterMarker.CompanyName = CompanyName
            prncpAfterMarker.CompanyNPWP = Npwp
            prncpAfterMarker.CompanyPhone = NoTelp
            prncpAfterMarker.CompanyWebsite = WebSite
            _IncomeList.Add(prncpAfterMarker)
            ' Adding the negative cost total to the net-sales total gives the gross result. For
            ' example, 10,000 in sales and -6,000 in cost leave grandsummary at 4,000.
            grandsummary = grandsummary + summary

            prncpAfterMarker = New PrintAccount
            prncpAfterMarker.Akun = "Laba Bersih"
            prncpAfterMarker.GroupNo = 5

            prncpAfterMarker.NoAkun = ""
            prncpAfterMarker.AddLine = True
            ' Shows the running figure as it stands after sales and cost of goods sold.
            prncpAfterMarker.Value = grandsummary
            prncpAfterMarker.IsBold = True
            prncpAfterMarker.CompanyAddress = Alamat
            prncpAfterMarker.CompanyEmail = Email
            prncpAfterMarker.CompanyFax = Fax
            prncpAfterMarker.CompanyName = CompanyName
            prncpAfterMarker.CompanyNPWP = Npwp
            prncpAfterMarker.CompanyPhone = NoTelp
            prncpAfterMarker.CompanyWebsite = WebSite
            _IncomeList.Add(prncpAfterMarker)

            ' The operating-expense section starts a fresh sum.
            summary = 0

            prncpAfterMarker = New PrintAccount
            prncpAfterMarker.Akun = "Biaya Operasional"
            prncpAfterMarker.GroupNo = 6
            prncpAfterMarker.IsBold = True
            prncpAfterMarker.CompanyAddress = Alamat
            prncpAfterMarker.CompanyEmail = Email
            prncpAfterMarker.CompanyFax = Fax
            prncpAfterMarker.CompanyName = CompanyName
            prncpAfterMarker.CompanyNPWP = Npwp
            prncpAfterMarker.CompanyPhone = NoTelp
            prncpAfterMarker.CompanyWebsite = WebSite
            _IncomeList.Add(prncpAfterMarker)

            Dim _AcccountNo4 As New List(Of Account)
            ' Type 14 root parents, built below with property assignments rather than an
            ' initializer but with the same Idx 1 and bold style.
            _AcccountNo4 = (From p In db.Accounts Where p.AccountTypeNo = 14 And p.TotalChild > 0 And p.ParentAccountNo Is Nothing Order By p.AccountID Select p).ToList

            For i = 0 To _AcccountNo4.Count - 1
                Dim x As Account = _AcccountNo4(i)

                Dim hsl As New PrintAccount
                hsl.Idx = 1
                hsl.Akun = Space(hsl.Idx * 10) & x.AccountName
                hsl.NoAkun = x.AccountNo
                hsl.GroupNo = 6
                hsl.ParentAccount = x.ParentAccountNo
                hsl.IsBold = True
                hsl.CompanyAddress = Alamat
                hsl.CompanyEmail = Email
                hsl.CompanyFax = Fax
                hsl.CompanyName = CompanyName
                hsl.CompanyNPWP = Npwp
                hsl.CompanyPhone = NoTelp
                hsl.CompanyWebsite = WebSite
                _IncomeList.Add(hsl)

                Dim _PP4 As New List(Of Account)
                ' Deeper type 14 accounts, filtered by type and level as in the earlier passes.
                _PP4 = (From p In db.Accounts Where p.AccountTypeNo = 14 And p.LevelNo > x.LevelNo Order By p.LevelNo Ascending Select p).ToList

                For o = 0 To _PP4.Count - 1
                    Dim _P As Account = _PP4(o)

                    If _P.TotalChild = 0 And _P.ParentAccountNo IsNot Nothing Then
                    Else
                        hsl = New PrintAccount With {
                           .Idx = _P.LevelNo + 1,
                           .Akun = Space(.Idx * 10) & _P.AccountName,
                           .NoAkun = _P.AccountNo,
                           .GroupNo = 6,
                           .ParentAccount = _P.ParentAccountNo,
                           .IsBold = True,
                           .CompanyAddress = Alamat,
                           .CompanyEmail = Email,
                           .CompanyFax = Fax,
                           .CompanyName = CompanyName,
                           .CompanyNPWP = Npwp,
                           .CompanyPhone = NoTelp,
                           .CompanyWebsite = WebSite
                       }
                        _IncomeList.Add(hsl)
                    End If
                Next
            Next

            Dim _AcccountNo1 As New List(Of Account)
            ' Type 14 leaves in descending AccountID order, for ascending order after insertion.
            _AcccountNo1 = (From p In db.Accounts Where p.AccountTypeNo = 14 And p.TotalChild = 0 Order By p.AccountID Descending Select p).ToList

            For i = 0 To _AcccountNo1.Count - 1
                Dim x As Account = _AcccountNo1(i)

                Dim TotalQ = From p In db.AccountHistories Where p.RefDate.Date >= StartDate.Date And p.RefDate.Date <= EndDate.Date And p.AccountNo = x.AccountNo Order By p.AccountNo Ascending
                             Select p.Debit - p.Credit
                Dim TotalO As Decimal = 0
                If TotalQ.Count > 0 Then TotalO = TotalQ.Sum

                ' Expense balances are negated like the others, so debit-heavy expenses reduce
                ' grandsummary when the section is closed.
                Dim Total As Decimal = -TotalO
                summary = summary + Total
                If Total = 0 Then
                    Continue For
                End If

                Dim hsl As New PrintAccount
                hsl.Idx = 1
                hsl.Akun = Space(hsl.Idx * 10) & x.AccountName
                hsl.NoAkun = x.AccountNo
                hsl.ParentAccount = x.ParentAccountNo
                hsl.IsBold = False
                hsl.CompanyAddress = Alamat
                hsl.CompanyEmail = Email
                hsl.CompanyFax = Fax
                hsl.CompanyName = CompanyName
                hsl.CompanyNPWP = Npwp
                hsl.CompanyPhone = NoTelp
                hsl.CompanyWebsite = WebSite
                hsl.GroupNo = 6
                ' Placement follows the same parent lookup and falls back to appending.
                If x.ParentAccountNo Is Nothing Then
                    _IncomeList.Add(hsl)
                Else
                    Dim XXE = From p In _IncomeList
                              Where p.NoAkun = x.ParentAccountNo
                              Select p
                    If XXE.Count > 0 Then
                        hsl.Idx = XXE.ToList(0).Idx + 1
                        _IncomeList.Insert(_IncomeList.IndexOf(XXE.ToList(0)) + 1, hsl)
                    Else
                        _IncomeList.Add(hsl)
                    End If
                End If

                hsl.Akun = Space(hsl.Idx * 10) & x.AccountName
                Dim ChildAccNo As String = x.AccountNo

                ' The same roll-up walk runs from the leaf through its ancestors.
                While True
                    Dim XX = From p In _IncomeList
                             Where p.NoAkun = ChildAccNo
                             Select p
                    If XX.Count > 0 Then
                        XX.ToList(0).Value += Total
                        ChildAccNo = XX.ToList(0).ParentAccount
                        If ChildAccNo Is Nothing Then Exit While
                    Else
                        Exit While
                    End If
                End While
            Next

            prncpAfterMarker = New PrintAccount
            prncpAfterMarker.Akun = "Total Biaya Operasional"
            prncpAfterMarker.GroupNo = 7
            prncpAfterMarker.AddLine = True
            ' Shows the operating-expense section sum.
            prncpAfterMarker.Value = summary
            prncpAfterMarker.IsBold = True
            prncpAfterMarker.CompanyAddress = Alamat
            prncpAfterMarker.CompanyEmail = Email
            prncpAfterMarker.CompanyFax = Fax
            prncpAfterMarker.CompanyName = CompanyName
            prncpAfterMarker.CompanyNPWP = Npwp
            prncpAfterMarker.CompanyPhone = NoTelp
            prncpAfterMarker.CompanyWebsite = WebSite
            _IncomeList.Add(prncpAfterMarker)
            ' The running net now reflects sales, cost of goods sold and operating expenses.
            grandsummary = grandsummary + summary

            summary = 0
            prncpAfterMarker = New PrintAccount
            prncpAfterMarker.Akun = "Total Pendapatan"
            prncpAfterMarker.GroupNo = 8
            ' Prints grandsummary as it stands here, which is the operating result.
            prncpAfterMarker.Value = grandsummary
            prncpAfterMarker.IsBold = True
            prncpAfterMarker.AddLine = True
            prncpAfterMarker.CompanyAddress = Alamat
            prncpAfterMarker.CompanyEmail = Email
            prncpAfterMarker.CompanyFax = Fax
            prncpAfterMarker.CompanyName = CompanyName
            prncpAfterMarker.CompanyNPWP = Npwp
            prncpAfterMarker.CompanyPhone = NoTelp
            prncpAfterMarker.CompanyWebsite = WebSite
            _IncomeList.Add(prncpAfterMarker)

            prncpAfterMarker = New PrintAccount
            ' A bold caption for the other income and expense block; it carries no value.
            prncpAfterMarker.Akun = "Pendapatan Dan Biaya Lain"
            prncpAfterMarker.GroupNo = 9
            prncpAfterMarker.IsBold = True
            prncpAfterMarker.CompanyAddress = Alamat
            prncpAfterMarker.CompanyEmail = Email
            prncpAfterMarker.CompanyFax = Fax
            prncpAfterMarker.CompanyName = CompanyName
            prncpAfterMarker.CompanyNPWP = Npwp
            prncpAfterMarker.CompanyPhone = NoTelp
            prncpAfterMarker.CompanyWebsite = WebSite
            _IncomeList.Add(prncpAfterMarker)

            prncpAfterMarker = New PrintAccount
            ' Idx 1 indents this caption one step; the roots below it use Idx 2 so they print
            ' inside it.
            prncpAfterMarker.Idx = 1
            prncpAfterMarker.Akun = Space(prncpAfterMarker.Idx * 10) & "Pendapatan Lain Lain"
            prncpAfterMarker.GroupNo = 10
            prncpAfterMarker.IsBold = True
            prncpAfterMarker.CompanyAddress = Alamat
            prncpAfterMarker.CompanyEmail = Email
            prncpAfterMarker.CompanyFax = Fax
            prncpAfterMarker.CompanyName = CompanyName
            prncpAfterMarker.CompanyNPWP = Npwp
            prncpAfterMarker.CompanyPhone = NoTelp
            prncpAfterMarker.CompanyWebsite = WebSite

            _IncomeList.Add(prncpAfterMarker)


            ' othersummary combines the type 16 and type 15 leaf balances, so the block has one
            ' combined figure besides its two section sums.
            Dim othersummary As Decimal = 0

            Dim _AcccountNo8 As New List(Of Account)
            ' Type 16 roots, starting at Idx 2 so that they sit under the caption row.
            _AcccountNo8 = (From p In db.Accounts Where p.AccountTypeNo = 16 And p.TotalChild > 0 And p.ParentAccountNo Is Nothing Order By p.AccountID Select p).ToList

            For i = 0 To _AcccountNo8.Count - 1
                Dim x As Account = _AcccountNo8(i)

                prncp = New PrintAccount With {
                    .Idx = 2,
                    .Akun = Space(.Idx * 10) & x.AccountName,
                    .NoAkun = x.AccountNo,
                    .GroupNo = 10,
                    .ParentAccount = x.ParentAccountNo,
                    .IsBold = True,
                    .CompanyAddress = Alamat,
                    .CompanyEmail = Email,
                    .CompanyFax = Fax,
                    .CompanyName = CompanyName,
                    .CompanyNPWP = Npwp,
                    .CompanyPhone = NoTelp,
                    .CompanyWebsite = WebSite
                }
                _IncomeList.Add(prncp)
                Dim _PP7 As New List(Of Account)
                ' Deeper type 16 accounts; deeper sub-headers take LevelNo + 1 as their Idx, just
                ' like the other sections.
                _PP7 = (From p In db.Accounts Where p.AccountTypeNo = 16 And p.LevelNo > x.LevelNo Order By p.LevelNo Ascending Select p).ToList

                For o = 0 To _PP7.Count - 1
                    Dim _P As Account = _PP7(o)

                    If _P.TotalChild = 0 And _P.ParentAccountNo IsNot Nothing Then
                    Else
                        prncp = New PrintAccount With {
                           .Idx = _P.LevelNo + 1,
                           .Akun = Space(.Idx * 10) & _P.AccountName,
                           .NoAkun = _P.AccountNo,
                           .GroupNo = 10,
                           .ParentAccount = _P.ParentAccountNo,
                           .IsBold = True,
                           .CompanyAddress = Alamat,
                           .CompanyEmail = Email,
                           .CompanyFax = Fax,
                           .CompanyName = CompanyName,
                           .CompanyNPWP = Npwp,
                           .CompanyPhone = NoTelp,
                           .CompanyWebsite = WebSite
                       }
                        _IncomeList.Add(prncp)
                    End If
                Next
            Next

            Dim _AcccountNo6 As New List(Of Account)
            ' Type 16 leaves in descending AccountID order.
            _AcccountNo6 = (From p In db.Accounts Where p.AccountTypeNo = 16 And p.TotalChild = 0 Order By p.AccountID Descending Select p).ToList

            For i = 0 To _AcccountNo6.Count - 1
                Dim x As Account = _AcccountNo6(i)

                Dim TotalQ = From p In db.AccountHistories Where p.RefDate.Date >= StartDate.Date And p.RefDate.Date <= EndDate.Date And p.AccountNo = x.AccountNo Order By p.AccountNo Ascending
                             Select p.Debit - p.Credit
                Dim TotalO As Decimal = 0
                If TotalQ.Count > 0 Then TotalO = TotalQ.Sum

                Dim Total As Decimal = -TotalO
                summary = summary + Total
                ' Each type 16 leaf balance goes into both the section sum and the combined figure
                ' for the other block.
                othersummary = othersummary + Total
                If Total = 0 Then
                    Continue For
                End If

                Dim hsl As New PrintAccount
                hsl.Idx = 1
                hsl.Akun = Space(hsl.Idx * 10) & x.AccountName
                hsl.NoAkun = x.AccountNo
                hsl.ParentAccount = x.ParentAccountNo
                hsl.IsBold = False
                hsl.CompanyAddress = Alamat
                hsl.CompanyEmail = Email
                hsl.CompanyFax = Fax
                hsl.CompanyName = CompanyName
                hsl.CompanyNPWP = Npwp
                hsl.CompanyPhone = NoTelp
                hsl.CompanyWebsite = WebSite
                hsl.GroupNo = 10
                ' Placement follows the same parent lookup used in the other sections.
                If x.ParentAccountNo Is Nothing Then
                    _IncomeList.Add(hsl)
                Else
                    Dim XXE = From p In _IncomeList
                              Where p.NoAkun = x.ParentAccountNo
                              Select p
                    If XXE.Count > 0 Then
                        hsl.Idx = XXE.ToList(0).Idx + 1
                        _IncomeList.Insert(_IncomeList.IndexOf(XXE.ToList(0)) + 1, hsl)
                    Else
                        _IncomeList.Add(hsl)
                    End If
                End If

                hsl.Akun = Space(hsl.Idx * 10) & x.AccountName
                Dim ChildAccNo As String = x.AccountNo

                ' The same roll-up walk applies to the type 16 leaves.
                While True
                    Dim XX = From p In _IncomeList
                             Where p.NoAkun = ChildAccNo
                             Select p
                    If XX.Count > 0 Then
                        XX.ToList(0).Value += Total
                        ChildAccNo = XX.ToList(0).ParentAccount
                        If ChildAccNo Is Nothing Then Exit While
                    Else
                        Exit While
                    End If
                End While
            Next

            prncpAfterMarker = New PrintAccount
            prncpAfterMarker.Idx = 1
            ' Total line for other income; its Value is not assigned here.
            prncpAfterMarker.Akun = Space(prncpAfterMarker.Idx * 10) & "Total Pendapatan Lain Lain"
            prncpAfterMarker.GroupNo = 11
            prncpAfterMarker.IsBold = True
            prncpAfterMarker.AddLine = True
            prncpAfterMarker.CompanyAddress = Alamat
            prncpAfterMarker.CompanyEmail = Email
            prncpAfterMarker.CompanyFax = Fax
            prncpAfterMarker.CompanyName = CompanyName
            prncpAfterMarker.CompanyNPWP = Npwp
            prncpAfterMarker.CompanyPhone = NoTelp
            prncpAfterMarker.CompanyWebsite = WebSite

            _IncomeList.Add(prncpAfterMarker)
            ' The type 16 section sum joins the running net even though the line above does not
            ' print it.
            grandsummary = grandsummary + summary

            ' The other-expense section starts a fresh sum.
            summary = 0

            prncpAfterMarker = New PrintAccount
            prncpAfterMarker.Idx = 1
            ' A caption for other expenses; unlike most rows, it gets only the indent, text, group
            ' and bold flag.
            prncpAfterMarker.Akun = Space(prncpAfterMarker.Idx * 10) & "Pengeluaran Lain Lain"
            prncpAfterMarker.GroupNo = 12
            prncpAfterMarker.IsBold = True
            _IncomeList.Add(prncpAfterMarker)

            Dim _AcccountNo9 As New List(Of Account)
            ' Type 15 roots, also at Idx 2 under the caption row.
            _AcccountNo9 = (From p In db.Accounts Where p.AccountTypeNo = 15 And p.TotalChild > 0 And p.ParentAccountNo Is Nothing Order By p.AccountID Select p).ToList

            For i = 0 To _AcccountNo9.Count - 1
                Dim x As Account = _AcccountNo9(i)

                prncp = New PrintAccount With {
                    .Idx = 2,
                    .GroupNo = 12,
                    .Akun = Space(.Idx * 10) & x.AccountName,
                    .NoAkun = x.AccountNo,
                    .ParentAccount = x.ParentAccountNo,
                    .IsBold = True,
                    .CompanyAddress = Alamat,
                    .CompanyEmail = Email,
                    .CompanyFax = Fax,
                    .CompanyName = CompanyName,
                    .CompanyNPWP = Npwp,
                    .CompanyPhone = NoTelp,
                    .CompanyWebsite = WebSite
                }
                _IncomeList.Add(prncp)

                Dim _PP8 As New List(Of Account)
                ' Deeper type 15 accounts, selected by type and level only.
                _PP8 = (From p In db.Accounts Where p.AccountTypeNo = 15 And p.LevelNo > x.LevelNo Order By p.LevelNo Ascending Select p).ToList

                For o = 0 To _PP8.Count - 1
                    Dim _P As Account = _PP8(o)

                    If _P.TotalChild = 0 And _P.ParentAccountNo IsNot Nothing Then
                    Else
                        prncp = New PrintAccount With {
                            .Idx = _P.LevelNo + 1,
                            .GroupNo = 12,
                            .Akun = Space(.Idx * 10) & _P.AccountName,
                            .NoAkun = _P.AccountNo,
                            .ParentAccount = _P.ParentAccountNo,
                            .IsBold = True,
                            .CompanyAddress = Alamat,
                            .CompanyEmail = Email,
                            .CompanyFax = Fax,
                            .CompanyName = CompanyName,
                            .CompanyNPWP = Npwp,
                            .CompanyPhone = NoTelp,
                            .CompanyWebsite = WebSite
                        }
                        _IncomeList.Add(prncp)
                    End If
                Next
            Next

            Dim _AcccountNo7 As New List(Of Account)
            ' Type 15 leaves in descending AccountID order.
            _AcccountNo7 = (From p In db.Accounts Where p.AccountTypeNo = 15 And p.TotalChild = 0 Order By p.AccountID Descending Select p).ToList

            For i = 0 To _AcccountNo7.Count - 1
                Dim x As Account = _AcccountNo7(i)

                Dim TotalQ = From p In db.AccountHistories Where p.RefDate.Date >= StartDate.Date And p.RefDate.Date <= EndDate.Date And p.AccountNo = x.AccountNo Order By p.AccountNo Ascending
                             Select p.Debit - p.Credit
                Dim TotalO As Decimal = 0
                If TotalQ.Count > 0 Then TotalO = TotalQ.Sum

                Dim Total As Decimal = -TotalO
                ' Negated balance goes into both the section sum and the combined figure for the
                ' other block.
                summary = summary + Total
                othersummary = othersummary + Total
                If Total = 0 Then
                    Continue For
                End If

                Dim hsl As New PrintAccount
                hsl.Idx = 1
                hsl.Akun = Space(hsl.Idx * 10) & x.AccountName
                hsl.NoAkun = x.AccountNo
                hsl.ParentAccount = x.ParentAccountNo
                hsl.IsBold = False
                hsl.GroupNo = 12
                hsl.CompanyAddress = Alamat
                hsl.CompanyEmail = Email
                hsl.CompanyFax = Fax
                hsl.CompanyName = CompanyName
                hsl.CompanyNPWP = Npwp
                hsl.CompanyPhone = NoTelp
                hsl.CompanyWebsite = WebSite
                ' Placement follows the same parent lookup.
                If x.ParentAccountNo Is Nothing Then
                    _IncomeList.Add(hsl)
                Else
                    Dim XXE = From p In _IncomeList
                              Where p.NoAkun = x.ParentAccountNo
                              Select p
                    If XXE.Count > 0 Then
                        hsl.Idx = XXE.ToList(0).Idx + 1
                        _IncomeList.Insert(_IncomeList.IndexOf(XXE.ToList(0)) + 1, hsl)
                    Else
                        _IncomeList.Add(hsl)
                    End If
                End If

                hsl.Akun = Space(hsl.Idx * 10) & x.AccountName
                Dim ChildAccNo As String = x.AccountNo

                ' The same roll-up walk runs through the parent chain.
                While True
                    Dim XX = From p In _IncomeList
                             Where p.NoAkun = ChildAccNo
                             Select p
                    If XX.Count > 0 Then
                        XX.ToList(0).Value += Total
                        ChildAccNo = XX.ToList(0).ParentAccount
                        If ChildAccNo Is Nothing Then Exit While
                    Else
                        Exit While
                    End If
                End While
            Next

            prncpAfterMarker = New PrintAccount
            prncpAfterMarker.Idx = 1
            prncpAfterMarker.Akun = Space(prncpAfterMarker.Idx * 10) & "Total Pengeluaran Lain Lain"
            prncpAfterMarker.GroupNo = 13
            prncpAfterMarker.IsBold = True
            prncpAfterMarker.AddLine = True
            ' Prints the type 15 section sum.
            prncpAfterMarker.Value = summary
            prncpAfterMarker.CompanyAddress = Alamat
            prncpAfterMarker.CompanyEmail = Email
            prncpAfterMarker.CompanyFax = Fax
            prncpAfterMarker.CompanyName = CompanyName
            prncpAfterMarker.CompanyNPWP = Npwp
            prncpAfterMarker.CompanyPhone = NoTelp
            prncpAfterMarker.CompanyWebsite = WebSite

            _IncomeList.Add(prncpAfterMarker)
            ' After this step grandsummary holds all five sections combined.
            grandsummary = grandsummary + summary

            summary = 0

            prncpAfterMarker = New PrintAccount
            prncpAfterMarker.Idx = 1
            ' The combined type 16 and type 15 figure, gathered leaf by leaf.
            prncpAfterMarker.Value = othersummary
            prncpAfterMarker.Akun = "Total Pendapatan dan Pengeluaran Lain Lain"
            prncpAfterMarker.GroupNo = 14
            prncpAfterMarker.IsBold = True
            prncpAfterMarker.AddLine = True
            prncpAfterMarker.CompanyAddress = Alamat
            prncpAfterMarker.CompanyEmail = Email
            prncpAfterMarker.CompanyFax = Fax
            prncpAfterMarker.CompanyName = CompanyName
            prncpAfterMarker.CompanyNPWP = Npwp
            prncpAfterMarker.CompanyPhone = NoTelp
            prncpAfterMarker.CompanyWebsite = WebSite
            _IncomeList.Add(prncpAfterMarker)

            prncpAfterMarker = New PrintAccount
            prncpAfterMarker.Idx = 1
            ' The before-tax result is the running net after all five sections.
            prncpAfterMarker.Value = grandsummary
            prncpAfterMarker.Akun = "L/R Bersih (Sebelum Pajak)"
            prncpAfterMarker.GroupNo = 15
            prncpAfterMarker.AddLine = True
            prncpAfterMarker.IsBold = True
            prncpAfterMarker.CompanyAddress = Alamat
            prncpAfterMarker.CompanyEmail = Email
            prncpAfterMarker.CompanyFax = Fax
            prncpAfterMarker.CompanyName = CompanyName
            prncpAfterMarker.CompanyNPWP = Npwp
            prncpAfterMarker.CompanyPhone = NoTelp
            prncpAfterMarker.CompanyWebsite = WebSite
            _IncomeList.Add(prncpAfterMarker)

            ' Setting 7 holds an account number in SettingValue. When the setting or its value is
            ' absent, the after-tax line equals the before-tax line.
            Dim settingQuery = From p In db.Settings
                               Where p.SettingNo = 7
                               Select p
            If settingQuery.Count > 0 Then
                Dim setting2 As Setting = settingQuery.ToList(0)
                If setting2.SettingValue IsNot Nothing Then

                    ' The tax account's history is summed over the same inclusive date range and
                    ' with the same empty-set guard as the leaf accounts.
                    Dim TotalPajakQ = From p In db.AccountHistories Where p.RefDate.Date >= StartDate.Date And p.RefDate.Date <= EndDate.Date And p.AccountNo = setting2.SettingValue Order By p.AccountNo Ascending
                                      Select p.Debit - p.Credit
                    Dim TotalPajakO As Decimal = 0
                    If TotalPajakQ.Count > 0 Then TotalPajakO = TotalPajakQ.Sum

                    ' The same negation is used here, so a 500 debit balance on the tax account
                    ' gives -500 and lowers the result by 500.
                    Dim TotalPajak As Decimal = -TotalPajakO
                    grandsummary = grandsummary + TotalPajak
                End If
            End If

            prncpAfterMarker = New PrintAccount
            prncpAfterMarker.Idx = 1
            ' Prints the after-tax figure. It is the only row kept through the first pruning pass,
            ' because that pass only touches GroupNo below 16.
            prncpAfterMarker.Value = grandsummary
            prncpAfterMarker.Akun = "L/R Bersih (Setelah Pajak)"
            prncpAfterMarker.GroupNo = 16
            prncpAfterMarker.AddLine = True
            prncpAfterMarker.IsBold = True
            prncpAfterMarker.CompanyAddress = Alamat
            prncpAfterMarker.CompanyEmail = Email
            prncpAfterMarker.CompanyFax = Fax
            prncpAfterMarker.CompanyName = CompanyName
            prncpAfterMarker.CompanyNPWP = Npwp
            prncpAfterMarker.CompanyPhone = NoTelp
            prncpAfterMarker.CompanyWebsite = WebSite
            _IncomeList.Add(prncpAfterMarker)

            ' Matches every row below GroupNo 16 that is bold, starts with "Total", or has a zero
            ' value and no account number. Every header, sub-header and marker row built above is
            ' bold, so only the non-bold leaf rows are left, along with the final row.
            Dim items = From p In _IncomeList
                        Where ((p.Value = 0 And p.NoAkun = "") Or (p.Akun Like "Total*") = True Or p.IsBold = True) And p.GroupNo < 16
                        Select p
            ' The query is deferred and runs again on each Count and ToList, so each pass removes
            ' the current first match until none remain.
            If items.Count > 0 Then
                Do
                    _IncomeList.Remove(items.ToList(0))
                Loop While items.Count <> 0
            End If

            ' This deferred query is also re-evaluated on every access, so it always reflects rows
            ' removed in the loop below.
            Dim items1 = From p In _IncomeList
                         Where p.GroupNo < 16
                         Select p

            ' Position within items1 of the row being checked. It only advances when nothing is
            ' removed, because a removal shifts the later rows into the current position.
            Dim ChekID As Integer = 0
            If items1.Count > 0 Then
                Do
                    Dim d As New PrintAccount
                    d = items1.ToList(ChekID)
                    ' Collects every row with a higher GroupNo than the checked row; the after-tax
                    ' row always qualifies while it is still in the list.
                    Dim items2 = From p In _IncomeList
                                 Where p.GroupNo > d.GroupNo
                                 Select p

                    ' A row with nothing in a later group is dropped, and the same position is
                    ' checked again on the next pass.
                    If items2.Count = 0 Then
                        _IncomeList.Remove(d)
                    Else
                        ' Adds the Value of every row in the later groups, regardless of the group
                        ' each belongs to.
                        Dim TotalItems = items2.Sum(Function(p) p.Value)

                        ' When the later rows sum to zero, the first of them in list order is
                        ' removed and the same position is checked again.
                        If TotalItems = 0 Then
                            _IncomeList.Remove(items2.ToList(0))
                        Else
                            ' A nonzero later sum keeps the row and moves to the next position;
                            ' the loop ends after the last one, or when ChekID reaches the current
                            ' count.
                            If ChekID >= items1.Count - 1 Then Exit Do Else ChekID += 1
                        End If
                    End If
                Loop While items1.Count <> ChekID
            End If
        Finally
            ' Runs on success and on any exception from the queries above, releasing the data
            ' context.
            If db IsNot Nothing Then db.Dispose()
        End Try
        ' The pruned rows are returned in print order, with group numbers that a report can group
        ' or rule lines by.
        Return _IncomeList
    End Function

End Class
End Namespace
