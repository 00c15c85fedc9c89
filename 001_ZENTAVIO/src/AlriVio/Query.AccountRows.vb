' Builds the indented rows of an account-type section of a financial report: the summary (parent)
' accounts as bold headings, then the leaf accounts with their amounts. Summary rows are placed
' first so that each leaf can be inserted directly under its parent row. Each leaf's amount is
' then added to every ancestor row it can reach. All rows carry a copy of the company profile, and
' the section total is added to the caller's running Total.
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports Microsoft.SqlServer
Imports Newtonsoft.Json
Imports System.Data.Linq
Imports System.Math
Imports IxroRel.Extension
Imports System.Data.OleDb
Imports BIS.System.Security.DAC

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


    ''' <summary>
    ''' PrintList and Total are extended rather than reset, so Total must be initialised by the
    ''' caller. Pos is the base indent level and No the group number stamped on every row. LabaRugi
    ''' picks period movement instead of balance, and all keeps zero-valued leaves. Negate flips
    ''' each leaf's sign, and BranchList, when given, limits history rows to those branches.
    ''' </summary>
    Private Sub GetAccount(No As Integer, Pos As Integer, StartDate As Date, EndDate As Date, AccountType As EnumAccountType, ByRef PrintList As List(Of PrintAccount), ByRef Total As Decimal, all As Boolean, LabaRugi As Boolean, IsProduction As Boolean, Optional Negate As Boolean = False, Optional BranchList As List(Of Branch) = Nothing)
        Using db As New BisDataContext(_SQLCon)
            ' The context is only read, so change tracking is switched off.
            db.ObjectTrackingEnabled = False
            ' The profile values are read once here and copied onto every row built below.
            Dim Address As String = _TheCompanyProfile.Address
            Dim WebAddress As String = _TheCompanyProfile.WebAddress
            Dim Temail As String = _TheCompanyProfile.Email
            Dim TTelp As String = _TheCompanyProfile.FirstPhoneNumber
            Dim TFax As String = _TheCompanyProfile.FirstFaxNumber
            Dim NPWP As String = _TheCompanyProfile.NPWP
            Dim Nama As String = _TheCompanyProfile.CompanyName
            Dim L1 As List(Of Account)
            ' These are the top-level summary accounts of this type, filtered by IsProduction and
            ' taken in AccountID order.
            L1 = (From p In db.Accounts
                  Where p.AccountTypeNo = AccountType
                  Where p.TotalChild > 0 AndAlso p.ParentAccountNo Is Nothing AndAlso
                        p.IsProduction = IsProduction
                  Order By p.AccountID
                  Select p).ToList
            For i As Integer = 0 To L1.Count - 1
                Dim acc As Account = L1(i)
                Dim o1 As PrintAccount
                o1 = New PrintAccount
                o1.Idx = Pos
                o1.GroupNo = No
                ' Each indent level is ten spaces, so Pos = 1 gives a 10-space prefix.
                o1.Akun = Space(o1.Idx * 10) + acc.AccountName
                o1.NoAkun = acc.AccountNo
                o1.ParentAccount = acc.ParentAccountNo
                o1.IsBold = True
                o1.CompanyAddress = Address
                o1.CompanyEmail = Temail
                o1.CompanyFax = TFax
                o1.CompanyName = Nama
                o1.CompanyNPWP = NPWP
                o1.CompanyPhone = TTelp
                o1.CompanyWebsite = WebAddress
                PrintList.Add(o1)
                Dim o2 As IQueryable(Of Account)
                ' These are the summary accounts deeper than the current root, in LevelNo order,
                ' so a parent is handled before its own children.
                o2 = (From p In db.Accounts
                      Where p.AccountTypeNo = AccountType And
                            p.TotalChild > 0 And
                            p.LevelNo > acc.LevelNo
                      Order By p.LevelNo
                      Select p)
                For j As Integer = 0 To o2.Count - 1
                    Dim acc2 As Account = o2.ToList()(j)
                    If acc2.TotalChild = 0 And Not acc2.ParentAccountNo Is Nothing Then
                    Else
                        ' An account already placed, for example under an earlier root, is not
                        ' added again.
                        If PrintList.Where(Function(p) p.NoAkun = acc2.AccountNo).Select(Function(p) p).Count > 0 Then
                        Else
                            Dim O3 As New PrintAccount
                            O3.Idx = Pos + acc2.LevelNo
                            O3.Akun = Space(O3.Idx * 10) + acc2.AccountName
                            O3.NoAkun = acc2.AccountNo
                            O3.GroupNo = No
                            O3.ParentAccount = acc2.ParentAccountNo
                            O3.IsBold = True
                            O3.CompanyAddress = Address
                            O3.CompanyEmail = Temail
                            O3.CompanyFax = TFax
                            O3.CompanyName = Nama
                            O3.CompanyNPWP = NPWP
                            O3.CompanyPhone = TTelp
                            O3.CompanyWebsite = WebAddress
                            Dim ChildPar = acc2.ParentAccountNo
                            Dim root = (From p In PrintList Where (p.NoAkun = ChildPar) Select p)
                            ' If the parent row is not in the list yet, O3 is never added.
                            If root.Count > 0 Then
                                O3.Idx = root.ToList(0).Idx + 1
                                O3.Akun = Space(O3.Idx * 10) + acc2.AccountName
                                ' Each child goes directly after its parent row, so siblings end
                                ' up in the reverse of their processing order.
                                PrintList.Insert(PrintList.IndexOf(root.ToList(0)) + 1, O3)
                            End If
                        End If
                    End If
                Next
            Next
            ' Leaf accounts are taken in descending AccountID order. Because each one is inserted
            ' right after its parent, siblings come out ascending: 102 gives P,102, and then 101
            ' gives P,101,102.
            L1 = (From p In db.Accounts
                  Where p.AccountTypeNo = AccountType AndAlso p.TotalChild = 0
                  Order By p.AccountID Descending
                  Select p).ToList
            For i As Integer = 0 To L1.Count - 1
                Dim Acc As Account = L1(i)
                Dim Rv As IQueryable(Of Decimal) = Nothing
                ' For profit and loss, the amount is the debit-minus-credit movement between
                ' StartDate and EndDate inclusive. Otherwise it is the cumulative balance up to
                ' StartDate, and EndDate is ignored.
                If LabaRugi Then

                    If BranchList Is Nothing Then
                        Rv = (From p In db.AccountHistories Where p.RefDate.Date >= StartDate.Date AndAlso
                              p.RefDate.Date <= EndDate.Date AndAlso p.AccountNo = Acc.AccountNo Select p.Debit - p.Credit)
                    Else
                        ' Branch numbers are matched by their string forms, and rows without a
                        ' branch are excluded.
                        Rv = (From p In db.AccountHistories Where p.RefDate.Date >= StartDate.Date AndAlso
                              p.RefDate.Date <= EndDate.Date AndAlso p.AccountNo = Acc.AccountNo AndAlso p.BranchNo.HasValue AndAlso
                              BranchList.Select(Function(q) CStr(q.BranchNo)).Contains(CStr(CInt(p.BranchNo))) Select p.Debit - p.Credit)

                    End If

                Else
                    If BranchList Is Nothing Then
                        Rv = (From p In db.AccountHistories Where p.RefDate.Date <= StartDate.Date AndAlso p.AccountNo = Acc.AccountNo Select p.Debit - p.Credit)
                    Else
                        Rv = (From p In db.AccountHistories Where p.RefDate.Date <= StartDate.Date AndAlso p.AccountNo = Acc.AccountNo AndAlso p.BranchNo.HasValue AndAlso
                              BranchList.Select(Function(q) CStr(q.BranchNo)).Contains(CStr(CInt(p.BranchNo))) Select p.Debit - p.Credit)
                    End If
                End If
                Dim TheCal As Decimal = 0
                ' TheCal stays 0 when no history rows match, and Sum is only taken when there is
                ' at least one row.
                If Rv.Count > 0 Then
                    TheCal = Rv.Sum
                End If
                ' Negation happens before the total and the roll-up, so both see the flipped sign.
                If Negate Then
                    TheCal = Decimal.Negate(TheCal)
                End If
                ' The total includes leaves whose rows are hidden below, although those only add
                ' zero.
                Total = Total + TheCal
                ' A zero amount produces no row unless all is set.
                If TheCal = 0 And Not all Then

                Else
                    Dim O1 As New PrintAccount
                    O1.Idx = Pos + Acc.LevelNo
                    O1.Akun = Space(O1.Idx * 10) + Acc.AccountName
                    O1.NoAkun = Acc.AccountNo
                    O1.ParentAccount = Acc.ParentAccountNo
                    O1.IsBold = False
                    O1.GroupNo = No
                    O1.Value = TheCal
                    O1.CompanyAddress = Address
                    O1.CompanyEmail = Temail
                    O1.CompanyFax = TFax
                    O1.CompanyName = Nama
                    O1.CompanyNPWP = NPWP
                    O1.CompanyPhone = TTelp
                    O1.CompanyWebsite = WebAddress
                    If Acc.ParentAccountNo Is Nothing Then
                        PrintList.Add(O1)
                    Else
                        Dim PF = (From p In PrintList Where p.NoAkun = Acc.ParentAccountNo Select p)
                        ' When the parent row exists, the leaf's indent becomes the parent's plus
                        ' one. Otherwise the leaf is appended at the end with its LevelNo-based
                        ' indent.
                        If PF.Count > 0 Then
                            O1.Idx = PF.ToList(0).Idx + 1
                            PrintList.Insert(PrintList.IndexOf(PF.ToList(0)) + 1, O1)
                        Else
                            PrintList.Add(O1)
                        End If
                    End If
                    ' The label is rebuilt because Idx may have changed when the parent was found.
                    O1.Akun = Space(O1.Idx * 10) + Acc.AccountName
                    Dim Par = Acc.ParentAccountNo
                    If Par Is Nothing Then

                    Else
                        ' This walks up the parent chain through rows already in the list. A leaf
                        ' of 50 under B under A adds 50 to B and then 50 to A. The walk stops at a
                        ' root or at the first missing ancestor.
                        While True
                            Dim l = From X In PrintList Where X.NoAkun = Par Select X
                            If l.Count > 0 Then
                                l.ToList(0).Value += TheCal
                                Par = l.ToList(0).ParentAccount
                                If Par Is Nothing Then
                                    Exit While
                                End If
                            Else
                                Exit While
                            End If
                        End While
                    End If

                End If

            Next
        End Using
    End Sub
End Class
End Namespace
