Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports CalcEngine
Imports System.Text.RegularExpressions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "Variable"
#End Region
#Region "Function"
    Function CheckVerificationAccount(accountno As String, debit As Decimal, Credit As Decimal) As Boolean
        Dim Accounts = LoginRoleAccountVerification
        If Accounts Is Nothing Then
            Return True
        End If
        If Accounts.Count = 0 Then
            Return True
        End If
        Dim acc As RoleAccountVerification = Nothing
        Dim dataVerification = From o In Accounts Where o.AccountNo = accountno Select o
        If dataVerification Is Nothing Then
            Return True
        End If
        If dataVerification.Count = 0 Then
            Return True
        End If
        If dataVerification.Count > 0 Then
            acc = dataVerification(0)
            If acc.Amount = 0 Then
                Return True
            End If
            If debit > 0 Then
                If acc.Amount >= debit Then
                    Return True
                End If
            End If
            If Credit > 0 Then
                If acc.Amount >= Credit Then
                    Return True
                End If
            End If
            Dim count = 0
            Do
                Dim autorize As New AuthorizeNeededEventArgs
                OnAuthorizeNeeded(Me, autorize)
                If autorize.Cancel Then
                    Return False
                End If
                If Not autorize.VerifiedUser Is Nothing Then
                    Dim usr As User = Nothing
                    Dim listUSer = SelectTable(Of User)(DbColumns.UserName, autorize.VerifiedUser.UserName, "")
                    If Not listUSer Is Nothing Then
                        If listUSer.Count > 0 Then
                            usr = listUSer(0)
                        End If
                    End If
                    If usr Is Nothing OrElse usr.Password <> autorize.VerifiedUser.Password Then
                        'errormessage
                        OnErrorOccured(Me, New ErrorInfo(38, "Autorisasi gagal", ErrorInfo.ErrorType.Critical))
                        Return False
                    End If
                    InsertLog(EnumActionType.Authorize, accountno, Nothing, EnumSource.Sales, "Account", usr, Nothing)
                    Dim accAuth = SelectTable(Of RoleAccountAuthorization)(DbColumns.RoleNo, DbColumns.AccountNo, usr.RoleNo, accountno, "")
                    If Not accAuth Is Nothing Then
                        If accAuth.MaxAmount = 0 And accAuth.MinAmount = 0 Then
                            Return True
                        End If
                        If debit > 0 Then
                            If debit >= accAuth.MinAmount And debit <= accAuth.MaxAmount Then
                                Return True
                            End If
                        End If
                        If Credit > 0 Then
                            If Credit >= accAuth.MinAmount And Credit <= accAuth.MaxAmount Then
                                Return True
                            End If
                        End If
                        count += 1
                        OnErrorOccured(Me, New ErrorInfo(38, "Autorisasi gagal", ErrorInfo.ErrorType.Critical))
                    Else
                        count += 1
                        OnErrorOccured(Me, New ErrorInfo(38, "Autorisasi gagal", ErrorInfo.ErrorType.Critical))
                    End If
                Else
                    count += 1
                    OnErrorOccured(Me, New ErrorInfo(38, "Autorisasi gagal", ErrorInfo.ErrorType.Critical))
                End If
                If count = MySettings.AuthorLimit Then
                    Exit Do
                End If
            Loop

        End If
        Return False
    End Function
    Private Function CreateAccountHistory(ByVal AccountNo As String, ByVal RefNo As String, ByVal RefID As String, ByVal RefDate As DateTime, _
                                          ByRef idx As Integer, Optional ByVal OtherNo As String = Nothing, Optional ByVal ChequeNo As String = Nothing, _
                                          Optional ByVal ChequeDate As Nullable(Of DateTime) = Nothing, Optional ByVal ReconciledDate As Nullable(Of DateTime) = Nothing, _
                                          Optional ByVal Source As EnumSource = Nothing, Optional ByVal CostCenter As Nullable(Of Integer) = Nothing, Optional ByRef JVDetailNo As String = Nothing, _
                                          Optional ByVal Description As String = Nothing, Optional ByVal Debit As Decimal = 0, Optional ByVal Credit As Decimal = 0, Optional ByVal Rate As Decimal = 0, _
                                          Optional ByVal AllAccHis As List(Of AccountHistory) = Nothing, Optional ByVal RefDetailNo As String = Nothing, Optional ByVal BranchNo As Integer? = Nothing) As Boolean
        Credit = RoundDecimal(Credit, 4)
        Debit = RoundDecimal(Debit, 4)
        If AccountNo Is Nothing OrElse AccountNo.Trim = "" Then
            Return True
        End If
        If Debit = 0 And Credit = 0 Then
            Return True
        End If
        If CheckVerificationAccount(AccountNo, Debit, Credit) = False Then
            Return False
        End If
        '        cek apakah ada, berdsarkan accountno dan refbali no 
        Dim AccHis As AccountHistory = Nothing
        Dim IsUpdate As Boolean = False
        If AllAccHis IsNot Nothing Then
            Dim listHis = From o In AllAccHis Where o.AccountNo = AccountNo And o.RefNo = RefNo Select o
            If listHis.Count > 0 Then
                AccHis = listHis.ToList(0)
                IsUpdate = True
            Else
                AccHis = New AccountHistory
                If Not RefDetailNo Is Nothing AndAlso RefDetailNo.Trim <> "" Then
                    AccHis.AccountHistoryNo = RefDetailNo & "-" & idx.ToString("00")
                Else
                    AccHis.AccountHistoryNo = RefNo & "-" & idx.ToString("0000")
                End If
                idx += 1
            End If
        Else
            AccHis = New AccountHistory
            If Not RefDetailNo Is Nothing AndAlso RefDetailNo.Trim <> "" Then
                AccHis.AccountHistoryNo = RefDetailNo & "-" & idx.ToString("00")
            Else
                AccHis.AccountHistoryNo = RefNo & "-" & idx.ToString("0000")
            End If
            idx += 1
        End If
        AccHis.Debit = RoundDecimal(AccHis.Debit, 4)
        AccHis.Credit = RoundDecimal(AccHis.Credit, 4)
        AccHis.AccountNo = AccountNo
        AccHis.CostCenterNo = CostCenter
        AccHis.ReconciledDate = ReconciledDate
        AccHis.ChequeNo = ChequeNo
        AccHis.Credit = RoundDecimal(AccHis.Credit + Credit, 4)
        AccHis.Debit = RoundDecimal(AccHis.Debit + Debit, 4)
        AccHis.JournalVoucherDetailNo = JVDetailNo
        AccHis.Rate = RoundDecimal(Rate, 4)
        AccHis.ChequeDate = ChequeDate
        AccHis.RefDetailNo = RefDetailNo
        AccHis.BranchNo = BranchNo
        Dim ck = AccHis.Debit - AccHis.Credit
        If ck < 0 Then
            AccHis.Credit = Math.Abs(ck)
            AccHis.Debit = 0
        Else
            AccHis.Debit = ck
            AccHis.Credit = 0
        End If

        If Not Description Is Nothing AndAlso Description.Trim <> "" Then
            AccHis.Description = Description.Trim
        Else
            AccHis.Description = ""
        End If
        AccHis.RefDate = RefDate
        AccHis.RefID = RefID
        AccHis.RefNo = RefNo
        AccHis.SourceNo = Source
        If AccHis.OtherNo Is Nothing Then AccHis.OtherNo = OtherNo
        If IsUpdate = False Then
            AddInsertTransactionObject(AccHis)
            If Not AllAccHis Is Nothing Then
                AllAccHis.Add(AccHis)
            End If
        Else
            If AccHis.Credit = 0 And AccHis.Debit = 0 Then
                AllAccHis.Remove(AccHis)
                AddDeleteTransactionObject(AccHis)
            Else
                AddUpdateTransactionObject(AccHis)
            End If
        End If
        If Not Debit = 0 Then
            AddIncrementUpdate(DbTable.Account, DbColumns.Balance, DbColumns.AccountNo, AccHis.AccountNo, Debit)
            UpdateParentAccount(AccHis.AccountNo, Debit)
        End If
        If Not Credit = 0 Then
            AddIncrementUpdate(DbTable.Account, DbColumns.Balance, DbColumns.AccountNo, AccHis.AccountNo, -Credit)
            UpdateParentAccount(AccHis.AccountNo, -Credit)
        End If
        Return True
    End Function
    Private Function SetPurchaseInvoiceStatus(pur As Purchase) As EnumInvoiceStatus
        Dim status = EnumInvoiceStatus.BelumBayar
        If pur.MustPay <= 0 Then
            status = EnumInvoiceStatus.Lunas
        Else
            If pur.MustPay = pur.GrandTotal Then
                status = EnumInvoiceStatus.BelumBayar
            Else
                status = EnumInvoiceStatus.BelumLunas
            End If
        End If
        Return status
    End Function
    Private Function SetSalesInvoiceStatus(pur As Sales) As EnumInvoiceStatus
        Dim status = EnumInvoiceStatus.BelumBayar
        pur.MustPay = RoundDecimal(pur.MustPay, 4)
        pur.GrandTotal = RoundDecimal(pur.GrandTotal, 4)
        If pur.MustPay <= 0 Then
            status = EnumInvoiceStatus.Lunas
        Else
            If pur.MustPay = pur.GrandTotal Then
                status = EnumInvoiceStatus.BelumBayar
            Else
                status = EnumInvoiceStatus.BelumLunas
            End If
        End If
        Return status
    End Function
    Private Sub RecalculatePurchase(PurchaseNo As String, Optional DPInput As Decimal = 0)
        Dim pur = SelectObject(Of Purchase)(DbColumns.PurchaseNo, PurchaseNo, _XLOCK)
        Dim TotalAmount = New Decimal(SelectRecord("SUM", DbTable.SupplierPaymentDetail, String.Concat(DbColumns.Amount, "+", DbColumns.TotalDP, "+", DbColumns.TermDiscountValue, "+", DbColumns.TotalOtherDiscount), DbColumns.PurchaseNo, pur.PurchaseNo))
        TotalAmount = RoundDecimal(TotalAmount, 4)
        pur.DP = RoundDecimal(pur.DP + DPInput, 4)
        pur.TotalPaid = RoundDecimal(pur.PaidAmount + pur.DP + pur.TotalReturn + TotalAmount, 4)
        pur.MustPay = RoundDecimal(pur.GrandTotal - pur.TotalPaid, 4)
        pur.InvoiceStatusNo = SetPurchaseInvoiceStatus(pur)
        AddUpdateTransactionObject(pur)
        CreatePurchaseAccountHistory(pur)
    End Sub
    Private Sub RecalculateSales(SalesNo As String, Optional DPInput As Decimal = 0)
        Dim sales = SelectObject(Of Sales)(DbColumns.SalesNo, SalesNo, _XLOCK)
        DPInput = RoundDecimal(DPInput, 4)
        sales.PaidAmount = RoundDecimal(sales.PaidAmount, 4)
        sales.TotalReturn = RoundDecimal(sales.TotalReturn, 4)
        sales.GrandTotal = RoundDecimal(sales.GrandTotal, 4)
        sales.DP = RoundDecimal(sales.DP, 4)
        Dim TotalAmount = RoundDecimal(New Decimal(SelectRecord("SUM", DbTable.CustomerPaymentDetail, String.Concat(DbColumns.Amount, "+", DbColumns.TotalDP, "+", DbColumns.TermDiscountValue, "+", DbColumns.TotalOtherDiscount, "-", NameOf(CustomerPaymentDetail.FinePaid)), DbColumns.SalesNo, sales.SalesNo)), 4)
        sales.DP = sales.DP + DPInput
        sales.TotalPaid = RoundDecimal(sales.PaidAmount + sales.DP + sales.TotalReturn + TotalAmount, 4)
        sales.MustPay = sales.GrandTotal - sales.TotalPaid
        sales.InvoiceStatusNo = SetSalesInvoiceStatus(sales)
        AddUpdateTransactionObject(sales)
        CreateSalesAccountHistory(sales)
    End Sub
    Public Sub SetDefaultCurrecny(Currency As Currency)
        BeginTransaction(_TransactionIsoLevel)
        Try
            AddUpdateQuery(DbTable.Currency, DbColumns.IsDefault, False)
            AddUpdateQuery(DbTable.Currency, DbColumns.IsDefault, DbColumns.CurrencyNo, Currency.CurrencyNo, True)
            Commit()
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.Other, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Sub
    ''' <summary>
    ''' Passes a change of an account's balance to its parent account and so on up to the top, so a
    ''' header account's Balance is the sum of its children's.
    ''' </summary>
    Private Sub UpdateParentAccount(AccountNo As String, Value As Object)
        Dim Account As Account = SelectObject(Of Account)(DbColumns.AccountNo, AccountNo, "")
        Do While Account IsNot Nothing AndAlso If(Account.ParentAccountNo, "").Trim <> ""
            AddIncrementUpdate(DbTable.Account, DbColumns.Balance, DbColumns.AccountNo, Account.ParentAccountNo, Value)
            Account = SelectObject(Of Account)(DbColumns.AccountNo, Account.ParentAccountNo, "")
        Loop
    End Sub
    Public Function GetSNPurchasePriceBySNNo(SNNo As String) As Decimal
        Dim Price As Decimal = 0
        Using con As New BisDataContext(_SQLCon)
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                con.ObjectTrackingEnabled = False
                con.Transaction = _Transac
                con.CommandTimeout = _TimeOut
                Dim Data = (From a In con.PurchaseDetails
                            Group Join b In con.PurchaseSNs On a.PurchaseDetailNo Equals b.PurchaseDetailNo Into grp = Group
                            From c In grp
                            Where c.ProductSerialNumberNo = SNNo
                            Order By a.Price Descending
                            Select a)
                If Data.Count > 0 Then
                    Dim det As PurchaseDetail = Data.ToList(0)
                    If Not det.IsApplyToItem Then
                        Price = det.Price / det.TotalQty
                    Else
                        Price = (det.Price / det.TotalQty) + ((det.ShippingCost * det.Weight) / det.TotalQty)
                    End If
                End If
                scope.Complete()
            End Using
        End Using
        Return Price
    End Function
    Function GetQueryProductListFromDetails(TableName As String, TableDetailName As String, WhereColumn As String, WhereValue As Object) As String
        Dim query As String = "SELECT * FROM {0} WHERE {1} IN (SELECT {1} FROM {2} WHERE {3}={4});"
        If TypeOf WhereValue Is String Then
            query = "SELECT * FROM {0} WHERE {1} IN (SELECT {1} FROM {2} WHERE {3}='{4}');"
            WhereValue = CStr(WhereValue).Replace("'", "''")
        End If
        query = String.Format(query, TableName, DbColumns.ProductNo, TableDetailName, WhereColumn, WhereValue)
        Return query
    End Function
#End Region
End Class
End Namespace
