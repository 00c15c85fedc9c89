' Builds a printable, indented budget listing for one account type and adds to a running grand
' total. It first lays out bold header rows for each top-level parent account and for the non-leaf
' accounts beneath it. It then sums budget period amounts for each leaf account, year by year.
' Each nonzero leaf amount becomes a row placed directly under its parent row, and the amount is
' rolled up into the Value of the ancestor rows it can reach through ParentAccount links. The
' caller's PrintList and Total are extended in place, so rows and totals from earlier calls are
' kept.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio
Imports System.Transactions
Imports System.Data.SqlDbType
Imports System.Data.Linq.SqlClient
Imports System.Xml.Linq
Imports System.Xml.Serialization
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Budget"

    ''' <summary>
    ''' Pos sets the indentation of top-level headers and of leaf rows that have no parent row,
    ''' while deeper header rows indent by LevelNo + 1 instead. No is copied into GroupNo of every
    ''' row added. Total is added to, never reset.
    ''' </summary>
    Private Sub GetAccountAnggaran(ByVal No As Integer, ByVal Pos As Integer, ByVal StartDate As Date, ByVal EndDate As Date, ByVal AccountType As EnumAccountType, ByRef PrintList As List(Of PrintAccount), ByRef Total As Decimal, ByVal consolidation As Boolean, Optional LabaRugi As Boolean = False, Optional ByVal Negate As Boolean = False)
        Dim db As New BisDataContext(_SQLCon)
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Try
            ' Tracking is turned off before any query runs because the routine only reads, and the
            ' context is disposed in the Finally block.
            db.ObjectTrackingEnabled = False
            Dim Akun As List(Of Account)
            Dim qHeader = From p In db.Accounts Where p.AccountTypeNo = CByte(AccountType) _
                          Where p.TotalChild > 0 AndAlso p.ParentAccountNo Is Nothing _
                          Order By p.AccountID Select p
            Akun = qHeader.ToList

            For i = 0 To Akun.Count - 1
                Dim AkunHeader As Account = Akun(i)
                Dim dAkun As New PrintAccount
                dAkun.Idx = Pos
                dAkun.GroupNo = No
                dAkun.Akun = Space(dAkun.Idx * 10) & AkunHeader.AccountName
                dAkun.NoAkun = AkunHeader.AccountNo
                dAkun.ParentAccount = AkunHeader.ParentAccountNo
                dAkun.IsBold = True
                PrintList.Add(dAkun)

                ' Deeper accounts of the type are ordered by LevelNo, so parents at lower levels
                ' are visited before their children, and subNos then keeps only those descending
                ' from this header.
                Dim q = From p In db.Accounts _
                        Where p.AccountTypeNo = CByte(AccountType) AndAlso p.LevelNo > AkunHeader.LevelNo _
                        Order By p.LevelNo Select p
                Dim subNos As New HashSet(Of String)
                subNos.Add(AkunHeader.AccountNo)
                For j = 0 To q.Count - 1
                    Dim Akun1 As Account = q.ToList(j)
                    ' An account is skipped when its parent is not among the descendants already
                    ' collected, but an account with no parent passes this check.
                    If Not Akun1.ParentAccountNo Is Nothing AndAlso Not subNos.Contains(Akun1.ParentAccountNo) Then Continue For
                    subNos.Add(Akun1.AccountNo)
                    ' Leaves with a parent get no header row here; they appear later only if they
                    ' carry a nonzero budget.
                    If Akun1.TotalChild = 0 And Not Akun1.ParentAccountNo Is Nothing Then
                    Else
                        dAkun = New PrintAccount
                        dAkun.Idx = Akun1.LevelNo + 1
                        dAkun.Akun = Space(dAkun.Idx * 10) & Akun1.AccountName
                        dAkun.NoAkun = Akun1.AccountNo
                        dAkun.GroupNo = No
                        dAkun.ParentAccount = Akun1.ParentAccountNo
                        dAkun.IsBold = True
                        PrintList.Add(dAkun)
                    End If
                Next
            Next

            ' Leaves are taken in descending AccountID order. Because each one is inserted
            ' directly after its parent row, siblings end up in ascending AccountID order beneath
            ' the parent.
            Dim qhd = From p In db.Accounts Where p.AccountTypeNo = CByte(AccountType) AndAlso p.TotalChild = 0 _
            Order By p.AccountID Descending Select p

            Akun = qhd.ToList
            For k = 0 To Akun.Count - 1
                Dim akun1 As Account = Akun(k)
                Dim BudgetAmounts As IQueryable(Of Decimal) = Nothing
                Dim YearNo As Integer = 0
                ' There is one pass per calendar year in the range, so a range touching three
                ' calendar years runs x = 0, 1, 2.
                For x = 0 To EndDate.Year - StartDate.Year
                    Dim TempParent As String
                    YearNo = x
                    If LabaRugi = False Then
                        ' Outside LabaRugi, the final year sums periods 1 through EndDate.Month (1
                        ' to 6 when EndDate.Month is 6), and earlier years sum periods up to 12 of
                        ' StartDate.Year + x.
                        If x = EndDate.Year - StartDate.Year Then
                            BudgetAmounts = From p In db.BudgetDetails Join q In db.BudgetPeriods On p.BudgetDetailNo Equals q.BudgetDetailNo _
                                     Join r In db.Budgets On p.BudgetNo Equals r.BudgetNo _
                                     Where p.Year = EndDate.Year _
                                     AndAlso q.PeriodeNo <= EndDate.Month _
                                     AndAlso p.AccountNo = akun1.AccountNo _
                                     AndAlso r.IsConsolidation = consolidation Select q.Amount
                        Else
                            BudgetAmounts = From p In db.BudgetDetails Join q In db.BudgetPeriods On p.BudgetDetailNo Equals q.BudgetDetailNo _
                                     Join r In db.Budgets On p.BudgetNo Equals r.BudgetNo _
                                     Where p.Year = StartDate.Year + YearNo _
                                     AndAlso p.AccountNo = akun1.AccountNo _
                                     AndAlso r.IsConsolidation = consolidation _
                                     AndAlso q.PeriodeNo <= 12 Select q.Amount
                        End If
                    Else
                        ' With LabaRugi set, every pass sums only StartDate's year, periods
                        ' StartDate.Month through EndDate.Month, whatever the value of x.
                        BudgetAmounts = From p In db.BudgetDetails Join q In db.BudgetPeriods On p.BudgetDetailNo Equals q.BudgetDetailNo _
                                 Join r In db.Budgets On p.BudgetNo Equals r.BudgetNo _
                                 Where p.Year = StartDate.Year _
                                 AndAlso q.PeriodeNo >= StartDate.Month _
                                 AndAlso q.PeriodeNo <= EndDate.Month _
                                 AndAlso p.AccountNo = akun1.AccountNo _
                                 AndAlso r.IsConsolidation = consolidation Select q.Amount
                    End If
                    Dim BudgetTotal As Decimal
                    BudgetTotal = 0
                    ' The count check avoids summing an empty set, which the SQL SUM returns as
                    ' NULL and which cannot be converted to Decimal.
                    If BudgetAmounts.Count > 0 Then
                        BudgetTotal = BudgetAmounts.Sum
                    End If
                    If Negate Then
                        BudgetTotal = -BudgetTotal
                    End If
                    ' Total receives the amount after negation, including zero amounts.
                    Total += BudgetTotal
                    ' Only nonzero amounts produce a row, so a leaf can get one row for each year
                    ' with a nonzero budget.
                    If BudgetTotal <> 0 Then
                        Dim dHeader As New PrintAccount
                        dHeader.Idx = Pos
                        dHeader.Akun = Space(dHeader.Idx * 10) & akun1.AccountName
                        dHeader.NoAkun = akun1.AccountNo
                        dHeader.ParentAccount = akun1.ParentAccountNo
                        dHeader.IsBold = False
                        dHeader.GroupNo = No
                        If akun1.ParentAccountNo Is Nothing Then
                            PrintList.Add(dHeader)
                        Else
                            ' The row goes right after the first row for the parent and is
                            ' indented one level deeper than it. If no parent row exists, it is
                            ' appended at Pos indentation.
                            Dim d3 = From q In PrintList Where q.NoAkun = akun1.ParentAccountNo Select q
                            If d3.Count > 0 Then
                                dHeader.Idx = d3.ToList(0).Idx + 1
                                PrintList.Insert(PrintList.IndexOf(d3.ToList(0)) + 1, dHeader)
                            Else
                                PrintList.Add(dHeader)
                            End If
                        End If
                        ' Indentation is rebuilt because Idx may have changed during the parent
                        ' lookup.
                        dHeader.Akun = Space(dHeader.Idx * 10) & akun1.AccountName
                        TempParent = akun1.AccountNo
                        ' Walks upward from the first row carrying this leaf's number, adding the
                        ' amount to its Value and to each ancestor row found by ParentAccount. It
                        ' stops at a row with no parent or when a parent has no row.
                        Do
                            Dim d4 = From q In PrintList Where q.NoAkun = TempParent Select q
                            If d4.Count > 0 Then
                                Dim ptot = d4.ToList(0)
                                ptot.Value += BudgetTotal
                                TempParent = d4.ToList(0).ParentAccount
                                If TempParent Is Nothing Then
                                    Exit Do
                                End If
                            Else
                                Exit Do
                            End If
                        Loop
                    End If
                Next
            Next
        Finally
            If Not db Is Nothing Then
                db.Dispose()
            End If
        End Try
    End Sub

#End Region


End Class
End Namespace
