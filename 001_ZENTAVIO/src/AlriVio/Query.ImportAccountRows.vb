' Builds report rows from imported account balances. One routine lays out an account-type
' hierarchy as indented PrintAccount rows and rolls each leaf balance up to its ancestors. Another
' routine combines five per-type totals into a single profit-and-loss summary row. Both fill
' caller-owned lists and hand totals back through ByRef Decimal arguments. Indentation is ten
' leading spaces per Idx level, and GroupNo tags every row with the caller's group.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Linq.Dynamic
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports System.Transactions
Imports IxroRel.AdoNetOOP


Namespace AlriVio

    Partial Public Class Query
        Inherits SQLFramework

        ''' <summary>
        ''' Appends rows for one account type to PrintList in two passes. The first pass adds bold
        ''' rows for parent accounts. The second adds non-bold leaf rows under their parents and
        ''' adds each leaf's balance to Total and to the Value of every ancestor row. PrintList may
        ''' already hold rows when this is called.
        ''' </summary>
        Private Sub GetAccountNeracaImport(No As Integer, Pos As Integer, StartDate As DateTime, EndDate As DateTime,
                              AccountType As EnumAccountType,
                              ByRef PrintList As List(Of PrintAccount), ByRef Total As Decimal, BranchNo As Integer,
                              Optional Negate As Boolean = False)
            Using db As New BisDataContext(_SQLCon)
                ' Tracking is switched off because the entities are only read.
                db.ObjectTrackingEnabled = False
                Dim l As List(Of Account)
                ' Calc Transaksi
                l = (From p As Account In db.Accounts
                     Where p.AccountTypeNo = AccountType
                     Where p.TotalChild > 0 AndAlso p.ParentAccountNo Is Nothing
                     Order By p.AccountID
                     Select p).ToList
                ' Each root account that has children gets a bold header row at indent Pos.
                For I As Integer = 0 To l.Count - 1
                    Dim accountRow As Account = l(I)
                    Dim parentAccount As New PrintAccount
                    parentAccount.Idx = Pos
                    parentAccount.GroupNo = No
                    parentAccount.Akun = Space(parentAccount.Idx * 10) + accountRow.AccountName
                    parentAccount.NoAkun = accountRow.AccountNo
                    parentAccount.ParentAccount = accountRow.ParentAccountNo
                    parentAccount.IsBold = True
                    PrintList.Add(parentAccount)
                    ' firstIdx marks this root's header, so the parent check below looks only at
                    ' rows added from this root onward.
                    Dim firstIdx As Integer = PrintList.Count - 1
                    ' The query takes every account of the type that is deeper than the root, not
                    ' just this root's subtree. Ordering by LevelNo adds a parent's row before its
                    ' children, and the PrintList check below keeps the result inside the subtree.
                    Dim qry As IQueryable(Of Account) = (From p As Account In db.Accounts
                                                         Where p.AccountTypeNo = AccountType AndAlso
                                                      p.LevelNo > accountRow.LevelNo
                                                         Order By p.LevelNo
                                                         Select p)
                    Dim count As Integer = qry.Count
                    For j As Integer = 0 To count - 1
                        Dim accRow As Account = qry.ToList()(j)
                        ' Leaf accounts that have a parent are skipped here because the second
                        ' pass places them together with their balances.
                        If accRow.TotalChild = 0 And accRow.ParentAccountNo IsNot Nothing Then
                            Continue For

                        End If
                        ' An account is kept only if its parent already has a row in this root's
                        ' section, which confines the output to the root's descendants.
                        If Not (From t In PrintList.Skip(firstIdx) Where t.NoAkun = accRow.ParentAccountNo Select t).Any Then
                            Continue For
                        End If
                        Dim Account As New PrintAccount
                        ' Indentation follows LevelNo plus one; for example, LevelNo 2 gives Idx 3
                        ' and 30 leading spaces.
                        Account.Idx = accRow.LevelNo + 1
                        Account.Akun = Space(Account.Idx * 10) + accRow.AccountName
                        Account.NoAkun = accRow.AccountNo
                        Account.GroupNo = No
                        Account.ParentAccount = accRow.ParentAccountNo
                        Account.IsBold = True
                        PrintList.Add(Account)
                    Next
                Next
                ' The second pass covers every leaf of the type, including parentless ones, in
                ' descending AccountID order.
                l = (From p As Account In db.Accounts
                     Where p.AccountTypeNo = AccountType AndAlso p.TotalChild = 0
                     Order By p.AccountID Descending
                     Select p).ToList
                For K As Integer = 0 To l.Count - 1
                    Dim acc As Account = l(K)
                    ' History is bounded only by EndDate's date part, so the sum is the balance of
                    ' all imported rows for this branch on or before that day.
                    Dim qry As IQueryable(Of ImportAccountHistory) = (From p As ImportAccountHistory In db.ImportAccountHistories
                                                                      Where p.RefDate.Date <= EndDate.Date _
                                                                        AndAlso p.AccountID = acc.AccountID _
                                                                        AndAlso p.BranchNo = BranchNo
                                                                      Select p)
                    Dim amount = New Decimal
                    Dim ds As IQueryable(Of Decimal) = (From p As ImportAccountHistory In qry
                                                        Select p.Debit - p.Credit)
                    ' The sum is taken only when rows exist, so an empty set leaves amount at
                    ' zero.
                    If ds.Count > 0 Then
                        amount = ds.Sum
                    End If
                    If Negate Then
                        amount = Decimal.Negate(amount)
                    End If
                    ' check if 0 
                    Total += amount
                    ' Total already includes the amount at this point. Zero balances produce no
                    ' row and leave the ancestor values untouched.
                    If amount = 0 Then

                        Continue For
                    End If
                    Dim Account As New PrintAccount
                    Account.Idx = Pos
                    Account.Akun = Space(Account.Idx * 10) + acc.AccountName
                    Account.NoAkun = acc.AccountNo
                    Account.ParentAccount = acc.ParentAccountNo
                    Account.IsBold = False
                    Account.GroupNo = No
                    If acc.ParentAccountNo Is Nothing Then
                        PrintList.Add(Account)
                    Else
                        'build  list
                        Dim Results = From t In PrintList Where t.NoAkun = acc.ParentAccountNo Select t
                        If Results.Count > 0 Then
                            ' The leaf is placed one level below the indent of the first row that
                            ' matches its parent.
                            Account.Idx = Results.ToList()(0).Idx + 1
                            ' Leaves arrive in descending AccountID, and each is inserted directly
                            ' after its parent, so siblings end up ascending. For example, leaf 12
                            ' goes right after parent P, then leaf 11 goes right after P and ahead
                            ' of 12.
                            Dim IdxIns As Integer = PrintList.IndexOf(Results.ToList()(0)) + 1
                            PrintList.Insert(IdxIns, Account)
                        Else
                            ' The parent has no row, so the leaf is appended and keeps indent Pos.
                            PrintList.Add(Account)
                        End If
                    End If
                    ' The label is rebuilt because Idx may have changed above.
                    Account.Akun = Space(Account.Idx * 10) + acc.AccountName
                    ' The walk starts at the leaf's own row, so the leaf gets its amount first,
                    ' followed by each ancestor found by NoAkun. For example, amount 100 on leaf L
                    ' under P under root R adds 100 to L, P and R.
                    Dim ParentNo As String = acc.AccountNo
                    Dim i As Integer = 1
                    Dim ido As Integer = 0
                    Do While True
                        Dim Results = From t In PrintList Where t.NoAkun = ParentNo Select t
                        If Results.Count > 0 Then
                            Dim itemx As PrintAccount = Results.ToList()(0)
                            itemx.Value += amount
                            ParentNo = Results.ToList()(0).ParentAccount
                            ' The walk ends at a row with no parent account, or at a number that
                            ' has no row.
                            If ParentNo Is Nothing Then
                                Exit Do
                            End If
                        Else
                            Exit Do
                        End If
                    Loop
                Next
            End Using
        End Sub

        ''' <summary>
        ''' Builds the profit-and-loss result row. It gathers five account-type totals, combines
        ''' them, writes the result to value, then appends one summary row to ls and returns ls.
        ''' </summary>
        Public Function CountLabaRugiImport(No As Integer, Pos As Integer, Name As String, StartDate As DateTime, EndDate As DateTime, ls As List(Of PrintAccount), ByRef value As Decimal, branchno As Integer) As List(Of PrintAccount)
            Dim PrintList As New List(Of PrintAccount)
            Dim itot As Decimal
            Dim Total As Decimal
            ' itot is zeroed before each group call, and its value after the call is folded into
            ' Total.
            itot = 0
            Total = 0
            '-- Pendapatan
            GetAccountLRImport(1, 2, StartDate, EndDate, EnumAccountType.Pendapatan, PrintList, itot, branchno, True)
            Total += itot
            '-- HPP
            itot = 0
            GetAccountLRImport(3, 2, StartDate, EndDate, EnumAccountType.HPP, PrintList, itot, branchno, False)
            ' HPP is the only group that is subtracted and the only one passed False as the last
            ' argument; every other group is added.
            Total -= itot
            '-- Beban
            itot = 0
            GetAccountLRImport(6, 2, StartDate, EndDate, EnumAccountType.Beban, PrintList, itot, branchno, True)
            Total += itot
            '-- Pendapatan Lain-Lain
            itot = 0
            GetAccountLRImport(10, 3, StartDate, EndDate, EnumAccountType.PendapatanLainLain, PrintList, itot, branchno, True)
            Total += itot
            '-- Beban Lain-Lain
            itot = 0
            GetAccountLRImport(12, 3, StartDate, EndDate, EnumAccountType.BebanLainLain, PrintList, itot, branchno, True)
            Total += itot
            itot = 0
            Dim account As New PrintAccount
            ' value receives the combined total, and the summary row's Value is then copied from
            ' it.
            value = Total
            account.GroupNo = No
            account.GroupName = Name
            ' The label is the group name indented by ten spaces per Pos.
            account.Akun = Space(Pos * 10) + account.GroupName
            account.IsBold = False
            account.FromPeriod = StartDate
            account.EndPeriod = EndDate
            account.Value = value
            account.GroupMarker = ""
            account.AddLine = False
            account.Idx = Pos
            ' The summary row goes onto the caller's list, not the local PrintList.
            ls.Add(account)

            Return ls
        End Function


    End Class
End Namespace
