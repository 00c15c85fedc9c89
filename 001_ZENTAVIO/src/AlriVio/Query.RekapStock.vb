' Builds stock recap and stock position reports, and a listing of accounts with their balances,
' for the Query class. The two CreateLaporanRekapStock overloads load an SQL template chosen by
' the COGS method. They fill its @where1 placeholder with the day before the start date plus a
' descending sort, then append a date-range filter and run the query through Fill.
' CreateLaporanPosisiStock asks a per-method history lookup for each product's last record at a
' date and stamps company profile details on every row. GetAccountLRImport appends rows to a
' caller-owned list: first the parent account hierarchy, then leaf balances from imported account
' history, each added upward into its ancestor rows.
Imports System.Web
Imports System.Web.UI

Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Transactions
Imports Newtonsoft.Json
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Math

Namespace AlriVio
    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework
        ''' <summary>
        ''' Returns the movements of the given products from fromdate through Todate, compared by
        ''' whole day. An empty product list returns an empty DataTable without querying the
        ''' database.
        ''' </summary>
        Public Function CreateLaporanRekapStock(fromdate As Date, Todate As Date, Product As List(Of Product)) As DataTable
            Dim StrqryWhereProduk As String = ""

            If Product.Count > 0 Then
                ' Single quotes are doubled, so a product number A'1 becomes A''1 inside the
                ' literal. A product with no number contributes an empty string instead of
                ' failing.
                Dim pno As IEnumerable(Of String) = Product.Select(Function(x) If(x.ProductNo, "").Replace("'", "''"))

                ' Joining with ',' and then wrapping gives, for numbers P1 and P2, the clause IN
                ' ('P1','P2').
                StrqryWhereProduk = String.Join("','", pno.ToArray)

                StrqryWhereProduk = " IN ('" & StrqryWhereProduk & "')"
            Else
                Return New DataTable
            End If
            Dim WhereRefDate As String = "@where1"
            ' The placeholder receives the day before fromdate with the time dropped, e.g. the 9th
            ' for a report starting on the 10th.
            Dim ZeroDate As Date = fromdate.Date.AddDays(-1)
            Dim WhereDate1 As String = "'" + ZeroDate.Date.ToString(MySettings.InternationalDateFormat) + "'"
            Dim Qry As String
            Qry = ""
            ' The AVG template is used only for average costing; every other method, FIFO and LIFO
            ' included, uses the FIFO template. Replace substitutes every occurrence of @where1
            ' with the date literal followed by a descending RefDate, OrderNo sort.
            If COGSMethode = EnumCOGSMethod.AVG Then
                Qry = GetXMLQuery(EnumSelectInheritType.LaporanRekapStockCOGSInherit, False, Nothing)
                Qry = Qry.Replace(WhereRefDate, WhereDate1 & " Order By " & DbColumns.RefDate & " desc ," & DbColumns.OrderNo & " desc ")
            Else
                Qry = GetXMLQuery(EnumSelectInheritType.LaporanRekapStockFIFOInherit, False, Nothing)
                Qry = Qry.Replace(WhereRefDate, WhereDate1 & " Order By " & DbColumns.RefDate & " desc, " & DbColumns.OrderNo & " desc ")
            End If
            ' This text is appended after the template, so the template must end where a WHERE
            ' clause can follow. The final ordering is ascending by RefDate then OrderNo, the
            ' reverse of the placeholder's sort.
            Dim Temp As String = " Where " & DbTable.Product & "." & DbColumns.ProductNo & StrqryWhereProduk & " AND " & DbColumns.RefDate & " >= '" & fromdate.Date.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & " <= '" & Todate.Date.ToString(MySettings.InternationalDateFormat) & "' Order By " & DbColumns.RefDate & "," & DbColumns.OrderNo
            Qry = Qry & Temp
            Return Me.Fill(CommandType.Text, Qry, Nothing, True)
        End Function

        ''' <summary>
        ''' Runs the same templates as the product-list overload, but the caller's Where text is
        ''' inserted as given. With the default empty Where, only the date range is added.
        ''' </summary>
        Public Function CreateLaporanRekapStock(fromdate As Date, Todate As Date, Optional Where As String = "") As DataTable
            Dim WhereRefDate As String = "@where1"

            Dim ZeroDate As Date = fromdate.Date.AddDays(-1)
            Dim WhereDate1 As String = "'" + ZeroDate.Date.ToString(MySettings.InternationalDateFormat) + "'"
            Dim Qry As String
            Qry = ""
            If COGSMethode = EnumCOGSMethod.AVG Then
                Qry = GetXMLQuery(EnumSelectInheritType.LaporanRekapStockCOGSInherit, False, Nothing)
                Qry = Qry.Replace(WhereRefDate, WhereDate1 & " Order By " & DbColumns.RefDate & " desc ," & DbColumns.OrderNo & " desc ")
            Else
                Qry = GetXMLQuery(EnumSelectInheritType.LaporanRekapStockFIFOInherit, False, Nothing)
                Qry = Qry.Replace(WhereRefDate, WhereDate1 & " Order By " & DbColumns.RefDate & " desc, " & DbColumns.OrderNo & " desc ")
            End If
            Dim Temp As String

            Temp = Where
            Temp = PutAndOrWhere(Temp, DbColumns.RefDate & " >= '" & fromdate.Date.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & " <= '" & Todate.Date.ToString(MySettings.InternationalDateFormat) & "' Order By " & DbColumns.RefDate & "," & DbColumns.OrderNo)
            Qry = Qry & Temp
            Return Me.Fill(CommandType.Text, Qry, Nothing, True)
        End Function


        ''' <summary>
        ''' Builds one stock-position row per product whose history lookup returns a record;
        ''' products that get Nothing are left out. fromdate must have a value, since .Value on an
        ''' empty Nullable throws InvalidOperationException.
        ''' </summary>
        Public Function CreateLaporanPosisiStock(fromdate? As Date, Product As List(Of Product)) As List(Of ItemHistory)
            Dim StrqryWhereProduk As String = ""

            If Product.Count > 0 Then

            Else
                Return New List(Of ItemHistory)
            End If
            Dim ListStock As New List(Of ItemHistory)
            ' The company profile fields are read once and copied onto each returned row.
            Dim _CompanyName As String = _TheCompanyProfile.CompanyName
            Dim _Address As String = _TheCompanyProfile.Address
            Dim _Website As String = _TheCompanyProfile.WebAddress
            Dim _Email As String = _TheCompanyProfile.Email
            Dim _Phone As String = _TheCompanyProfile.FirstPhoneNumber
            Dim _Fax As String = _TheCompanyProfile.FirstFaxNumber
            Dim _Npwp As String = _TheCompanyProfile.NPWP
            ' A _COGSMethod other than AVG, FIFO or LIFO returns an empty list. The three loops
            ' differ only in which history lookup they call.
            If Me._COGSMethod = EnumCOGSMethod.AVG Then
                For Each prd As Product In Product
                    Dim DtItem As New ItemHistory
                    DtItem = SelectLastAvgHistory(prd.ProductNo, fromdate.Value)
                    If Not DtItem Is Nothing Then
                        DtItem.ProductID = prd.ProductID
                        DtItem.ProductName = prd.ProductName
                        DtItem.UnitName = prd.Unit
                        DtItem.CompanyAddress = _Address
                        DtItem.CompanyEmail = _Email
                        DtItem.CompanyFax = _Fax
                        DtItem.CompanyName = _CompanyName
                        DtItem.CompanyNPWP = _Npwp
                        DtItem.CompanyPhone = _Phone
                        DtItem.CompanyWebsite = _Website
                        ListStock.Add(DtItem)
                    End If

                Next
            ElseIf Me._COGSMethod = EnumCOGSMethod.FIFO Then
                For Each prd As Product In Product
                    Dim DtItem As New ItemHistory
                    DtItem = SelectLastFIFOHistory(prd.ProductNo, fromdate.Value)

                    If Not DtItem Is Nothing Then
                        DtItem.ProductID = prd.ProductID
                        DtItem.ProductName = prd.ProductName
                        DtItem.UnitName = prd.Unit
                        DtItem.CompanyAddress = _Address
                        DtItem.CompanyEmail = _Email
                        DtItem.CompanyFax = _Fax
                        DtItem.CompanyName = _CompanyName
                        DtItem.CompanyNPWP = _Npwp
                        DtItem.CompanyPhone = _Phone
                        DtItem.CompanyWebsite = _Website
                        ListStock.Add(DtItem)
                    End If

                Next
            ElseIf Me._COGSMethod = EnumCOGSMethod.LIFO Then
                For Each prd As Product In Product
                    Dim DtItem As New ItemHistory
                    DtItem = SelectLastLIFOHistory(prd.ProductNo, fromdate.Value)
                    If Not DtItem Is Nothing Then
                        DtItem.ProductID = prd.ProductID
                        DtItem.ProductName = prd.ProductName
                        DtItem.UnitName = prd.Unit
                        DtItem.CompanyAddress = _Address
                        DtItem.CompanyEmail = _Email
                        DtItem.CompanyFax = _Fax
                        DtItem.CompanyName = _CompanyName
                        DtItem.CompanyNPWP = _Npwp
                        DtItem.CompanyPhone = _Phone
                        DtItem.CompanyWebsite = _Website
                        ListStock.Add(DtItem)
                    End If

                Next
            End If


            Return ListStock

        End Function

        ''' <summary>
        ''' Appends rows for accounts of one type to PrintList and adds their net balances to Total.
        ''' Header accounts are listed first in tree order. Then leaf balances from
        ''' ImportAccountHistories for BranchNo, between StartDate and EndDate, are placed under
        ''' their parents and summed into the ancestor rows. No tags each row with its group, Pos
        ''' sets the indent of top-level rows, and Negate flips the sign of each balance.
        ''' </summary>
        Private Sub GetAccountLRImport(No As Integer, Pos As Integer, StartDate As Date, EndDate As Date, AccountType As EnumAccountType, ByRef PrintList As List(Of PrintAccount), ByRef Total As Decimal, BranchNo As Integer, Optional Negate As Boolean = False)
            Dim Bdc As New ZentavioDataContext(_SQLCon)
            Dim thecomp As CompanyProfile = Me._TheCompanyProfile

            Try
                ' The context is only read here, so change tracking is switched off.
                Bdc.ObjectTrackingEnabled = False
                Dim Companyname As String = thecomp.CompanyName
                Dim Address As String = thecomp.Address
                Dim Website As String = thecomp.WebAddress
                Dim Email As String = thecomp.Email
                Dim Phone As String = thecomp.FirstPhoneNumber
                Dim Fax As String = thecomp.FirstFaxNumber
                Dim Npwp As String = thecomp.NPWP

                ' Roots are accounts that have children and no parent, taken in AccountID order;
                ' each is shown bold at indent Pos.
                Dim ListAccount = (From p In Bdc.Accounts
                                   Where p.AccountTypeNo = AccountType
                                   Where p.TotalChild > 0 AndAlso p.ParentAccountNo Is Nothing
                                   Order By p.AccountID
                                   Select p).ToList

                For AccountNo = 0 To ListAccount.Count - 1
                    Dim acc = ListAccount(AccountNo)

                    Dim PrintAcc As New PrintAccount
                    PrintAcc.Idx = Pos
                    PrintAcc.GroupNo = No
                    ' The indent is ten spaces per level, so Pos 1 gives ten leading spaces.
                    PrintAcc.Akun = Space(PrintAcc.Idx * 10) & acc.AccountName
                    PrintAcc.NoAkun = acc.AccountNo
                    PrintAcc.ParentAccount = acc.ParentAccountNo
                    PrintAcc.IsBold = True
                    PrintAcc.CompanyAddress = Address
                    PrintAcc.CompanyEmail = Email
                    PrintAcc.CompanyFax = Fax
                    PrintAcc.CompanyName = Companyname
                    PrintAcc.CompanyNPWP = Npwp
                    PrintAcc.CompanyPhone = Phone
                    PrintAcc.CompanyWebsite = Website
                    PrintList.Add(PrintAcc)
                    ' firstIdx marks where this root's rows start, so the parent check below only
                    ' matches rows listed under this root.
                    Dim firstIdx As Integer = PrintList.Count - 1

                    ' Every deeper account of the type, ordered by level; those not under acc are
                    ' skipped below.
                    Dim ListAccountChild = (From p In Bdc.Accounts
                                            Where p.AccountTypeNo = AccountType AndAlso p.LevelNo > acc.LevelNo
                                            Order By p.LevelNo
                                            Select p)

                    ' Ordering by LevelNo lists shallower accounts first. A parent with a lower
                    ' LevelNo is therefore already in the list when its child is checked. Rows are
                    ' appended at the end, so each level follows query order rather than being
                    ' grouped under its parent.
                    For AccChildNo = 0 To ListAccountChild.Count - 1
                        Dim Child = ListAccountChild.ToList()(AccChildNo)

                        ' Leaves that have a parent are skipped here; the second pass adds them
                        ' with their balances.
                        If Child.TotalChild = 0 And Child.ParentAccountNo IsNot Nothing Then Continue For
                        ' A child is kept only if its parent is among this root's rows, so
                        ' accounts under other roots, or under skipped accounts, are dropped.
                        If Not (From t In PrintList.Skip(firstIdx) Where t.NoAkun = Child.ParentAccountNo Select t).Any Then Continue For
                        PrintAcc = New PrintAccount
                        ' The child's indent comes from LevelNo + 1, not from Pos.
                        PrintAcc.Idx = Child.LevelNo + 1
                        PrintAcc.Akun = Space(PrintAcc.Idx * 10) & Child.AccountName
                        PrintAcc.NoAkun = Child.AccountNo
                        PrintAcc.GroupNo = No
                        PrintAcc.ParentAccount = Child.ParentAccountNo
                        PrintAcc.IsBold = True
                        PrintAcc.CompanyAddress = Address
                        PrintAcc.CompanyEmail = Email
                        PrintAcc.CompanyFax = Fax
                        PrintAcc.CompanyName = Companyname
                        PrintAcc.CompanyNPWP = Npwp
                        PrintAcc.CompanyPhone = Phone
                        PrintAcc.CompanyWebsite = Website
                        PrintList.Add(PrintAcc)
                    Next

                Next

                ' Leaves are visited in descending AccountID order, and each is inserted directly
                ' after its parent, so later inserts land above earlier ones. For example, leaves
                ' 7 then 4 under parent P end up as P, 4, 7.
                Dim ListAccountHead = (From p In Bdc.Accounts
                                       Where p.AccountTypeNo = AccountType AndAlso p.TotalChild = 0
                                       Order By p.AccountID Descending
                                       Select p).ToList

                For AccountNo = 0 To ListAccountHead.Count - 1
                    Dim acc = ListAccountHead(AccountNo)


                    ' Netto is the sum of Debit minus Credit over this account's rows for the
                    ' branch, with RefDate in the whole-day range.
                    Dim ListHistory = (From p In Bdc.ImportAccountHistories
                                       Where p.RefDate.Date >= StartDate.Date _
                                        AndAlso p.RefDate.Date <= EndDate.Date _
                                    AndAlso p.AccountID = acc.AccountID _
                                        AndAlso p.BranchNo = BranchNo
                                       Select p.Debit - p.Credit)

                    Dim Netto As Decimal = 0
                    ' With no history rows, Netto stays 0 and the sum is not requested.
                    If ListHistory.Count > 0 Then
                        Netto = ListHistory.Sum
                    End If

                    If Negate Then
                        Netto = Decimal.Negate(Netto)
                    End If

                    ' Total takes every balance, including zero, before zero-balance leaves are
                    ' left out of the list.
                    Total += Netto

                    If Netto = 0 Then Continue For

                    Dim PrintAcc As New PrintAccount
                    PrintAcc.Idx = Pos
                    PrintAcc.Akun = Space(PrintAcc.Idx * 10) & acc.AccountName
                    PrintAcc.NoAkun = acc.AccountNo
                    PrintAcc.ParentAccount = acc.ParentAccountNo
                    PrintAcc.IsBold = False
                    PrintAcc.GroupNo = No
                    PrintAcc.CompanyAddress = Address
                    PrintAcc.CompanyEmail = Email
                    PrintAcc.CompanyFax = Fax
                    PrintAcc.CompanyName = Companyname
                    PrintAcc.CompanyNPWP = Npwp
                    PrintAcc.CompanyPhone = Phone
                    PrintAcc.CompanyWebsite = Website
                    ' A leaf without a parent is appended at indent Pos. A leaf whose parent row
                    ' exists anywhere in PrintList, including rows from earlier calls, goes right
                    ' after the first such row, one level deeper. If no parent row exists, the
                    ' leaf is appended at indent Pos.
                    If acc.ParentAccountNo Is Nothing Then
                        PrintList.Add(PrintAcc)
                    Else
                        Dim HavingChild = (From p In PrintList
                                           Where p.NoAkun = acc.ParentAccountNo
                                                  Select p)
                        If HavingChild.Count > 0 Then

                            PrintAcc.Idx = HavingChild.ToList()(0).Idx + 1
                            PrintList.Insert(PrintList.IndexOf(HavingChild.ToList()(0)) + 1, PrintAcc)
                        Else
                            PrintList.Add(PrintAcc)
                        End If
                    End If

                    ' Akun is rebuilt because Idx may have changed during parent placement.
                    PrintAcc.Akun = Space(PrintAcc.Idx * 10) & acc.AccountName

                    Dim NoAkun As String = acc.AccountNo
                    Dim level As Integer = 1
                    Dim idx As Integer = 0
                    ' Walks up from the leaf. The first row with the current number gets Netto
                    ' added, then the walk moves to that row's ParentAccount. It stops at a row
                    ' with no parent or at a number not in the list. For a leaf of 100 under B
                    ' under A, the leaf, B and A each gain 100.
                    While True
                        Dim ListParent = (From p In PrintList
                                            Where p.NoAkun = NoAkun
                                            Select p)
                        If ListParent.Count > 0 Then
                            Dim p As PrintAccount = ListParent.ToList()(0)
                            p.Value += Netto
                            NoAkun = ListParent.ToList()(0).ParentAccount
                            If NoAkun Is Nothing Then
                                Exit While
                            End If
                        Else
                            Exit While
                        End If
                    End While


                Next

            Finally
                ' The data context is disposed even when a query throws.
                If Bdc IsNot Nothing Then
                    Bdc.Dispose()
                End If
            End Try
        End Sub


    End Class

End Namespace
