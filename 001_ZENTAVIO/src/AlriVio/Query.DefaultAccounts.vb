' Builds SQL text and seed data for the Query class on top of SQLFramework's data helpers. It
' provides four things: it splices the company profile table into report queries, seeds a fixed
' default chart of accounts, reads the current maximum account ID or product serial number, and
' emails a forgotten-password message to the address of the record a user is linked to. The
' account seeding queues inserts through AddInsertTransactionObject between an optional
' BeginTransaction and Commit, rolling back on failure. GenerateDefaultAccounts and ResendPassword
' report failures through OnErrorOccured instead of throwing, so callers must watch that event.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Shared"
    ''' <summary>
    ''' Adds the company profile row to every row of a query, so reports can show header data beside
    ''' their own columns. InStrString marks where the profile columns go. InStr finds it
    ''' case-insensitively and returns a 1-based position. When it is absent, the query comes back
    ''' unchanged and WhereQuery is not applied.
    ''' </summary>
    Public Function CrossJoinCompanyProfile(Query As String, InStrString As String, Selectindex As Integer?, Optional WhereQuery As String = "", Optional SelectType As Nullable(Of Integer) = Nothing) As String
        Dim StrCrossJoin As String = " Cross Join " & DbTable.CompanyProfile
        ' Example: Query "Select a From T" with InStrString " From" gives NumPosition 9. With
        ' Selectindex Nothing the insert index is 8, producing "Select a,P.* From T", where P is
        ' DbTable.CompanyProfile.
        Dim NumPosition As Integer = InStr(Query, InStrString, CompareMethod.Text)
        If NumPosition = 0 Then
            Return Query
        Else
            ' For the two tax view kinds, the whole query becomes derived table d and the cross
            ' join goes outside it, so the inner select list and Group By stay untouched.
            ' WhereQuery is ignored on this path. A Nothing SelectType always falls through to the
            ' splicing branch.
            If SelectType IsNot Nothing AndAlso SelectType = EnumSearchType.RawData Then
                Query = " Select * From ( " & Query & " ) as d " & StrCrossJoin
            ElseIf SelectType IsNot Nothing AndAlso SelectType = EnumSearchType.GroupData Then
                Query = " Select * From ( " & Query & " ) as d " & StrCrossJoin
            Else
                ' Selectindex is added to the 1-based position, so -1 gives the same index as the
                ' Nothing branch and larger values move the insert point further into the matched
                ' text. An index past the query's length makes String.Insert throw
                ' ArgumentOutOfRangeException.
                If Selectindex IsNot Nothing Then
                    Query = Query.Insert(NumPosition + Selectindex.Value, "," & DbTable.CompanyProfile & ".*")
                Else
                    Query = Query.Insert(NumPosition - 1, "," & DbTable.CompanyProfile & ".*")
                End If
                ' The cross join has to land before Group By to become part of the FROM clause.
                ' Without a Group By it simply ends the query.
                NumPosition = InStr(Query, "Group By", CompareMethod.Text)
                If NumPosition > 0 Then
                    Query = Query.Insert(NumPosition - 1, StrCrossJoin)
                Else
                    Query &= StrCrossJoin
                End If
                ' Searched again because inserting the join moved Group By right by the length of
                ' StrCrossJoin. Reusing the old position would cut into the join text.
                NumPosition = InStr(Query, "Group By", CompareMethod.Text)

                If NumPosition > 0 Then
                    ' WhereQuery is spliced in as-is between the cross join and Group By, so it
                    ' must bring its own keyword and leading space.
                    Query = Query.Insert(NumPosition - 1, WhereQuery)
                    ' Since CompanyProfile.* now sits in a grouped select list, each profile
                    ' column must also be grouped. They are appended to the end of the text, which
                    ' assumes the Group By list is the query's last clause.
                    Query &= "," & DbTable.CompanyProfile & "." & DbColumns.ID & "," & DbTable.CompanyProfile & "." & DbColumns.HeaderInformation &
                        "," & DbTable.CompanyProfile & "." & DbColumns.CompanyName &
                        "," & DbTable.CompanyProfile & "." & DbColumns.FooterInformation &
                        "," & DbTable.CompanyProfile & "." & DbColumns.Address &
                        "," & DbTable.CompanyProfile & "." & DbColumns.FirstPhoneNumber &
                        "," & DbTable.CompanyProfile & "." & DbColumns.SecondPhoneNumber &
                        "," & DbTable.CompanyProfile & "." & DbColumns.ThirdPhoneNumber &
                        "," & DbTable.CompanyProfile & "." & DbColumns.FirstFaxNumber &
                        "," & DbTable.CompanyProfile & "." & DbColumns.SecondFaxNumber &
                        "," & DbTable.CompanyProfile & "." & DbColumns.ThirdFaxNumber &
                        "," & DbTable.CompanyProfile & "." & DbColumns.POBox &
                        "," & DbTable.CompanyProfile & "." & DbColumns.Email &
                        "," & DbTable.CompanyProfile & "." & DbColumns.WebAddress &
                        "," & DbTable.CompanyProfile & "." & DbColumns.Description &
                        "," & DbTable.CompanyProfile & "." & DbColumns.Logo &
                        "," & DbTable.CompanyProfile & "." & DbColumns.City &
                        "," & DbTable.CompanyProfile & "." & DbColumns.Country &
                        "," & DbTable.CompanyProfile & "." & DbColumns.NPWP &
                        "," & DbTable.CompanyProfile & "." & DbColumns.MerchantID
                Else
                    ' Without grouping, WhereQuery simply ends the query, after the cross join.
                    Query &= WhereQuery
                End If
            End If
            Return Query
        End If

    End Function

    ''' <summary>
    ''' Returns a fresh Account with zero balances, no children, fiscal and not suspended, stamped
    ''' as created and updated by "SYS". The caller must still set the number, ID, name, type and
    ''' parent.
    ''' </summary>
    Private Function CreateAccount() As Account
        Dim TempAccount As New Account
        ' Server time is read once, so the creation stamp and the opening date agree. OpeningDate
        ' keeps only the date part.
        Dim ServerDateTime As Date = GetServerDateTime()
        With TempAccount
            .Balance = 0.0
            .CreatedBy = "SYS"
            .CreatedOn = ServerDateTime
            .Description = ""
            .UpdateBy = "SYS"
            .CreatedOn = ServerDateTime
            .IsFiscal = True
            .IsSuspended = False
            .OpeningBalance = 0.0
            .OpeningDate = ServerDateTime.Date
            .TotalChild = 0
        End With
        Return TempAccount
    End Function

    ''' <summary>
    ''' Queues a fixed chart of 27 accounts, some grouped under parents by ParentAccountNo. When
    ''' UseTransacation is True, the method opens, commits or rolls back its own transaction at
    ''' _TransactionIsoLevel. When False it does none of these, leaving the transaction to the
    ''' caller.
    ''' </summary>
    Public Sub GenerateDefaultAccounts(UseTransacation As Boolean)
        If UseTransacation = True Then
            BeginTransaction(_TransactionIsoLevel)
        End If


        Try
            'parent
            Dim ParentAccount As Account = Nothing
            ' GenerateNo is called only once. Every later account takes the next number by
            ' incrementing no locally, so a start of 41 yields 41 through 67. Nothing re-reads the
            ' table in between, so the run relies on no other insert taking these numbers
            ' meanwhile.
            Dim no As Integer = GenerateNo(DbTable.Account, DbColumns.AccountNo, PrimaryColumns.StrAccountNo)
            ' The prefix is followed by the number padded to nine digits, so 41 becomes the prefix
            ' plus "000000041". A number with more than nine digits prints in full.
            Dim code As String = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Dim Acc As Account = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "1000"
            Acc.AccountName = "Kas Dan Bank"
            Acc.AccountTypeNo = EnumAccountType.KasBank
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ' Keeping the just-queued parent lets each following sub-account copy its AccountNo
            ' and raise its TotalChild.
            ParentAccount = Acc
            'sub
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "1000.01"
            Acc.AccountName = "Kas Kecil"
            Acc.AccountTypeNo = EnumAccountType.KasBank
            Acc.ParentAccountNo = ParentAccount.AccountNo
            ' TotalChild is raised on the parent object after the parent was queued, once per
            ' child. It ends at 3 for this parent.
            ParentAccount.TotalChild = ParentAccount.TotalChild + 1
            AddInsertTransactionObject(Acc)

            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "1000.02"
            Acc.AccountName = "Kas Besar"
            Acc.AccountTypeNo = EnumAccountType.KasBank
            Acc.ParentAccountNo = ParentAccount.AccountNo
            ParentAccount.TotalChild = ParentAccount.TotalChild + 1
            AddInsertTransactionObject(Acc)

            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "1000.03"
            Acc.AccountName = "Bank"
            Acc.AccountTypeNo = EnumAccountType.KasBank
            Acc.ParentAccountNo = ParentAccount.AccountNo
            ParentAccount.TotalChild = ParentAccount.TotalChild + 1
            AddInsertTransactionObject(Acc)


            'parent
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "1100"
            Acc.AccountName = "Piutang"
            Acc.AccountTypeNo = EnumAccountType.AkunPiutang
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            'sub
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            ' The only child of the 1100 parent, whose TotalChild therefore ends at 1.
            Acc.AccountID = "1100.02"
            Acc.AccountName = "Uang Muka Pembelian"
            Acc.AccountTypeNo = EnumAccountType.KasBank
            Acc.ParentAccountNo = ParentAccount.AccountNo
            ParentAccount.TotalChild = ParentAccount.TotalChild + 1
            AddInsertTransactionObject(Acc)


            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "110302"
            Acc.AccountName = "Account Receivedable"
            Acc.AccountTypeNo = EnumAccountType.AkunPiutang
            ' Top-level despite the reassignment below. Each reassignment of ParentAccount means
            ' that any later sub-account would attach to this most recent account.
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "110402"
            Acc.AccountName = "Advance Purchase IDR"
            Acc.AccountTypeNo = EnumAccountType.AkunPiutang
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "1200"
            Acc.AccountName = "Persediaan Barang Dagang"
            Acc.AccountTypeNo = EnumAccountType.Persediaan
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "1201"
            Acc.AccountName = "Barang DiKirim"
            Acc.AccountTypeNo = EnumAccountType.Persediaan
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            'parent
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "1600"
            Acc.AccountName = "PPN Masukan"
            Acc.AccountTypeNo = EnumAccountType.AktivaLancarLainnya
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            'parent
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "2000"
            Acc.AccountName = "Hutang"
            Acc.AccountTypeNo = EnumAccountType.AkunHutang
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            'sub
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "2000.02"
            Acc.AccountName = "Uang Muka Penjualan"
            Acc.AccountTypeNo = EnumAccountType.AkunHutang
            ' The only child of 2000, so that parent's TotalChild ends at 1.
            Acc.ParentAccountNo = ParentAccount.AccountNo
            ParentAccount.TotalChild = ParentAccount.TotalChild + 1
            AddInsertTransactionObject(Acc)

            'parent
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "2100"
            Acc.AccountName = "PPN Keluaran"
            Acc.AccountTypeNo = EnumAccountType.HutangLancarLainnya
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            'parent
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "210102"
            Acc.AccountName = "Account Payable"
            Acc.AccountTypeNo = EnumAccountType.AkunHutang
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "210202"
            Acc.AccountName = "Advance Sales"
            Acc.AccountTypeNo = EnumAccountType.AkunHutang
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            'parent
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "4000"
            Acc.AccountName = "Pendapatan"
            Acc.AccountTypeNo = EnumAccountType.Pendapatan
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            'sub
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "4000.01"
            Acc.AccountName = "Penjualan"
            Acc.AccountTypeNo = EnumAccountType.Pendapatan
            ' 4000 receives three children here, numbered .01, .03 and .04, and ends with
            ' TotalChild 3.
            Acc.ParentAccountNo = ParentAccount.AccountNo
            ParentAccount.TotalChild = ParentAccount.TotalChild + 1
            AddInsertTransactionObject(Acc)


            'sub
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "4000.03"
            Acc.AccountName = "Retur Penjualan"
            Acc.AccountTypeNo = EnumAccountType.Pendapatan
            Acc.ParentAccountNo = ParentAccount.AccountNo
            ParentAccount.TotalChild = ParentAccount.TotalChild + 1
            AddInsertTransactionObject(Acc)

            'sub
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "4000.04"
            Acc.AccountName = "Potongan Penjualan"
            Acc.AccountTypeNo = EnumAccountType.Pendapatan
            Acc.ParentAccountNo = ParentAccount.AccountNo
            ParentAccount.TotalChild = ParentAccount.TotalChild + 1
            AddInsertTransactionObject(Acc)

            'parent
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "410104"
            Acc.AccountName = "Sales Term Disc"
            Acc.AccountTypeNo = EnumAccountType.Pendapatan
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            'parent
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "5000"
            Acc.AccountName = "COGS"
            Acc.AccountTypeNo = EnumAccountType.HPP
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            'parent
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "6000"
            Acc.AccountName = "Biaya Pemasaran Umum Dan ADM"
            Acc.AccountTypeNo = EnumAccountType.Beban
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc


            'parent
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "6100"
            Acc.AccountName = "Biaya Pemasaran"
            Acc.AccountTypeNo = EnumAccountType.Beban
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "6101"
            Acc.AccountName = "Biaya Iklan"
            Acc.AccountTypeNo = EnumAccountType.Beban
            ' 6101 and 6102 attach to 6100, not 6000, because ParentAccount was last reassigned at
            ' 6100.
            Acc.ParentAccountNo = ParentAccount.AccountNo
            ParentAccount.TotalChild = ParentAccount.TotalChild + 1
            AddInsertTransactionObject(Acc)


            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "6102"
            Acc.AccountName = "Biaya Komisi"
            Acc.AccountTypeNo = EnumAccountType.Beban
            Acc.ParentAccountNo = ParentAccount.AccountNo
            ParentAccount.TotalChild = ParentAccount.TotalChild + 1
            AddInsertTransactionObject(Acc)


            'parent
            no = no + 1
            code = PrimaryColumns.StrAccountNo & no.ToString("000000000")
            Acc = CreateAccount()
            Acc.AccountNo = code
            Acc.AccountID = "910002"
            Acc.AccountName = "Realize Gain Or Loss"
            Acc.AccountTypeNo = EnumAccountType.Beban
            Acc.ParentAccountNo = Nothing
            AddInsertTransactionObject(Acc)
            ParentAccount = Acc

            ' The commit comes only after all 27 accounts are queued, so the chart is written as
            ' one unit.
            If UseTransacation = True Then
                Commit()
            End If

        Catch ex As Exception
            ' The rollback covers only a transaction this method opened. Error 56 is then reported
            ' and the exception swallowed, so the caller sees no exception.
            If UseTransacation = True Then
                RollBack()
            End If
            OnErrorOccured(Me, New ErrorInfo(56, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Sub
    Public Function GenerateAccountID(AccountTypeNo As Integer) As String
        Dim query As String = "SELECT MAX(REPLACE(@ColumnName,'@InitialCode','')) From @TableName Where @WhereColumn=@Value"
        query = query.Replace("@ColumnName", DbColumns.AccountID) _
            .Replace("@TableName", DbTable.Account).Replace("@InitialCode", "").Replace("@WhereColumn", DbColumns.AccountTypeNo)
        Dim params(0) As SqlParameter
        params(0) = New SqlParameter With {.ParameterName = "@Value", .Value = AccountTypeNo}
        Dim result As Object = ExecuteScalar(CommandType.Text, query, params, True)
        params = Nothing
        If result Is DBNull.Value Then
            Return "10000"
        Else
            Return ParseCode(result.ToString)
        End If
    End Function
    Public Function GetMaxProductSerialNumberID(InitialCode As String, ProductNo As String) As Integer
        Dim query As String = "SELECT MAX(REPLACE(@ColumnName,@InitialCode,'')) From @TableName Where @WhereColumn=@Value"
        query = query.Replace("@ColumnName", DbColumns.ProductSerialNumberID).Replace("@TableName", DbTable.ProductSerialNumber).Replace("@WhereColumn", DbColumns.ProductNo)
        Dim params(1) As SqlParameter
        params(0) = New SqlParameter With {.ParameterName = "@Value", .Value = ProductNo}
        ' A Nothing prefix is sent as an empty string.
        params(1) = New SqlParameter With {.ParameterName = "@InitialCode", .Value = If(InitialCode, "")}
        Dim result As Object = ExecuteScalar(CommandType.Text, query, params, True)
        params = Nothing
        If result Is DBNull.Value Then
            Return 0
        Else
            ' CInt converts the stripped maximum. If it is not a number, the conversion throws,
            ' and nothing in this method catches it.
            Return CInt(result)
        End If
    End Function
    ''' <summary>
    ''' Emails the forgotten-password subject and message to whichever record the user is linked to,
    ''' then logs the action. The result is True only when a mail was handed to SendMail; a missing
    ''' address or any exception gives False plus an OnErrorOccured event.
    ''' </summary>
    Public Function ResendPassword(DataUser As User, Async As Boolean) As Boolean
        Try
            ' Reloads the user by UserName. If no row matches, the passed object is kept, so its
            ' own UserSourceNo and UserRefNo decide the recipient.
            Dim tempUser As List(Of User) = SelectTable(Of User)(DbColumns.UserName, DataUser.UserName, "")
            If tempUser IsNot Nothing AndAlso tempUser.Count > 0 Then
                DataUser = tempUser(0)
            End If

            ' All settings are loaded once and filtered twice in memory. The first match wins, and
            ' a missing or blank setting leaves an empty string.
            Dim Settings As List(Of Setting) = SelectTable(Of Setting)(Nothing)
            Dim SubjectText As String = ""
            Dim querySettings = From n In Settings
                                Where n.SettingNo = EnumSettings.ForgetPasswordSubject

            If querySettings IsNot Nothing AndAlso querySettings.Count > 0 Then
                Dim [Set] As Setting = querySettings(0)
                If [Set].SettingValue IsNot Nothing AndAlso [Set].SettingValue.Trim <> "" Then
                    SubjectText = [Set].SettingValue
                End If
            End If


            Dim name As String = ""
            ' The value stored under ForgetPasswordEmail, passed to SendMail right after the
            ' subject.
            querySettings = From n In Settings
                            Where n.SettingNo = EnumSettings.ForgetPasswordEmail
            If querySettings IsNot Nothing AndAlso querySettings.Count > 0 Then
                Dim [Set] As Setting = querySettings(0)
                If [Set].SettingValue IsNot Nothing AndAlso [Set].SettingValue.Trim <> "" Then
                    name = [Set].SettingValue
                End If
            End If

            ' Both templates are filled from the possibly reloaded user before any lookup of a
            ' recipient.
            SubjectText = ReplaceTemplateParameter(SubjectText, DataUser)
            name = ReplaceTemplateParameter(name, DataUser)

            Dim listTo As New List(Of String)
            Dim listBcc As New List(Of String)
            Dim listCc As New List(Of String)
            Dim IsSend As Boolean = False

            ' Only users with both a source and a reference number can get mail. The source picks
            ' which table is searched by UserRefNo, and a source outside these five sends nothing.
            If DataUser.UserSourceNo IsNot Nothing AndAlso DataUser.UserRefNo IsNot Nothing Then
                If DataUser.UserSourceNo = EnumUserSourceNo.Pelanggan Then
                    Dim Customer As Customer = SelectObject(Of Customer)(DbColumns.CustomerNo, DataUser.UserRefNo, "")
                    If Customer IsNot Nothing AndAlso Customer.Email IsNot Nothing AndAlso Customer.Email.Trim <> "" Then
                        listTo.Add(Customer.Email)
                        ' One recipient and empty cc and bcc lists. IsSend turns True only after
                        ' SendMail returns without throwing.
                        SendMail(listTo, listCc, listBcc, SubjectText, name, Nothing, True, Async)
                        IsSend = True
                    End If
                ElseIf DataUser.UserSourceNo = EnumUserSourceNo.Kolektor Then
                    Dim Coll As Collector = SelectObject(Of Collector)(DbColumns.CollectorNo, DataUser.UserRefNo, "")
                    If Coll IsNot Nothing AndAlso Coll.Email IsNot Nothing AndAlso Coll.Email.Trim <> "" Then
                        listTo.Add(Coll.Email)
                        SendMail(listTo, listCc, listBcc, SubjectText, name, Nothing, True, Async)
                        IsSend = True
                    End If
                ElseIf DataUser.UserSourceNo = EnumUserSourceNo.Salesman Then
                    Dim Salesman As Salesman = SelectObject(Of Salesman)(DbColumns.SalesmanNo, DataUser.UserRefNo, "")
                    If Salesman IsNot Nothing AndAlso Salesman.Email IsNot Nothing AndAlso Salesman.Email.Trim <> "" Then
                        listTo.Add(Salesman.Email)
                        SendMail(listTo, listCc, listBcc, SubjectText, name, Nothing, True, Async)
                        IsSend = True
                    End If
                ElseIf DataUser.UserSourceNo = EnumUserSourceNo.Supplier Then
                    Dim Supplier As Supplier = SelectObject(Of Supplier)(DbColumns.SupplierNo, DataUser.UserRefNo, "")
                    If Supplier IsNot Nothing AndAlso Supplier.Email IsNot Nothing AndAlso Supplier.Email.Trim <> "" Then
                        listTo.Add(Supplier.Email)
                        SendMail(listTo, listCc, listBcc, SubjectText, name, Nothing, True, Async)
                        IsSend = True
                    End If
                ElseIf DataUser.UserSourceNo = EnumUserSourceNo.Teknisi Then
                    Dim Technician As Technician = SelectObject(Of Technician)(DbColumns.TechnicianNo, DataUser.UserRefNo, "")
                    If Technician IsNot Nothing AndAlso Technician.Email IsNot Nothing AndAlso Technician.Email.Trim <> "" Then
                        listTo.Add(Technician.Email)
                        SendMail(listTo, listCc, listBcc, SubjectText, name, Nothing, True, Async)
                        IsSend = True
                    End If
                End If
            End If

            ' Success is logged under the user name. Every path that sent nothing raises error 1
            ' and returns False: an unknown source, a missing record or a blank address.
            If IsSend Then
                InsertLog(EnumActionType.ResendPassword, DataUser.UserName, Nothing, Nothing, Nothing, Nothing, Nothing)
            Else
                OnErrorOccured(Me, New ErrorInfo(1, "User Tidak Memiliki Email", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            Return True

        Catch ex As Exception
            ' Failures from the lookups, the templates or SendMail are reported as error 1 and
            ' turned into False, so no exception leaves this method.
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' The query kinds that CrossJoinCompanyProfile wraps whole as a derived table; the tax
    ''' reports give them as the numbers of their query templates.
    ''' </summary>
    Public Enum EnumSearchType
        ''' <summary>
        ''' Each member takes its number from the matching EnumSelectInheritType member, so a
        ''' SelectType given in that enum's numbers compares equal here.
        ''' </summary>
        RawData = EnumSelectInheritType.PajakKeluaranView
        GroupData = EnumSelectInheritType.PajakMasukanView
    End Enum

End Class
End Namespace
