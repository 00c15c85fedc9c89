' Builds profit-and-loss report rows as PrintAccount lists, and closes support tickets.
' CreateLabaRugi lays out the full statement: CreateGroup makes the heading and total rows, and
' GetAccount fills in the account rows between them. A running total carries the result through
' gross profit, operating result and net result, then a tax adjustment is taken from the account
' named by setting 7 and some rows are pruned. CountLabaRugi and CountLabaRugiAnggaran compute the
' same net figure from the regular or budget account queries and append it as one summary row.
' CreateCOGMExpenseSubReport adds inventory used to expense accounts, and CloseTicket runs in its
' own transaction.
Imports System.Data.SqlClient

Imports IxroRel
Imports IxroRel.AdoNetOOP


Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Linq.Expressions
Imports System.Transactions

Imports Newtonsoft.Json

Imports System.Web
Imports IxroRel.Scripting
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common

Imports CalcEngine
Imports IxroRel.Printing.PrintFormat


Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework

#Region "Declare"

        ''' <summary>
        ''' Computes a net profit-or-loss figure from the budget account queries, writes it to value
        ''' and appends one summary row to ls. Revenue, operating expense, other income and other
        ''' expense are added and cost of goods sold is subtracted, in the same order as
        ''' CreateLabaRugi. Example: revenue 1000, cost 400, expense -200, other income 50 and other
        ''' expense -30 give 1000 - 400 - 200 + 50 - 30 = 420.
        ''' </summary>
        Public Function CountLabaRugiAnggaran(ByVal No As Integer, ByVal Pos As Integer, ByVal Name As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal ls As List(Of PrintAccount), ByRef value As Decimal, consolidation As Boolean) As List(Of PrintAccount)
            ' Detail rows from GetAccountAnggaran land in rs, which is not returned, so only the
            ' summary row reaches the caller.
            Dim rs As New List(Of PrintAccount)

            Dim v As Decimal = 0D
            Dim value2 As Decimal = 0D

            Dim _CompanyName As String
            Dim _Address As String
            Dim _CompanyWebsite As String
            Dim _CompanyEmail As String
            Dim _CompanyPhone As String
            Dim _CompanyFax As String
            Dim _CompanyNPWP As String

            ' Company details are copied from the shared _TheCompanyProfile so the summary row
            ' carries them.
            _CompanyName = _TheCompanyProfile.CompanyName
            _Address = _TheCompanyProfile.Address
            _CompanyWebsite = _TheCompanyProfile.WebAddress
            _CompanyEmail = _TheCompanyProfile.Email
            _CompanyPhone = _TheCompanyProfile.FirstPhoneNumber
            _CompanyFax = _TheCompanyProfile.FirstFaxNumber
            _CompanyNPWP = _TheCompanyProfile.NPWP

            ' The first two arguments match the group number and the indent used for the same
            ' section in CreateLabaRugi; only the cost group passes False in the last position.
            GetAccountAnggaran(1, 2, StartDate, EndDate, EnumAccountType.Pendapatan, rs, value2, consolidation, True, True)

            v = v + value2
            ' value2 is zeroed after each group so the next call starts from zero.
            value2 = 0D

            GetAccountAnggaran(3, 2, StartDate, EndDate, EnumAccountType.HPP, rs, value2, consolidation, True, False)

            ' Cost of goods sold is the only group subtracted.
            v = v - value2
            value2 = 0D

            GetAccountAnggaran(6, 2, StartDate, EndDate, EnumAccountType.Beban, rs, value2, consolidation, True, True)

            v = v + value2
            value2 = 0D

            GetAccountAnggaran(10, 3, StartDate, EndDate, EnumAccountType.PendapatanLainLain, rs, value2, consolidation, True, True)

            v = v + value2
            value2 = 0D

            GetAccountAnggaran(12, 3, StartDate, EndDate, EnumAccountType.BebanLainLain, rs, value2, consolidation, True, True)

            v = v + value2
            value2 = 0D

            value = v

            Dim lst As New PrintAccount

            lst.GroupNo = No
            lst.GroupName = Name
            ' The label is indented by ten spaces per level, so Pos 2 gives 20 leading spaces.
            lst.Akun = Space(Pos * 10) & lst.GroupName
            lst.IsBold = False
            lst.FromPeriod = StartDate
            lst.EndPeriod = EndDate
            lst.Value = value
            lst.GroupMarker = ""
            lst.AddLine = False
            lst.Idx = Pos

            lst.CompanyWebsite = _CompanyWebsite
            lst.CompanyPhone = _CompanyPhone
            lst.CompanyNPWP = _CompanyNPWP
            lst.CompanyName = _CompanyName
            lst.CompanyFax = _CompanyFax
            lst.CompanyEmail = _CompanyEmail
            lst.CompanyAddress = _Address

            ls.Add(lst)

            ' The list the caller passed in is returned, now one row longer.
            Return ls

        End Function

        ''' <summary>
        ''' Reloads the ticket by its number inside a transaction, marks it closed by the logged-in
        ''' user at the server's time and queues the update before committing. Only TicketNo is read
        ''' from the argument. If no ticket matches, nothing changes and the method still returns
        ''' True; any exception rolls back, reports error 30 as critical and returns False.
        ''' </summary>
        Public Function CloseTicket(TicketData As Ticket) As Boolean
            Try
                BeginTransaction(_TransactionIsoLevel)

                TicketData = SelectObject(Of Ticket)(DbColumns.TicketNo, TicketData.TicketNo, "")

                If TicketData IsNot Nothing Then
                    TicketData.TicketStatusNo = EnumTicketStatus.Closed
                    TicketData.CloseBy = LoginUser.UserName
                    TicketData.CloseOn = GetServerDateTime()

                    AddUpdateTransactionObject(TicketData)
                End If

                Commit()
                Return True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(30, ex.Message, ErrorInfo.ErrorType.Critical))
                Return False
            End Try
        End Function

#End Region

        ''' <summary>
        ''' Same calculation as CountLabaRugiAnggaran but from GetAccount, with the production flag
        ''' and optional branch list passed through. The third boolean is always False here, where
        ''' CreateLabaRugi passes its all argument.
        ''' </summary>
        Public Function CountLabaRugi(ByVal No As Integer, ByVal Pos As Integer, ByVal Name As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal ls As List(Of PrintAccount), ByRef value As Decimal, ByVal Isproduction As Boolean, Optional BranchList As List(Of Branch) = Nothing) As List(Of PrintAccount)
            Dim rs As New List(Of PrintAccount)

            Dim v As Decimal = 0D
            Dim value2 As Decimal = 0D

            Dim _CompanyName As String
            Dim _Address As String
            Dim _CompanyWebsite As String
            Dim _CompanyEmail As String
            Dim _CompanyPhone As String
            Dim _CompanyFax As String
            Dim _CompanyNPWP As String

            _CompanyName = _TheCompanyProfile.CompanyName
            _Address = _TheCompanyProfile.Address
            _CompanyWebsite = _TheCompanyProfile.WebAddress
            _CompanyEmail = _TheCompanyProfile.Email
            _CompanyPhone = _TheCompanyProfile.FirstPhoneNumber
            _CompanyFax = _TheCompanyProfile.FirstFaxNumber
            _CompanyNPWP = _TheCompanyProfile.NPWP

            GetAccount(1, 2, StartDate, EndDate, EnumAccountType.Pendapatan, rs, value2, False, True, Isproduction, True, BranchList)

            v = v + value2
            value2 = 0D

            GetAccount(3, 2, StartDate, EndDate, EnumAccountType.HPP, rs, value2, False, True, Isproduction, False, BranchList)

            ' As in the budget version, cost is the one group subtracted.
            v = v - value2
            value2 = 0D

            GetAccount(6, 2, StartDate, EndDate, EnumAccountType.Beban, rs, value2, False, True, Isproduction, True, BranchList)

            v = v + value2
            value2 = 0D

            GetAccount(10, 3, StartDate, EndDate, EnumAccountType.PendapatanLainLain, rs, value2, False, True, Isproduction, True, BranchList)

            v = v + value2
            value2 = 0D

            GetAccount(12, 3, StartDate, EndDate, EnumAccountType.BebanLainLain, rs, value2, False, True, Isproduction, True, BranchList)

            v = v + value2
            value2 = 0D

            value = v

            Dim lst As New PrintAccount

            lst.GroupNo = No
            lst.GroupName = Name
            lst.Akun = Space(Pos * 10) & lst.GroupName
            lst.IsBold = False
            lst.FromPeriod = StartDate
            lst.EndPeriod = EndDate
            lst.Value = value
            lst.GroupMarker = ""
            lst.AddLine = False
            lst.Idx = Pos

            lst.CompanyWebsite = _CompanyWebsite
            lst.CompanyPhone = _CompanyPhone
            lst.CompanyNPWP = _CompanyNPWP
            lst.CompanyName = _CompanyName
            lst.CompanyFax = _CompanyFax
            lst.CompanyEmail = _CompanyEmail
            lst.CompanyAddress = _Address

            ls.Add(lst)

            Return ls

        End Function


        ''' <summary>
        ''' Builds a cost-of-goods-manufactured list: expense account rows from GetAccount, then one
        ''' total row adding their sum to the inventory used from CreateCOGMReport. Both dates are
        ''' read with .Value, so a Nothing date raises InvalidOperationException.
        ''' </summary>
        Public Function CreateCOGMExpenseSubReport(StartDate As Date?, EndDate As Date?, Optional ByVal BranchList As List(Of Branch) = Nothing) As List(Of PrintAccount)
            Dim report As New List(Of PrintAccount)
            Dim TotalCost As Decimal = 0D
            Dim TotalPersediaanCOGM As Decimal = 0D
            ' The table needs SaldoAwal, SaldoIn and SaldoAkhir columns for the Compute calls
            ' below.
            Dim dt As DataTable = CreateCOGMReport(StartDate, EndDate, False)

            ' TotalCost receives the expense sum by reference.
            GetAccount(1, 2, StartDate.Value, EndDate.Value, EnumAccountType.Beban, report, TotalCost, False, True, True, False, BranchList)

            ' Inventory used = opening + in - closing, e.g. 100 + 50 - 30 = 120. With no rows in
            ' dt, the inventory used is zero.
            TotalPersediaanCOGM = If(dt.Rows.Count > 0, CDec(dt.Compute("sum(SaldoAwal)", "")) + CDec(dt.Compute("sum(SaldoIn)", "")) - CDec(dt.Compute("sum(SaldoAkhir)", "")), 0D)

            ' Example: expenses 500 plus inventory used 120 give a total of 620.
            TotalCost = TotalCost + TotalPersediaanCOGM

            CreateGroup(2, 1, "Total Cost Of Goods Manufacture", StartDate.Value, EndDate.Value, TotalCost, report, True, "")

            Return report

        End Function

        ''' <summary>
        ''' Lays out the full income statement as groups numbered 1 to 16. Each section is a heading
        ''' row, its account rows and a total row, while total carries the running result through
        ''' gross profit, operating result, net before tax and net after tax. value is zeroed after
        ''' each section because it is passed by reference to GetAccount. all, Isproduction and
        ''' BranchList go unchanged to every GetAccount call.
        ''' </summary>
        Public Function CreateLabaRugi(ByVal StartDate As Date, ByVal EndDate As Date, ByVal all As Boolean, ByVal Isproduction As Boolean, Optional ByVal BranchList As List(Of Branch) = Nothing) As List(Of PrintAccount)
            Dim report As New List(Of PrintAccount)
            Dim total As Decimal = 0D
            Dim value As Decimal = 0D

            'Pendapatan
            CreateGroup(1, 1, "Pendapatan", StartDate, EndDate, 0, report, False, "")
            GetAccount(1, 2, StartDate, EndDate, EnumAccountType.Pendapatan, report, value, all, True, Isproduction, True, BranchList)
            CreateGroup(2, 1, "Jumlah Pendapatan", StartDate, EndDate, value, report, True, "")

            total = total + value
            value = 0D

            'HPP
            CreateGroup(3, 1, "Cost Of Goods Sold", StartDate, EndDate, 0, report, False, "Penjualan Bersih")
            ' Cost of goods sold is the one section subtracted from the running total.
            GetAccount(3, 2, StartDate, EndDate, EnumAccountType.HPP, report, value, all, True, Isproduction, False, BranchList)
            CreateGroup(4, 1, "Total Cost Of Goods Sold", StartDate, EndDate, value, report, True, "")

            total = total - value
            value = 0D

            ' Gross profit is revenue minus cost, e.g. 1000 - 400 = 600.
            CreateGroup(5, 1, "Laba Kotor", StartDate, EndDate, total, report, True, "")

            'Biaya Operational
            CreateGroup(6, 1, "Biaya Operasional", StartDate, EndDate, 0, report, False, "")
            GetAccount(6, 2, StartDate, EndDate, EnumAccountType.Beban, report, value, all, True, Isproduction, True, BranchList)
            CreateGroup(7, 1, "Total Biaya Operasional", StartDate, EndDate, value, report, True, "")

            ' The section total is added as returned, so a total of -200 turns 600 into 400.
            total = total + value
            value = 0D

            'Pendapatan Operational
            CreateGroup(8, 1, "Pendapatan Operasional", StartDate, EndDate, total, report, True, "")
            ' The operating result is kept so row 14 shows only what other income and expense
            ' changed, e.g. operating 400 and final 450 give 50.
            Dim operasional As Decimal = total

            'Pendapatan Dan Biaya Lain
            CreateGroup(9, 1, "Pendapatan Dan Biaya Lain", StartDate, EndDate, 0, report, False, "")

            'Pendapatan Lain Lain
            CreateGroup(10, 2, "Pendapatan Lain Lain", StartDate, EndDate, 0, report, False, "")
            GetAccount(10, 3, StartDate, EndDate, EnumAccountType.PendapatanLainLain, report, value, all, True, Isproduction, True, BranchList)
            CreateGroup(11, 2, "Total Pendapatan Lain Lain", StartDate, EndDate, value, report, True, "")

            total = total + value
            value = 0D

            'Biaya Lain Lain
            CreateGroup(12, 2, "Pengeluaran Lain Lain", StartDate, EndDate, 0, report, False, "")
            GetAccount(12, 3, StartDate, EndDate, EnumAccountType.BebanLainLain, report, value, all, True, Isproduction, True, BranchList)
            CreateGroup(13, 2, "Total Pengeluaran Lain Lain", StartDate, EndDate, value, report, True, "")

            total = total + value
            value = 0D

            'Total Pendapatan Dan Pengeluaran Lain Lain
            CreateGroup(14, 1, "Total Pendapatan dan Pengeluaran Lain Lain", StartDate, EndDate, total - operasional, report, True, "")

            ' Net before tax is the running total.
            CreateGroup(15, 1, "L/R Bersih (Sebelum Pajak)", StartDate, EndDate, total, report, True, "")


            value = 0D
            ' Setting 7 holds the tax account number; if the setting or its value is Nothing, no
            ' tax is applied and the after-tax row equals the before-tax row.
            Dim s As Setting = SelectObject(Of Setting)(DbColumns.SettingNo, 7, "")
            If (Not s Is Nothing) Then
                If (Not s.SettingValue Is Nothing) Then
                    Using db As New BisDataContext(_SQLCon)
                        ' Tracking is off because the context is only read.
                        db.ObjectTrackingEnabled = False
                        If BranchList Is Nothing Then
                            ' Takes movements on the tax account whose date part falls inside the
                            ' period, with both ends included, each as debit minus credit.
                            Dim taxMovements = From p In db.AccountHistories _
                        Where p.RefDate.Date >= StartDate.Date AndAlso p.RefDate.Date <= EndDate.Date AndAlso p.AccountNo = s.SettingValue
                        Select p.Debit - p.Credit

                            Dim taxAmount As Decimal = 0

                            ' Sum runs only when at least one movement exists; otherwise the tax
                            ' stays zero.
                            If taxMovements.Count > 0 Then
                                taxAmount = taxMovements.Sum

                            End If

                            ' The balance is negated before adding, so a net debit of 150 turns a
                            ' before-tax total of 900 into 750.
                            taxAmount = taxAmount * -1

                            total = total + taxAmount
                        Else
                            ' The branch filter compares branch numbers as strings and skips
                            ' movements that have no branch.
                            Dim taxMovements = From p In db.AccountHistories _
                          Where p.RefDate.Date >= StartDate.Date AndAlso p.RefDate.Date <= EndDate.Date AndAlso p.AccountNo = s.SettingValue AndAlso p.BranchNo.HasValue AndAlso BranchList.Select(Function(br) CStr(br.BranchNo)).Contains(CStr(p.BranchNo))
                          Select p.Debit - p.Credit

                            Dim taxAmount As Decimal = 0

                            If taxMovements.Count > 0 Then
                                taxAmount = taxMovements.Sum

                            End If

                            taxAmount = taxAmount * -1

                            total = total + taxAmount
                        End If
                    End Using
                End If
            End If



            CreateGroup(16, 1, "L/R Bersih (Setelah Pajak)", StartDate, EndDate, total, report, True, "")


            ' t is a deferred query, so each use re-reads report; the loop removes the first match
            ' until no row with the trimmed label PENDAPATAN LAIN-LAIN remains.
            Dim t = From p In report Where p.Akun.Trim = "PENDAPATAN LAIN-LAIN" Select p
            If t.Count > 0 Then
                Do
                    report.Remove(t.ToList(0))

                    If t.Count = 0 Then
                        Exit Do
                    End If
                Loop
            End If

            ' q is also deferred and is re-evaluated on every Count and ToList, so its positions
            ' shift as rows are removed.
            Dim q = From p In report Where p.Value = 0 _
                And p.Akun.StartsWith("PENDAPATAN") OrElse p.Akun.StartsWith("BIAYA") OrElse p.Akun.StartsWith("PENGELUARAN") OrElse p.Akun.StartsWith("PEMASARAN") Select p

            Dim i As Integer = 0
            If q.Count > 0 Then
                Do
                    ' i indexes the current result of q, not report.
                    Dim item As PrintAccount = q.ToList(i)

                    ' r gathers every report row whose trimmed label has the same first word as
                    ' item, e.g. all rows beginning with BIAYA.
                    Dim r = From p In report Where p.Akun.Trim.Substring(0, p.Akun.Trim.IndexOf(" ")) = item.Akun.Trim.Substring(0, item.Akun.Trim.IndexOf(" ")) Select p

                    If r.Count = 0 Then
                        report.Remove(item)
                    Else
                        Dim v As Decimal = 0
                        v = r.Sum(Function(p) p.Value)

                        ' When those rows sum to zero, one of them is removed and i stays put,
                        ' because the re-evaluated q has moved up; otherwise i advances, or the
                        ' loop ends at the last item.
                        If v = 0 Then
                            report.Remove(r.ToList(0))
                        Else
                            If i >= q.Count - 1 Then
                                Exit Do
                            Else
                                i = i + 1
                            End If
                        End If
                    End If

                    ' The loop also ends once i reaches the current count of q.
                    If q.Count = i Then
                        Exit Do
                    End If
                Loop
            End If

            Return report

        End Function


    End Class
End Namespace
