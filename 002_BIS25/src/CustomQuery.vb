' Extends DesktopQuery with custom-setting access, a hierarchical account report and item-history
' lookups. Settings are read from the AllCustomSettings list when it is loaded, otherwise straight
' from the CustomSettings table. They are saved by an update that falls back to an insert.
' CreateNeracaSaldoV2 drives the report: it appends header and subtotal rows through CreateGroup
' and account rows through GetAccount, which returns each section's amount through a ByRef total
' that the caller adds up, so the order of calls fixes both the row order and the sums. Account
' rows carry their indentation in Idx and Akun, child rows are inserted directly below their
' parent row, and each parent's Value collects its children's amounts.
Imports IxroRel.Printing
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Messages
Imports ZENTAVIO.AlriVio.Utils
Imports ZENTAVIO.AlriVio.Security
Imports System.Data.SqlClient
Partial Public Class CustomQuery
    Inherits DesktopQuery

    Public Sub New(Path As String)
        MyBase.New(Path)
    End Sub
    ''' <summary>
    ''' Every setting number yields an empty string: the Select has a branch only for None, that
    ''' branch is empty, and control always reaches the final Return.
    ''' </summary>
    Function GetCustomSettingName(SettingNo As CustomSettings) As String
        Select Case SettingNo
            Case CustomSettings.None

        End Select
        Return ""
    End Function
    ''' <summary>
    ''' Returns the SettingValue of the row whose SettingNo matches, or an empty string when none
    ''' does. With AllCustomSettings loaded, the lookup stays in memory and the first match in list
    ''' order wins; otherwise each call asks the database.
    ''' </summary>
    Function GetCustomSetting(SettingNo As CustomSettings) As String

        If AllCustomSettings Is Nothing Then
            Dim setting = SelectObject(Of CustomSetting)(DbColumns.SettingNo, CInt(SettingNo), "")
            If setting IsNot Nothing Then
                Return setting.SettingValue
            End If
        Else
            Dim settings = (From p In AllCustomSettings
                           Where p.SettingNo = CInt(SettingNo)
                           Select p).ToList
            If settings.Count > 0 Then
                Dim setting As CustomSetting = settings(0)
                Return setting.SettingValue
            Else
                Return ""
            End If
        End If
        ' Reached only from the database branch, when no row matched.
        Return ""
    End Function
    ''' <summary>
    ''' Upserts one setting: the update runs first, and a new row is inserted only when the update
    ''' reports a result of 0 or less. A Nothing Value is stored as an empty string in both steps.
    ''' Returns True when either step reports a result above zero.
    ''' </summary>
    Function SaveCustomSettings(SettingType As CustomSettings, Value As Object) As Boolean

        If Value Is Nothing Then
            Dim i = AddUpdateQuery(DbTable.CustomSettings, DbColumns.SettingValue, DbColumns.SettingNo, CInt(SettingType), "")

            If i > 0 Then
                Return True
            Else
                ' CByte throws an OverflowException for a CustomSettings value above 255, so
                ' member numbers must stay in byte range.
                Dim j = AddInsertTransactionObject(New CustomSetting() With {.SettingNo = CByte(SettingType), .SettingName = GetCustomSettingName(SettingType), .SettingValue = ""})
                If j > 0 Then
                    Return True
                Else
                    Return False
                End If
            End If
        Else
            Dim j = AddUpdateQuery(DbTable.CustomSettings, DbColumns.SettingValue, DbColumns.SettingNo, CInt(SettingType), Value)

            If j > 0 Then
                Return True
            Else
                Dim k = AddInsertTransactionObject(New CustomSetting() With {.SettingNo = CByte(SettingType), .SettingName = GetCustomSettingName(SettingType), .SettingValue = Value.ToString})
                If k > 0 Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

    End Function
    ''' <summary>
    ''' Appends one bold header or subtotal row at the end of PrintList. Akun is the name indented
    ''' by pos * 10 spaces, so pos 3 gives 30 leading spaces, and Idx keeps the same level. Every
    ''' row also carries the company profile fields, read from TheCompanyProfile on each call.
    ''' </summary>
    Private Sub CreateGroup(No As Integer, pos As Integer, Name As String, StartDate As Date, EndDate As Date, Value As Decimal, ByRef PrintList As List(Of BISFramework.PrintAccount), Optional AddLine As Boolean = False, Optional Marker As String = "")

        Dim CompName = TheCompanyProfile.CompanyName
        Dim Address = TheCompanyProfile.Address
        Dim WebAddress = TheCompanyProfile.WebAddress
        Dim Email = TheCompanyProfile.Email
        Dim Phone = TheCompanyProfile.FirstPhoneNumber
        Dim Fax = TheCompanyProfile.FirstFaxNumber
        Dim NPWP = TheCompanyProfile.NPWP

        Dim PrintGroup As PrintAccount
        PrintGroup = New PrintAccount
        PrintGroup.GroupNo = No
        PrintGroup.GroupName = Name
        PrintGroup.Akun = Space(pos * 10) & PrintGroup.GroupName

        PrintGroup.IsBold = True
        PrintGroup.FromPeriod = StartDate
        PrintGroup.EndPeriod = EndDate
        PrintGroup.Value = Value
        PrintGroup.GroupMarker = Marker
        PrintGroup.AddLine = AddLine
        PrintGroup.Idx = pos

        PrintGroup.CompanyWebsite = WebAddress
        PrintGroup.CompanyPhone = Phone
        PrintGroup.CompanyNPWP = NPWP
        PrintGroup.CompanyName = CompName
        PrintGroup.CompanyFax = Fax
        PrintGroup.CompanyEmail = Email
        PrintGroup.CompanyAddress = Address

        PrintList.Add(PrintGroup)
    End Sub

    ''' <summary>
    ''' Builds the report rows in print order. Each section follows one pattern: a header row; then
    ''' GetAccount adds that account type's rows and sums their amounts into value; then a subtotal
    ''' row shows value; then value is folded into Total and reset to 0. all is passed on so
    ''' zero-amount accounts can be kept, and Isproduction picks which top-level group accounts are
    ''' listed.
    ''' </summary>
    Function CreateNeracaSaldoV2(StartDate As Date, EndDate As Date, all As Boolean, Isproduction As Boolean) As List(Of BISFramework.PrintAccount)
        Dim PrintList As New List(Of BISFramework.PrintAccount)

        Dim value = 0D
        Dim Total = 0D
        Dim subtotal = 0D
        CreateGroup(1, 1, "Aktiva", StartDate, EndDate, 0D, PrintList)
        CreateGroup(2, 2, "Aktiva Lancar", StartDate, EndDate, 0D, PrintList)
        CreateGroup(3, 3, "Kas Dan Bank", StartDate, EndDate, 0D, PrintList)
        ' GetAccount rows are tagged with the header's group number, here 3, and indented from
        ' level 4 plus each account's LevelNo.
        GetAccount(3, 4, StartDate, EndDate, Query.EnumAccountType.KasDanBank, PrintList, value, all, False, Isproduction)
        CreateGroup(4, 3, "Jumlah Kas Dan Bank", StartDate, EndDate, value, PrintList, True)
        Total += value
        value = 0D
        CreateGroup(5, 3, "Piutang Dagang", StartDate, EndDate, 0D, PrintList)
        GetAccount(5, 4, StartDate, EndDate, Query.EnumAccountType.Piutang, PrintList, value, all, False, Isproduction)
        CreateGroup(6, 3, "Jumlah Piutang Dagang", StartDate, EndDate, value, PrintList, True)
        Total += value
        value = 0D
        CreateGroup(7, 3, "Persediaan", StartDate, EndDate, 0D, PrintList)
        GetAccount(7, 4, StartDate, EndDate, Query.EnumAccountType.Persediaan, PrintList, value, all, False, Isproduction)
        CreateGroup(8, 3, "Jumlah Persediaan", StartDate, EndDate, value, PrintList, True)
        Total += value
        value = 0D
        CreateGroup(9, 3, "Aktiva Lancar Lainnya", StartDate, EndDate, 0D, PrintList)
        GetAccount(9, 4, StartDate, EndDate, Query.EnumAccountType.AktivaLancarLainnya, PrintList, value, all, False, Isproduction)
        CreateGroup(10, 3, "Jumlah Aktiva Lancar Lainnya", StartDate, EndDate, value, PrintList, True)
        ' The subtotal row adds value before Total does, so it includes this section. With 100,
        ' 50, 30 and 20 from the four sections, Total is 180 here, the row shows 200, and Total
        ' becomes 200 on the next line.
        CreateGroup(11, 2, "Jumlah Aktiva Lancar", StartDate, EndDate, Total + value, PrintList, True)
        Total += value
        value = 0D
        subtotal = 0D
        CreateGroup(12, 2, "Aktiva Tetap", StartDate, EndDate, 0D, PrintList)
        CreateGroup(13, 3, "Nilai History", StartDate, EndDate, 0D, PrintList)
        GetAccount(13, 4, StartDate, EndDate, Query.EnumAccountType.AktivaTetap, PrintList, value, all, False, Isproduction)
        CreateGroup(14, 3, "Jumlah Nilai History", StartDate, EndDate, value, PrintList, True)
        Total += value
        ' subtotal collects only the two fixed-asset sections for their own subtotal row, while
        ' Total keeps the running asset sum.
        subtotal += value
        value = 0D
        CreateGroup(14, 3, "Akumulasi Penyusutan", StartDate, EndDate, 0D, PrintList)
        GetAccount(14, 4, StartDate, EndDate, Query.EnumAccountType.AkumulasiPenyusutanAktivaTetap, PrintList, value, all, False, Isproduction)
        CreateGroup(15, 3, "Jumlah Akumulasi Penyusutan", StartDate, EndDate, value, PrintList, True)
        Total += value
        subtotal += value
        value = 0D
        CreateGroup(16, 2, "Jumlah Aktiva Tetap", StartDate, EndDate, subtotal, PrintList, True)
        CreateGroup(17, 2, "Other Asset", StartDate, EndDate, 0D, PrintList)
        ' Other assets are listed one level higher, at Pos 3, than the other asset sections.
        GetAccount(17, 3, StartDate, EndDate, Query.EnumAccountType.AktivaLainnya, PrintList, value, all, False, Isproduction)
        CreateGroup(18, 2, "Jumlah Aktiva Lainnya", StartDate, EndDate, value, PrintList, True)
        ' Same pattern as above: the asset total row shows Total plus the last section's value.
        ' After it, all three accumulators restart at 0 for the second half.
        CreateGroup(19, 1, "Jumlah Aktiva", StartDate, EndDate, Total + value, PrintList, True)
        Total += value
        value = 0D
        subtotal = 0D
        Total = 0D
        CreateGroup(20, 1, "Kewajiban dan Ekuitas", StartDate, EndDate, 0D, PrintList)
        CreateGroup(21, 2, "Kewajiban", StartDate, EndDate, 0D, PrintList)
        CreateGroup(22, 3, "Kewajiban Lancar", StartDate, EndDate, 0D, PrintList)

        ' From here on Negate is True, so GetAccount flips Debit - Credit and credit balances come
        ' out positive.
        GetAccount(23, 4, StartDate, EndDate, Query.EnumAccountType.HutangDagang, PrintList, value, all, False, Isproduction, True)
        CreateGroup(24, 3, "Jumlah Hutang Dagang", StartDate, EndDate, value, PrintList, True)
        Total += value
        value = 0D
        CreateGroup(25, 3, "Kewajiban Lancar Lainnya", StartDate, EndDate, 0D, PrintList)

        GetAccount(25, 4, StartDate, EndDate, Query.EnumAccountType.KewajibanLancarLainnya, PrintList, value, all, False, Isproduction, True)
        CreateGroup(26, 3, "Jumlah Kewajiban Lancar Lainnya", StartDate, EndDate, value, PrintList, True)
        Total += value
        value = 0D
        ' Total here holds only the two current-liability sections, because it was reset at the
        ' start of this half.
        CreateGroup(27, 3, "Jumlah Kewajiban Lancar", StartDate, EndDate, Total, PrintList, True)
        CreateGroup(28, 3, "Kewajiban Jangka Panjang", StartDate, EndDate, 0D, PrintList)

        GetAccount(28, 4, StartDate, EndDate, Query.EnumAccountType.KewajibanJangkaPanjang, PrintList, value, all, False, Isproduction, True)
        CreateGroup(29, 3, "Jumlah Kewajiban Jangka Panjang", StartDate, EndDate, value, PrintList, True)
        Total += value
        value = 0D
        CreateGroup(30, 2, "Jumlah Kewajiban", StartDate, EndDate, Total, PrintList, True)
        ' subtotal keeps the liability total so the equity total row can subtract it from the
        ' running Total.
        subtotal = Total
        CreateGroup(31, 1, "Ekuitas", StartDate, EndDate, 0D, PrintList)
        ' Equity accounts start at Pos 2, directly under the level-1 header, and are negated like
        ' the liabilities.
        GetAccount(31, 2, StartDate, EndDate, Query.EnumAccountType.Ekuitas, PrintList, value, all, False, Isproduction, True)
        Total += value
        value = 0D

        ' CountLabaRugi hands back the list to keep using and reports its amount through value.
        ' The three calls split earnings into windows. The first runs from the fixed early date to
        ' the last day of the year before StartDate. The second runs from the first day of
        ' StartDate's year to the end of the month before it. The third runs from day 1 of
        ' StartDate's month to EndDate.
        PrintList = CountLabaRugi(31, 3, "Laba Rugi Ditahan Tahun Sebelumnya", New Date(1754, 1, 1), New Date(StartDate.Year - 1, 12, 31), PrintList, value, Isproduction, Nothing)
        Total += value
        value = 0D
        ' Skipped in month 1, when the year-to-date window would be empty. For StartDate in month
        ' 3 it covers months 1 and 2, ending on DaysInMonth of month 2.
        If StartDate.Month > 1 Then
            PrintList = CountLabaRugi(31, 3, "Laba Rugi Ditahan", New Date(StartDate.Year, 1, 1), New Date(StartDate.Year, StartDate.Month - 1, DateTime.DaysInMonth(StartDate.Year, StartDate.Month - 1)), PrintList, value, Isproduction, Nothing)
            Total += value
            value = 0D
        End If
        ' Starts on day 1 of StartDate's month, not on StartDate itself, so the three windows meet
        ' without a gap.
        PrintList = CountLabaRugi(31, 3, "Laba Rugi Berjalan", New Date(StartDate.Year, StartDate.Month, 1), EndDate, PrintList, value, Isproduction, Nothing)
        Total += value
        value = 0D
        ' Total - subtotal removes the liabilities, leaving the equity accounts plus the three
        ' earnings amounts. The next row shows the combined Total.
        CreateGroup(32, 1, "Jumlah Ekuitas", StartDate, EndDate, Total - subtotal, PrintList, True)
        Total += value
        value = 0D
        CreateGroup(33, 1, "Jumlah Kewajiban dan Ekuitas", StartDate, EndDate, Total, PrintList, True)

        Return PrintList
    End Function

    ''' <summary>
    ''' Sums five purchase-related account types over StartDate to EndDate; LabaRugi is True, so
    ''' only movements in that range count. Appends one non-bold row holding that sum to ls and also
    ''' returns the sum through value. The account rows GetAccount builds go to the local PrintList,
    ''' so only the summary row reaches ls.
    ''' </summary>
    Private Function CountLabaRugiCogs(No As Integer, Pos As Integer, Name As String, StartDate As Date, EndDate As Date, ls As List(Of BISFramework.PrintAccount), ByRef value As Decimal, Isproduction As Boolean) As List(Of BISFramework.PrintAccount)
        Dim PrintList As New List(Of BISFramework.PrintAccount)
        Dim amount = 0D
        Dim total = 0D
        Dim CompName = TheCompanyProfile.CompanyName
        Dim Address = TheCompanyProfile.Address
        Dim WebAddress = TheCompanyProfile.WebAddress
        Dim Email = TheCompanyProfile.Email
        Dim Phone = TheCompanyProfile.FirstPhoneNumber
        Dim Fax = TheCompanyProfile.FirstFaxNumber
        Dim NPWP = TheCompanyProfile.NPWP
        GetAccount(1, 2, StartDate, EndDate, Query.EnumAccountType.PembelianBarang, PrintList, amount, False, True, Isproduction, True)
        total += amount
        amount = 0D
        ' Retur is read without Negate and subtracted, while the other four are negated and added.
        ' A purchase movement of 1000 debit gives -1000, and a return movement of -50 then takes
        ' the total to -950.
        GetAccount(3, 2, StartDate, EndDate, Query.EnumAccountType.ReturBarang, PrintList, amount, False, True, Isproduction, False)
        total -= amount
        amount = 0D
        GetAccount(6, 2, StartDate, EndDate, Query.EnumAccountType.PembelianDalamKota, PrintList, amount, False, True, Isproduction, True)
        total += amount
        amount = 0D
        GetAccount(10, 3, StartDate, EndDate, Query.EnumAccountType.DiskonPembelianDalamKota, PrintList, amount, False, True, Isproduction, True)
        total += amount
        amount = 0D
        GetAccount(12, 3, StartDate, EndDate, Query.EnumAccountType.BiayaTransportasi, PrintList, amount, False, True, Isproduction, True)
        total += amount
        amount = 0D
        value = total

        Dim PrintGroup As PrintAccount
        PrintGroup = New PrintAccount
        PrintGroup.GroupNo = No
        PrintGroup.GroupName = Name
        PrintGroup.Akun = Space(Pos * 10) & PrintGroup.GroupName

        PrintGroup.IsBold = False
        PrintGroup.FromPeriod = StartDate
        PrintGroup.EndPeriod = EndDate
        PrintGroup.Value = value
        PrintGroup.GroupMarker = ""
        PrintGroup.AddLine = False
        PrintGroup.Idx = Pos

        PrintGroup.CompanyWebsite = WebAddress
        PrintGroup.CompanyPhone = Phone
        PrintGroup.CompanyNPWP = NPWP
        PrintGroup.CompanyName = CompName
        PrintGroup.CompanyFax = Fax
        PrintGroup.CompanyEmail = Email
        PrintGroup.CompanyAddress = Address

        ls.Add(PrintGroup)
        Return ls
    End Function
    ''' <summary>
    ''' Appends the rows for one account type to PrintList and adds their amounts to Total. First,
    ''' each top-level group account (with children, no parent, matching IsProduction) gets a bold
    ''' row, followed by its deeper group accounts. Then each leaf account gets a row with its
    ''' amount, placed under its parent, and that amount is added up the parent chain.
    ''' </summary>
    Private Sub GetAccount(No As Integer, Pos As Integer, StartDate As Date, EndDate As Date, AccountType As Query.EnumAccountType, ByRef PrintList As List(Of BISFramework.PrintAccount), ByRef Total As Decimal, all As Boolean, ByVal LabaRugi As Boolean, IsProduction As Boolean, Optional Negate As Boolean = False)

        Using con As New BisDataContext(_SQLCon)
            con.ObjectTrackingEnabled = False
            Dim Address = TheCompanyProfile.Address
            Dim WebAddress = TheCompanyProfile.WebAddress
            Dim Email = TheCompanyProfile.Email
            Dim Phone = TheCompanyProfile.FirstPhoneNumber
            Dim Fax = TheCompanyProfile.FirstFaxNumber
            Dim NPWP = TheCompanyProfile.NPWP
            Dim CompName = TheCompanyProfile.CompanyName

            ' Ordered by AccountID, so the top-level groups keep that order before any child rows
            ' are inserted among them.
            Dim jk = (From p In con.Accounts
                                Where p.AccountTypeNo = AccountType
                                Where p.TotalChild > 0 AndAlso p.ParentAccountNo Is Nothing AndAlso p.IsProduction = IsProduction
                                Order By p.AccountID
                                Select p).ToList
            For i = 0 To jk.Count - 1
                Dim GroupAccount = jk(i)

                Dim PrintAccount As PrintAccount = New PrintAccount
                PrintAccount.Idx = Pos

                PrintAccount.GroupNo = No
                PrintAccount.Akun = Space(PrintAccount.Idx * 10) & GroupAccount.AccountName
                PrintAccount.NoAkun = GroupAccount.AccountNo
                PrintAccount.ParentAccount = GroupAccount.ParentAccountNo

                PrintAccount.IsBold = True
                PrintAccount.CompanyAddress = Address

                PrintAccount.CompanyEmail = Email
                PrintAccount.CompanyFax = Fax
                PrintAccount.CompanyName = CompName
                PrintAccount.CompanyNPWP = NPWP
                PrintAccount.CompanyPhone = Phone
                PrintAccount.CompanyWebsite = WebAddress
                PrintList.Add(PrintAccount)


                ' Ordered by LevelNo, so a parent group is placed before its children and each
                ' child can find its parent row.
                Dim ls = (From p In con.Accounts
                                Where p.AccountTypeNo = AccountType _
                                And p.TotalChild > 0 _
                                And p.LevelNo > GroupAccount.LevelNo
                                Order By p.LevelNo
                                Select p).ToList

                For o = 0 To ls.Count - 1
                    Dim currAccount = ls(o)
                    If currAccount.TotalChild = 0 And currAccount.ParentAccountNo IsNot Nothing Then
                        Continue For
                    Else
                        ' The deeper groups are fetched again for every top-level group, so a row
                        ' already in PrintList is not added twice.
                        Dim par = (From p In PrintList
                                   Where p.NoAkun = currAccount.AccountNo)

                        If par Is Nothing OrElse par.Count <= 0 Then
                            'Add as also group
                            PrintAccount = New PrintAccount
                            PrintAccount.Idx = Pos + currAccount.LevelNo
                            PrintAccount.Akun = Space(PrintAccount.Idx * 10) & currAccount.AccountName
                            PrintAccount.NoAkun = currAccount.AccountNo
                            PrintAccount.GroupNo = No
                            PrintAccount.ParentAccount = currAccount.ParentAccountNo
                            PrintAccount.IsBold = True
                            PrintAccount.CompanyAddress = Address

                            PrintAccount.CompanyEmail = Email
                            PrintAccount.CompanyFax = Fax
                            PrintAccount.CompanyName = CompName
                            PrintAccount.CompanyNPWP = NPWP
                            PrintAccount.CompanyPhone = Phone
                            PrintAccount.CompanyWebsite = WebAddress

                            Dim Pr As List(Of PrintAccount) = (From p In PrintList
                                                               Where p.NoAkun = currAccount.ParentAccountNo).ToList


                            ' A group whose parent row is not yet in PrintList is not added.
                            ' Because each insert lands directly under the parent, a sibling
                            ' inserted later appears above one inserted earlier.
                            If Pr.Count > 0 Then
                                'Insert after parent
                                PrintAccount.Idx = Pr(0).Idx + 1
                                PrintList.Insert(PrintList.IndexOf(Pr(0)) + 1, PrintAccount)
                            End If
                        End If
                    End If
                Next


            Next


            ' Leaf accounts are taken in descending AccountID. Each one is inserted right below
            ' its parent, so the last inserted ends up first and siblings print in ascending
            ' AccountID.
            Dim ls2 = (From p In con.Accounts
                      Where p.AccountTypeNo = AccountType _
                                        AndAlso p.TotalChild = 0
                                        Order By p.AccountID Descending
                                        Select p).ToList

            Dim cogsValue = 0D

            ' For Persediaan the stock value is computed once, on StartDate, and used for the leaf
            ' amounts below in place of summed history.
            If AccountType = Query.EnumAccountType.Persediaan Then
                cogsValue = GetCOgs(StartDate)
            End If

            For j = 0 To ls2.Count - 1
                Dim currAccount = ls2(j)
                Dim sumquery As IQueryable(Of Decimal) = Nothing
                ' With LabaRugi set, movements from StartDate to EndDate are summed; otherwise the
                ' balance of all history up to EndDate. Both compare .Date, so every time of day
                ' on EndDate counts.
                If LabaRugi Then
                    sumquery = (From p In con.AccountHistories
                                     Where p.RefDate.Date >= StartDate.Date AndAlso p.RefDate.Date <= EndDate.Date _
                                         AndAlso p.AccountNo = currAccount.AccountNo
                                            Select p.Debit - p.Credit)
                Else
                    sumquery = (From p In con.AccountHistories
                                    Where p.RefDate.Date <= EndDate.Date _
                                        AndAlso p.AccountNo = currAccount.AccountNo
                              Select p.Debit - p.Credit)
                End If

                Dim MutasiTotal = 0D
                If AccountType = Query.EnumAccountType.Persediaan Then
                    ' A Persediaan leaf with at least one history row takes the whole GetCOgs
                    ' value; one with none stays 0.
                    If sumquery.Count > 0 Then
                        MutasiTotal = cogsValue
                    End If

                    If Negate Then
                        MutasiTotal = -MutasiTotal
                    End If
                    Total += MutasiTotal
                Else

                    ' Count guards the Sum, so an account with no history rows keeps 0 without
                    ' summing an empty set.
                    If sumquery.Count > 0 Then
                        MutasiTotal = sumquery.Sum
                    End If

                    If Negate Then
                        MutasiTotal = -MutasiTotal
                    End If
                    Total += MutasiTotal
                End If


                ' Zero-amount leaves get no row unless all is True; Total was already updated, and
                ' a zero does not change it.
                If MutasiTotal = 0 AndAlso all = False Then
                    Continue For
                End If
                Dim PrintAccount As PrintAccount = New PrintAccount

                PrintAccount.Idx = Pos + currAccount.LevelNo
                PrintAccount.Akun = Space(PrintAccount.Idx * 10) & currAccount.AccountName
                PrintAccount.NoAkun = currAccount.AccountNo
                PrintAccount.ParentAccount = currAccount.ParentAccountNo

                PrintAccount.IsBold = False
                PrintAccount.GroupNo = No
                PrintAccount.Value = MutasiTotal

                PrintAccount.CompanyAddress = Address

                PrintAccount.CompanyEmail = Email
                PrintAccount.CompanyFax = Fax
                PrintAccount.CompanyName = CompName
                PrintAccount.CompanyNPWP = NPWP
                PrintAccount.CompanyPhone = Phone
                PrintAccount.CompanyWebsite = WebAddress

                'Cari Parent Account Dahulu
                If currAccount.ParentAccountNo Is Nothing Then
                    ' Without a parent, the row goes to the end with Idx Pos + LevelNo.
                    PrintList.Add(PrintAccount)

                Else
                    Dim Pr2 As List(Of PrintAccount) = (From p In PrintList
                                                        Where p.NoAkun = currAccount.ParentAccountNo).ToList


                    ' When the parent row is found, the leaf is indented one step deeper than it
                    ' and inserted right below it. When the parent row is absent, the leaf is
                    ' appended with its level-based Idx.
                    If Pr2.Count > 0 Then
                        'Insert after parent
                        PrintAccount.Idx = Pr2(0).Idx + 1
                        PrintList.Insert(PrintList.IndexOf(Pr2(0)) + 1, PrintAccount)
                    Else
                        PrintList.Add(PrintAccount)
                    End If

                End If

                ' Rebuilt because Idx may have changed when the row was placed under its parent.
                PrintAccount.Akun = Space(PrintAccount.Idx * 10) & currAccount.AccountName
                Dim Parent As String
                Parent = currAccount.ParentAccountNo
                If Parent Is Nothing Then
                Else

                    ' Adds the leaf amount to each ancestor row found in PrintList, walking
                    ' ParentAccount upward. A leaf of 100 under subgroup B under top group A adds
                    ' 100 to B, then to A, and stops because A has no parent. The walk also stops
                    ' at the first ancestor without a row, and uses the first row matching each
                    ' account number.
                    While True

                        Dim Pr As List(Of PrintAccount) = (From p In PrintList
                                                           Where p.NoAkun = Parent).ToList
                        If Pr.Count > 0 Then
                            Pr(0).Value += MutasiTotal
                            Parent = Pr(0).ParentAccount
                            If Parent Is Nothing Then
                                Exit While
                            End If
                        Else
                            Exit While
                        End If
                    End While


                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Stock value on a day from the cost history of the COGS method in use. Under FIFO and LIFO: for
    ''' each product its last COGSFIFO row on or before that day, valued at its TotalValue (the running
    ''' stock value CreateCOGSFifo and CalculateFifo keep, as SelectLastFIFOHistory reads it). Under
    ''' average cost: its last COGSAverage row, valued as SelectAvgHistory values a row (TotalBalance,
    ''' else QtyLeft * COGS, and 0 for a negative QtyLeft).
    ''' </summary>
    Private Function GetCOgs(OnDate As Date) As Decimal
        Using con As New BisDataContext(_SQLCon)
            con.ObjectTrackingEnabled = False
            ' FIFO and LIFO share the COGSFIFOs table; any other method falls through to the
            ' average-cost table.
            If COGSMethode = Query.EnumCOGSMethod.FIFO Or COGSMethode = Query.EnumCOGSMethod.LIFO Then
                ' Rows are compared by calendar day, so every time of day on OnDate counts. Within
                ' a product, OrderNo breaks ties between rows with the same RefDate.
                Dim LastFIFORows = (From p In con.COGSFIFOs
                                    Where p.RefDate.Date <= OnDate.Date
                                    Group p By p.ProductNo Into g = Group
                                    Select g.OrderByDescending(Function(r) r.RefDate).ThenByDescending(Function(r) r.OrderNo).FirstOrDefault).ToList
                Return LastFIFORows.Sum(Function(r) r.TotalValue)
            End If
            Dim LastRows = (From p In con.COGSAverages
                            Where p.RefDate.Date <= OnDate.Date
                            Group p By p.ProductNo Into g = Group
                            Select g.OrderByDescending(Function(r) r.RefDate).ThenByDescending(Function(r) r.OrderNo).FirstOrDefault).ToList
            Return LastRows.Sum(Function(r) If(r.TotalBalance.HasValue, r.TotalBalance.Value, If(r.QtyLeft < 0, 0D, r.QtyLeft * r.COGS)))
        End Using
    End Function

    ''' <summary>
    ''' The contacts that belong to one contact group (the ContactGroups rows with that GroupNo), for
    ''' sending an SMS to a whole group.
    ''' </summary>
    Function SelectContactByGroupNo(GroupNo As Integer) As List(Of Contact)
        ' GroupNo goes to SelectTable in the argument array for the {0} placeholder. Because the
        ' match is an IN subquery on ContactNo, a contact listed in the group twice still comes
        ' back once.
        Return SelectTable(Of Contact)(" WHERE " & DbColumns.ContactNo & " IN (SELECT " & DbColumns.ContactNo & " FROM " & DbTable.ContactGroups &
                                       " WHERE " & DbColumns.GroupNo & "={0})", New Object() {GroupNo})
    End Function

    ''' <summary>
    ''' Item history of a purchase order: the received-item lines made from it.
    ''' </summary>
    Function SelectPOHistory(PO As PurchaseOrder) As DataTable
        ' ReceiptNo joins the detail lines to their header, whose ReceivedDate and ReceiptID
        ' become RefDate and RefID; lines are picked by their PurchaseOrderNo. The other three
        ' history functions map their columns the same way.
        Return SelectItemHistory(DbTable.ReceivedItemDetail, DbTable.ReceivedItem, DbColumns.ReceiptNo, DbColumns.ReceivedDate, DbColumns.ReceiptID, DbColumns.PurchaseOrderNo, PO.PurchaseOrderNo)
    End Function

    ''' <summary>
    ''' Item history of a sales order: the delivery-order lines made from it.
    ''' </summary>
    Function SelectSOHistory(SO As SalesOrder) As DataTable
        Return SelectItemHistory(DbTable.DeliveryOrderDetail, DbTable.DeliveryOrder, DbColumns.DeliveryOrderNo, DbColumns.DeliveryDate, DbColumns.DeliveryOrderID, DbColumns.SalesOrderNo, SO.SalesOrderNo)
    End Function

    ''' <summary>
    ''' Item history of a received-item note: the purchase invoice lines made from it.
    ''' </summary>
    Function SelectRIHistory(RI As ReceivedItem) As DataTable
        Return SelectItemHistory(DbTable.PurchaseDetail, DbTable.Purchase, DbColumns.PurchaseNo, DbColumns.PurchaseDate, DbColumns.PurchaseID, DbColumns.ReceiptNo, RI.ReceiptNo)
    End Function

    ''' <summary>
    ''' Item history of a delivery order: the sales invoice lines made from it.
    ''' </summary>
    Function SelectDOHistory(DO1 As DeliveryOrder) As DataTable
        Return SelectItemHistory(DbTable.SalesDetail, DbTable.Sales, DbColumns.SalesNo, DbColumns.SalesDate, DbColumns.SalesID, DbColumns.DeliveryOrderNo, DO1.DeliveryOrderNo)
    End Function

    ''' <summary>
    ''' The detail lines whose SourceColumn holds SourceNo, each with its document's date and number
    ''' (RefDate, RefID), the product's ID and name and the quantity (TotalQty): the columns
    ''' ListTypeTabPage shows for an item history. Oldest document first.
    ''' </summary>
    Private Function SelectItemHistory(DetailTable As String, HeaderTable As String, HeaderKey As String, DateColumn As String, IDColumn As String, SourceColumn As String, SourceNo As String) As DataTable
        ' Only SourceNo travels as a parameter; table and column names come from the DbTable and
        ' DbColumns constants passed in. The inner joins leave out any line whose header or
        ' product row is missing. The name comes from the detail line and the ID from the product
        ' table.
        Dim query As String = "SELECT h." & DateColumn & " AS " & DbColumns.RefDate & ", h." & IDColumn & " AS " & DbColumns.RefID &
            ", p." & DbColumns.ProductID & ", d." & DbColumns.ProductName & ", d." & DbColumns.TotalQty &
            " FROM " & DetailTable & " d INNER JOIN " & HeaderTable & " h ON h." & HeaderKey & " = d." & HeaderKey &
            " INNER JOIN " & DbTable.Product & " p ON p." & DbColumns.ProductNo & " = d." & DbColumns.ProductNo &
            " WHERE d." & SourceColumn & " = @SourceNo ORDER BY h." & DateColumn
        Return Fill(CommandType.Text, query, New System.Data.Common.DbParameter() {New SqlParameter("@SourceNo", SourceNo)})
    End Function

    Public Enum CustomReportTypes As Integer
        None = 0
        NeracaSaldoV2 = 1
        DESReport1 = 2001
    End Enum

    Public Enum CustomSelectView As Integer
        VoucherView = 1
    End Enum

    ''' <summary>
    ''' Only None is defined, and GetCustomSettingName gives it an empty name.
    ''' </summary>
    Public Enum CustomSettings As Integer
        None = 0
    End Enum

End Class
