' Extends the Query data layer with point-of-sale work: checking a customer's point balance,
' filling QR-code templates, saving and deleting lottery records, summarising a cashier's day,
' reading card strings, checking active member packages, recording cash drawer history and cash
' movements, and evaluating delivery-cost formulas. The lottery save and delete methods share the
' base class transaction. When IsCommit is True they open and commit their own transaction.
' Otherwise they only queue work in a transaction the caller has begun and must commit.
' CashierSummary reads today's POSTransaction and POSSales rows for one POS number and user. It
' then loads the multi-payment rows of the cash and transfer sales and sorts the amounts by
' payment method and by the configured card codes.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports System.Linq
Imports Newtonsoft.Json
Imports System.Web
Imports ZENTAVIO.AlriVio
Namespace POSFramework
Partial Public Class POSQuery
    Inherits Query
    ''' <summary>
    ''' Read and written only through BusinessType, and Retail until a caller sets it.
    ''' </summary>
    Private _ApplicationBusinessType As ApplicationBusinessType = ApplicationBusinessType.Retail

    ''' <summary>
    ''' Backing field for IsServiceIncludetax, True by default.
    ''' </summary>
    Private _IsServiceTaxIncludeTax As Boolean = True

    ''' <summary>
    ''' The three constructors pass their arguments straight to the matching Query constructors and
    ''' add no state of their own.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    Public Sub New(ByVal Path As String)
        MyBase.New(Path)
    End Sub

    Public Sub New(ByVal ConnectionString As String, ByVal Path As String)
        MyBase.New(ConnectionString, Path)
    End Sub

    ''' <summary>
    ''' Point is signed, so a redemption is passed as a negative number. The result is True only
    ''' when the customer exists and TotalPoint + Point is not below zero. For example, TotalPoint
    ''' 50 with Point -60 gives -10 and False, while Point -50 gives 0 and True. An unknown
    ''' CustomerNo also gives False.
    ''' </summary>
    Public Function CheckCustomerPoint(ByVal CustomerNo As String, Point As Integer) As Boolean
        Dim cust As Customer = SelectObject(Of Customer)(DbColumns.CustomerNo, CustomerNo, "")
        If Not cust Is Nothing Then
            If Not cust.TotalPoint + Point < 0 Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Fills each QRCodeTemplate placeholder found in Format; GrandTotal is written with
    ''' MySettings.CurrencyFormat. The member code is MemberNo, or CustomerID when MemberNo is
    ''' missing or blank. When there is no customer, the member and name placeholders become empty
    ''' strings, so no raw placeholder is left in the output.
    ''' </summary>
    Public Function ReplaceQRCodeTemplate(Format As String, POS As POSSales) As String
        Format = Replace(Format, QRCodeTemplate.GrandTotal, POS.GrandTotal.ToString(MySettings.CurrencyFormat))
        If Not POS.CustomerNo Is Nothing Then
            Dim cust As Customer = SelectObject(Of Customer)(DbColumns.CustomerNo, POS.CustomerNo, "")
            If Not cust Is Nothing Then
                If Not cust.MemberNo Is Nothing AndAlso cust.MemberNo.Trim <> "" Then
                    Format = Replace(Format, QRCodeTemplate.KodeMember, cust.MemberNo)
                Else
                    Format = Replace(Format, QRCodeTemplate.KodeMember, cust.CustomerID)
                End If
                Format = Replace(Format, QRCodeTemplate.CustomerName, cust.CustomerName)
            Else
                Format = Replace(Format, QRCodeTemplate.KodeMember, "")

                Format = Replace(Format, QRCodeTemplate.CustomerName, "")
            End If
        Else
            Format = Replace(Format, QRCodeTemplate.KodeMember, "")
            Format = Replace(Format, QRCodeTemplate.CustomerName, "")
        End If
        ' With no company profile loaded, the merchant placeholder is blanked rather than kept.
        If Not TheCompanyProfile Is Nothing Then
            Format = Replace(Format, QRCodeTemplate.MerchantID, TheCompanyProfile.MerchantID)
        Else
            Format = Replace(Format, QRCodeTemplate.MerchantID, "")
        End If
        Return Format
    End Function
    ''' <summary>
    ''' IsCommit True logs an Insert and wraps the insert in its own transaction. IsCommit False
    ''' logs an Update and leaves the queued insert pending in the caller's transaction. On an
    ''' exception the transaction is rolled back, error 38 is raised through OnErrorOccured and the
    ''' function returns False.
    ''' </summary>
    Public Function SaveLotteryWinner(ByVal lotterywinner As LotteryWinner, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit = True Then
                BeginTransaction()
                InsertLog(EnumActionType.Insert, lotterywinner.LotteryWinnerNo.ToString, Nothing, EnumSource.LotteryWinner, "Pemenang Undian", Nothing, Nothing)
            Else
                InsertLog(EnumActionType.Update, lotterywinner.LotteryWinnerNo.ToString, Nothing, EnumSource.LotteryWinner, "Pemenang Undian", Nothing, Nothing)
            End If
            AddInsertTransactionObject(lotterywinner)
            If IsCommit Then
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Follows the same commit and logging pattern as SaveLotteryWinner. OldObject is handed to the
    ''' log unchanged, so the caller supplies the record's earlier state for the log entry.
    ''' </summary>
    Public Function SaveLottery(ByVal lottery As Lottery, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit = True Then
                BeginTransaction()
                InsertLog(EnumActionType.Insert, lottery.LotteryNo.ToString, Nothing, EnumSource.Lottery, "Undian", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, lottery.LotteryNo.ToString, Nothing, EnumSource.Lottery, "Undian", Nothing, OldObject)
            End If
            AddInsertTransactionObject(lottery)
            If IsCommit Then
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' With IsCommit, a lottery that any LotteryWinner row still references is refused. A count of
    ''' 1 returns False before any transaction starts or anything is queued. Without IsCommit that
    ''' check is not made.
    ''' </summary>
    Public Function DeleteLottery(ByVal EditedLottery As Lottery, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
            Dim count As Double = 0
            count = SelectRecord("Count", DbTable.LotteryWinner, DbColumns.LotteryNo, DbColumns.LotteryNo, EditedLottery.LotteryNo)
            If count > 0 Then
                Return False
            End If
        End If
        Try
            BeginTransaction()
            ' The stored XML is read before the delete is queued, so the ByRef OldObject gives the
            ' caller the record as it was.
            OldObject = GetOldObjectXML(EditedLottery.LotteryNo.ToString, EnumSource.Lottery)
            AddDeleteTransactionObject(EditedLottery)
            ' Only the committing call writes the Delete log and commits. Otherwise the delete
            ' stays pending in the transaction opened above.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedLottery.LotteryNo.ToString, Nothing, EnumSource.Lottery, "Undian", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    Public Property IsServiceIncludetax As Boolean
        Get
            Return Me._IsServiceTaxIncludeTax
        End Get
        Set(value As Boolean)
            Me._IsServiceTaxIncludeTax = value
        End Set
    End Property

    Public Property BusinessType As ApplicationBusinessType
        Get
            Return _ApplicationBusinessType
        End Get
        Set(value As ApplicationBusinessType)
            _ApplicationBusinessType = value
        End Set
    End Property

    ''' <summary>
    ''' A blank UserName falls back to the logged-in user. The day is the client's Now formatted as
    ''' yyyy-MM-dd and matched by equality against the stored date.
    ''' </summary>
    Public Function CashierSummary(PosNo As String, Optional ByVal UserName As String = "") As Kasir
        Dim Cashier As New Kasir
        Dim Sales As IEnumerable(Of POSSales)

        Dim UserNameSales As String = LoginUser.UserName
        If UserName.Trim <> "" Then
            UserNameSales = UserName
        End If
        Dim tgl As DateTime = Now
        ' Single quotes in the POS number and user name are doubled before being placed inside the
        ' quoted filter values.
        Dim Transaction As List(Of POSTransaction) = SelectTable(Of POSTransaction)(DbColumns.POSNo & "='" & Replace(PosNo, "'", "''") & "' AND " &
                                                                                DbColumns.UserName _
                                                                                & "='" & Replace(UserNameSales, "'", "''") & "' AND " & DbColumns.TransactionDate _
                                                                                & "='" & tgl.ToString("yyyy-MM-dd") & "'", -1, "")
        Dim POSSales As List(Of POSSales) = SelectTable(Of POSSales)(DbColumns.POSNo & "='" & Replace(PosNo, "'", "''") & "' AND " _
                                                                                & DbColumns.CreatedBy _
                                                                                & "='" & Replace(UserNameSales, "'", "''") & "' AND " & DbColumns.SalesDate _
                                                                                & "='" & tgl.ToString("yyyy-MM-dd") & "'", -1, "")
        ' Non-negative cash movements add up to UangAwal and negative ones to UangKeluar, so
        ' UangKeluar is zero or negative.
        Dim TransactionIN As IEnumerable(Of POSTransaction) = Transaction.Where(Function(x) x.Amount >= 0)

        If TransactionIN.Count > 0 Then
            Cashier.UangAwal = TransactionIN.Sum(Function(x) x.Amount)
        End If
        TransactionIN = Transaction.Where(Function(x) x.Amount < 0)
        If TransactionIN.Count > 0 Then

            Cashier.UangKeluar = TransactionIN.Sum(Function(x) x.Amount)

        End If
        ' Only cash and transfer sales feed TotalBelanjaan and the sales-number list used to fetch
        ' multi-payment rows. Sales 5 and 9, for example, give " IN (5,9)".
        Sales = POSSales.Where(Function(x) x.PaymentMethodNo = PaymentMethodCode.Tunai _
                               Or x.PaymentMethodNo = PaymentMethodCode.Transfer)
        Dim SalesNo As String = ""
        If Sales.Count > 0 Then
            ' Sales are counted net of change. GrandTotal 120 with ChangeAmount 20 adds 100, and
            ' the 20 goes to KembalianTunai.
            Cashier.TotalBelanjaan = Sales.Sum(Function(x) x.GrandTotal - x.ChangeAmount)
            Cashier.KembalianTunai = Sales.Sum(Function(x) x.ChangeAmount)
            Dim ItemSalesNo As IEnumerable(Of String) = Sales.Select(Function(x) x.SalesNo.ToString)
            SalesNo = String.Join(",", ItemSalesNo.ToArray)
            SalesNo = " IN (" & SalesNo & ")"
        End If

        Dim MultiPayments As List(Of POSMultiPayment)
        ' When there are no such sales, the multi-payment list starts empty instead of running a
        ' query with an empty IN clause.
        If SalesNo.Trim <> "" Then
            MultiPayments = SelectTable(Of POSMultiPayment)(DbColumns.SalesNo & SalesNo, -1, "")
        Else
            MultiPayments = New List(Of POSMultiPayment)
        End If

        ' PembayaranTunai starts with cash sales net of change. It then gains the multi-payment
        ' rows whose method is none of EDC, voucher, draft or transfer.
        Sales = POSSales.Where(Function(x) x.PaymentMethodNo = PaymentMethodCode.Tunai)

        If Sales.Count > 0 Then
            Cashier.PembayaranTunai = Sales.Sum(Function(x) x.GrandTotal - x.ChangeAmount)
        End If
        Dim MpNoTunai As IEnumerable(Of POSMultiPayment) = MultiPayments.Where(Function(x) Not x.PaymentMethodNo = PaymentMethodCode.Edc _
                                                                                   And Not x.PaymentMethodNo = PaymentMethodCode.Voucher _
                                                                                   And Not x.PaymentMethodNo = PaymentMethodCode.Draft _
                                                                                   And Not x.PaymentMethodNo = PaymentMethodCode.Transfer).Select(Function(x) x)
        If MpNoTunai.Count > 0 Then
            Cashier.PembayaranTunai += MpNoTunai.Sum(Function(x) x.Amount)
        End If
        ' Voucher sales, draft sales, and voucher and draft multi-payment rows are all combined
        ' into the single PembayaranVoucher figure.
        Sales = POSSales.Where(Function(x) x.PaymentMethodNo = PaymentMethodCode.Voucher)
        If Sales.Count > 0 Then
            Cashier.PembayaranVoucher = Sales.Sum(Function(x) x.GrandTotal - x.ChangeAmount)
        End If
        Sales = POSSales.Where(Function(x) x.PaymentMethodNo = PaymentMethodCode.Draft)
        If Sales.Count > 0 Then
            Cashier.PembayaranVoucher += Sales.Sum(Function(x) x.GrandTotal - x.ChangeAmount)
        End If

        Dim MpVoucher As IEnumerable(Of POSMultiPayment) = MultiPayments.Where(Function(x) x.PaymentMethodNo = PaymentMethodCode.Voucher).Select(Function(x) x)
        If MpVoucher.Count > 0 Then
            Cashier.PembayaranVoucher += MpVoucher.Sum(Function(x) x.Amount)
        End If
        Dim MpDraft As IEnumerable(Of POSMultiPayment) = MultiPayments.Where(Function(x) x.PaymentMethodNo = PaymentMethodCode.Draft).Select(Function(x) x)
        If MpDraft.Count > 0 Then
            Cashier.PembayaranVoucher += MpDraft.Sum(Function(x) x.Amount)
        End If

        ' The setting is a comma-separated list of card codes matched against CardNo. Each
        ' code is trimmed, so "A, B" matches "B".
        Dim DebitCardCOde As String = GetSetting(EnumSettings.POSDebitCard)

        ' For each configured code, sales whose CardNo equals the code feed PembayaranDebit net of
        ' change. Multi-payment rows with that CardNo then add their Amount.
        For Each crdcode As String In DebitCardCOde.Split(",")
            crdcode = crdcode.Trim
            Sales = POSSales.Where(Function(x) x.CardNo = crdcode)
            If Sales.Count > 0 Then
                Cashier.PembayaranDebit = Sales.Sum(Function(x) x.GrandTotal - x.ChangeAmount)
            End If
            Dim MpDebit As IEnumerable(Of POSMultiPayment) = MultiPayments.Where(Function(x) x.CardNo = crdcode).Select(Function(x) x)
            If MpDebit.Count > 0 Then
                Cashier.PembayaranDebit += MpDebit.Sum(Function(x) x.Amount)
            End If
        Next

        ' Uses the same per-code matching as the debit loop, driven by the credit-card setting and
        ' written to PembayaranKartuKredit.
        Dim CreditCardCOde As String = GetSetting(EnumSettings.POSCreditCard)

        For Each crdcode As String In CreditCardCOde.Split(",")
            crdcode = crdcode.Trim
            Sales = POSSales.Where(Function(x) x.CardNo = crdcode)
            If Sales.Count > 0 Then
                Cashier.PembayaranKartuKredit = Sales.Sum(Function(x) x.GrandTotal - x.ChangeAmount)
            End If
            Dim MpKredit As IEnumerable(Of POSMultiPayment) = MultiPayments.Where(Function(x) x.CardNo = crdcode).Select(Function(x) x)
            If MpKredit.Count > 0 Then
                Cashier.PembayaranKartuKredit += MpKredit.Sum(Function(x) x.Amount)
            End If

        Next
        ' The payment totals above do not filter on the void status. This is a separate sum of voided
        ' sales.
        Sales = POSSales.Where(Function(x) x.POSSalesStatusNo = EnumPOSSalesStatus.Void)
        If Sales.Count > 0 Then
            Cashier.NilaiVoid = Sales.Sum(Function(x) x.GrandTotal - x.ChangeAmount)
        End If
        ' Total adds opening cash and cash payments and subtracts UangKeluar and KembalianTunai.
        ' With UangAwal 100, PembayaranTunai 300, UangKeluar -20 and KembalianTunai 10, the result
        ' is 100 + 300 + 20 - 10 = 410.
        Cashier.Total = Cashier.UangAwal + Cashier.PembayaranTunai - Cashier.UangKeluar - Cashier.KembalianTunai
        Return Cashier
    End Function
    ''' <summary>
    ''' Keeps the text after the first ";". InStr returns 0 when there is none, so the whole string
    ''' is kept. That text is split on "=" when it contains one and otherwise returned as a
    ''' one-element array, so ";1234=99" gives {"1234", "99"}. Blank input returns Nothing.
    ''' </summary>
    Private Shared Function GetCardNumber(ByVal CardString As String) As String()
        If Not CardString.Trim = "" Then
            Dim i As Integer = InStr(CardString, ";", CompareMethod.Text)
            Dim strStartCardNumber = Mid(CardString, i + 1, CardString.Length - 1)
            Dim CardNo As String()
            If Not strStartCardNumber.Contains("=") Then
                ReDim Preserve CardNo(0)
                CardNo(0) = strStartCardNumber
            Else
                CardNo = strStartCardNumber.Split("=")
            End If

            Return CardNo
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' InfoCardNumber collects the first 16 digit characters in order, skipping anything else. The
    ''' string is then split on "?". With two or more parts, the numbers come from the second part,
    ''' and the first part split on "^" gives Name at index 1 and Remarks at index 2, with index 0
    ''' ignored. For "A^NAME^REM?;1234=99", Name is NAME, Remarks is REM and the numbers are 1234
    ''' and 99.
    ''' </summary>
    Public Shared Function GetCardInfo(ByVal CardString As String) As CardInfo
        If Not CardString.Trim = "" Then
            Dim strCardNumber As String = ""
            For i As Integer = 1 To CardString.Length
                If strCardNumber.Length = 16 Then
                    Exit For
                End If
                Dim c As Char = GetChar(CardString, i)
                If IsNumeric(c) = True Then
                    strCardNumber &= c
                End If
            Next
            Dim Cards() As String = CardString.Split("?")
            Dim Card As New CardInfo
            Card.InfoCardNumber = strCardNumber
            Dim CardNo As String()
            If Cards.Length > 1 Then
                CardNo = GetCardNumber(Cards(1))
                Dim subCards As String() = Cards(0).Split("^")
                If subCards.Length > 0 Then
                    For i As Integer = 0 To subCards.Length - 1
                        If i = 0 Then
                        ElseIf i = 1 Then
                            Card.Name = subCards(i)
                        ElseIf i = 2 Then
                            Card.Remarks = subCards(i)
                        End If
                    Next
                End If
            Else
                CardNo = GetCardNumber(Cards(0))
            End If
            ' When no "=" split produced two numbers, CardNumber1 falls back to the collected
            ' digits and CardNumber2 is left unset.
            If Not CardNo Is Nothing AndAlso CardNo.Length > 1 Then
                Card.CardNumber1 = CardNo(0)
                Card.CardNumber2 = CardNo(1)
            Else
                Card.CardNumber1 = Card.InfoCardNumber
            End If
            Erase CardNo

            Return Card
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns True when the member package view has at least one row for this customer ID with a
    ''' RecurringDate of today or later and MustPay equal to 0. The date uses
    ''' MySettings.InternationalDateFormat, and quotes in MemberNo are doubled.
    ''' </summary>
    Public Function CheckPaketAktif(ByVal MemberNo As String) As Boolean

        Dim DtVoucher As DataTable = SelectInherit(EnumSelectInheritType.PaketMemberView, " where " & DbTable.Sales & "." & DbColumns.RecurringDate _
                                                    & " >= '" & Today.ToString(MySettings.InternationalDateFormat) _
                                                    & "' and " & DbTable.Customer & "." & DbColumns.CustomerID _
                                                    & " ='" & Replace(MemberNo, "'", "''") & "' AND " & DbColumns.MustPay & "=0", False)
        If DtVoucher.Rows.Count > 0 Then
            Return True

        End If
        Return False
    End Function

    ''' <summary>
    ''' Runs in its own transaction. Any exception is rolled back and reported only by the False
    ''' result, with no OnErrorOccured call.
    ''' </summary>
    Public Function SavePOSCashDrawerHistory(ByVal obj As CashDrawerHistory) As Boolean
        Try
            BeginTransaction()
            AddInsertTransactionObject(obj)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Stamps the row with the logged-in user, POSSetting.POSNo, server time and a generated
    ''' number. It only queues the insert with no begin or commit, so the caller must hold an open
    ''' transaction and commit it. The sign of Amount decides whether CashierSummary counts the row
    ''' as UangAwal or UangKeluar.
    ''' </summary>
    Public Function SavePOSTransaction(ByVal Amount As Decimal, ByVal Keterangan As String) As Boolean
        Try
            Dim trans As New POSTransaction
            trans.UserName = LoginUser.UserName
            trans.POSNo = POSSetting.POSNo
            trans.TransactionDate = GetServerDateTime()
            trans.POSTransactionNo = GenerateNo(DbTable.POSTransaction, DbColumns.POSTransactionNo)
            trans.Amount = Amount
            ' A blank note leaves Description unset instead of storing whitespace.
            If Not Keterangan Is Nothing AndAlso Not Keterangan.Trim = "" Then
                trans.Description = Keterangan
            End If
            AddInsertTransactionObject(trans)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Substitutes sale and setting values into the formula text with ReplaceFormula, then
    ''' evaluates the result with CalcEngine. Blank cost settings become "0" so CDec receives a
    ''' number. A missing TaxValue or Distance becomes 0, and a missing PaymentMethodNo becomes -1.
    ''' A sale created at 14:30 supplies 14 for the hour function.
    ''' </summary>
    Public Function CalculateDeliveryFormula(ByVal Formula As String, POSSales As POSSales, POSSalesdetail As List(Of POSSalesDetailInherit)) As Decimal
        Dim Engine As New CalcEngine.CalcEngine
        Dim Cost As String = GetSetting(EnumSettings.DeliveryCost)
        If Cost.Trim = "" Then
            Cost = "0"
        End If

        Dim CostByKM As String = GetSetting(EnumSettings.DeliveryCostByKM)
        If CostByKM.Trim = "" Then
            CostByKM = "0"
        End If
        Dim cust As Customer = Nothing
        If Not POSSales.CustomerNo.Trim = "" Then
            cust = SelectObject(Of Customer)(DbColumns.CustomerNo, POSSales.CustomerNo, "")
        End If

        Formula = ReplaceFormula(Formula, FormulaFunctionName.Jam, POSSales.CreatedOn.Hour)

        Formula = ReplaceFormula(Formula, FormulaFunctionName.Tax, If(POSSales.TaxValue, 0))

        Formula = ReplaceFormula(Formula, FormulaFunctionName.GrandTotal, POSSales.GrandTotal)
        Formula = ReplaceFormula(Formula, FormulaFunctionName.SubTotal, POSSales.SubTotal)
        Formula = ReplaceFormula(Formula, FormulaFunctionName.PaymentNo, If(POSSales.PaymentMethodNo, -1))
        Formula = ReplaceFormula(Formula, FormulaFunctionName.CustomerNo, cust.CustomerID)
        Formula = ReplaceFormula(Formula, FormulaFunctionName.KMDeliveryCost, CDec(CostByKM))
        Formula = ReplaceFormula(Formula, FormulaFunctionName.StandardDeliveryCost, CDec(Cost))

        Formula = ReplaceFormula(Formula, FormulaFunctionName.Distance, If(POSSales.Distance, 0))
        Return Engine.Evaluate(Formula)
    End Function
    ''' <summary>
    ''' The payment methods the cashier summary sorts sales by: cash and voucher are the system
    ''' methods of EnumPaymentMethod; EDC, draft and transfer keep new numbers.
    ''' </summary>
    Public Enum PaymentMethodCode
        Tunai = EnumPaymentMethod.Cash
        Voucher = EnumPaymentMethod.Voucher
        Edc = 6
        Draft = 7
        Transfer = 8
    End Enum
End Class
End Namespace
