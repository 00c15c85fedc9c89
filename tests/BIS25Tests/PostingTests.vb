Imports System.Data.Linq
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>A sales return's cost, an installment's fine, a sale's points and a POS sale's payments, posted by the saves
''' their screens call. No SQL Server here: Harmony patches stand in for it. Rows (the fixtures and what the save inserts) are
''' kept in a list; a select gets copies of the rows of its table that its WHERE names (Col=value, Col IN (...)), an increment
''' is added to the rows it names, and the other writes are taken as done.</summary>
Public Class PostingTests
    Friend Shared Rows As List(Of Object)

    ''' <summary>SQLFramework.AddInsertTransactionObject and BulkInsertObject: the rows join the list.</summary>
    Private Shared Function Insert(__args As Object(), ByRef __result As Integer) As Boolean
        If TypeOf __args(0) Is Object() Then Rows.AddRange(CType(__args(0), Object())) Else Rows.Add(__args(0))
        __result = 1
        Return False
    End Function

    ''' <summary>SQLFramework.AddIncrementUpdate (Column += Value where WhereColumn = WhereValue).</summary>
    Private Shared Function Increment(TableName As String, ColumnName As String, WhereColumn As String, WhereValue As Object, Value As Object, ByRef __result As Integer) As Boolean
        For Each R In Matching("FROM " & TableName & " WHERE " & WhereColumn & "=@Value", Function(Name) WhereValue)
            Dim P = R.GetType.GetProperty(ColumnName)
            P.SetValue(R, Convert.ChangeType(CDec(P.GetValue(R)) + CDec(Value), If(Nullable.GetUnderlyingType(P.PropertyType), P.PropertyType)))
        Next
        __result = 1
        Return False
    End Function

    ''' <summary>SQLFramework.AddUpdateTransactionObject and SqlCommand.ExecuteNonQuery (the other writes).</summary>
    Private Shared Function Done(ByRef __result As Integer) As Boolean
        __result = 1
        Return False
    End Function

    ''' <summary>Query.GetLastCOGSAvg, a LINQ query: no earlier cost row.</summary>
    Private Shared Function NoRow() As Boolean
        Return False
    End Function

    ''' <summary>SQLFramework.Fill, which SelectObject reads: the rows as a table.</summary>
    Friend Shared Function Fill(cmdText As String, commandParameters As Common.DbParameter(), ByRef __result As DataTable) As Boolean
        __result = New DataTable
        Dim Found = Matching(cmdText, Function(Name) commandParameters.First(Function(P) P.ParameterName = Name).Value)
        If Found.Count = 0 Then Return False
        Dim Columns = ColumnsOf(Found(0).GetType)
        For Each C In Columns
            __result.Columns.Add(C.Name, GetType(Object))
        Next
        For Each R In Found
            __result.Rows.Add(Columns.Select(Function(C) If(C.GetValue(R), DBNull.Value)).ToArray)
        Next
        Return False
    End Function

    ''' <summary>DataContext.ExecuteMethodCall, which DataContext.ExecuteQuery(Of T) and so every SelectTable hands its query and
    ''' values to: copies of the rows as a List(Of T).</summary>
    Private Shared Function Query(methodInfo As MethodInfo, parameters As Object(), ByRef __result As IExecuteResult) As Boolean
        Dim T As Type = methodInfo.GetGenericArguments()(0)
        Dim Values = CType(parameters(1), Object())
        Dim List = CType(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(T)), IList)
        For Each R In Matching(CStr(parameters(0)), Function(Name) Values(CInt(Name.Trim("{"c, "}"c))))
            Dim Copy = Activator.CreateInstance(T)
            For Each C In ColumnsOf(T)
                C.SetValue(Copy, C.GetValue(R))
            Next
            List.Add(Copy)
        Next
        __result = New Result(List)
        Return False
    End Function

    Friend Class Result
        Implements IExecuteResult
        Public ReadOnly Property ReturnValue As Object Implements IExecuteResult.ReturnValue
        Public Sub New(Value As Object)
            ReturnValue = Value
        End Sub
        Public Function GetParameterValue(parameterIndex As Integer) As Object Implements IExecuteResult.GetParameterValue
            Return Nothing
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Private Shared Function ColumnsOf(T As Type) As PropertyInfo()
        Return T.GetProperties.Where(Function(P) P.IsDefined(GetType(Mapping.ColumnAttribute), True)).ToArray
    End Function

    ''' <summary>The rows of the table a SELECT reads whose columns hold what its WHERE asks (Col=value, Col IN (...)); other
    ''' conditions are not looked at. Parameter gives the value of a {0} or @Name.</summary>
    Private Shared Function Matching(Sql As String, Parameter As Func(Of String, Object)) As List(Of Object)
        Dim M = Regex.Match(Sql, "from\s+(?:dbo\.)?(\w+)(?:.*?\bwhere\b(.*))?", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Dim Found = Rows.Where(Function(R) String.Equals(IxroRel.Linq.LinQQueryBuilder.GetTableName(R.GetType), M.Groups(1).Value, StringComparison.OrdinalIgnoreCase)).ToList
        For Each C As Match In Regex.Matches(M.Groups(2).Value, "(\w+)\s*(?:=|\bin\b)\s*('[^']*'|[{@][\w}]+|\([^)]*\)|[\w.]+)", RegexOptions.IgnoreCase)
            Dim Token = C.Groups(2).Value, Column = C.Groups(1).Value
            Dim Wanted = If("{@".Contains(Token(0)), {Convert.ToString(Parameter(Token))}, Token.Trim("("c, ")"c).Split(","c).Select(Function(V) V.Trim.Trim("'"c)).ToArray)
            Found = Found.Where(Function(R) R.GetType.GetProperty(Column) IsNot Nothing AndAlso Wanted.Contains(CStr(R.GetType.GetProperty(Column).GetValue(R)))).ToList
        Next
        Return Found
    End Function

    ''' <summary>Runs Save on a Query whose reads and writes go to the stand-ins, holding Fixtures, and gives the journal that
    ''' the save wrote for RefNo, which must balance.</summary>
    Friend Shared Function Post(Fixtures As Object(), Save As Func(Of AlriVio.Query, Boolean), RefNo As String) As String
        Rows = New List(Of Object)(Fixtures)
        Dim SQL As New AlriVio.Query() With {.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML}
        Dim Errors As New List(Of String)
        AddHandler SQL.ErrorOccured, Sub(s, e) Errors.Add(e.ErrorInfo)
        Dim Framework = GetType(IxroRel.AdoNetOOP.SQLFramework)
        Dim Patches As New Harmony("BIS25Tests.Posting")
        Try
            Patches.Patch(AccessTools.Method(Framework, "AddInsertTransactionObject"), New HarmonyMethod(GetType(PostingTests), NameOf(Insert)))
            Patches.Patch(AccessTools.Method(Framework, "BulkInsertObject"), New HarmonyMethod(GetType(PostingTests), NameOf(Insert)))
            Patches.Patch(AccessTools.Method(Framework, "AddIncrementUpdate", {GetType(String), GetType(String), GetType(String), GetType(Object), GetType(Object)}), New HarmonyMethod(GetType(PostingTests), NameOf(Increment)))
            Patches.Patch(AccessTools.Method(Framework, "Fill"), New HarmonyMethod(GetType(PostingTests), NameOf(Fill)))
            Patches.Patch(AccessTools.Method(GetType(DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(PostingTests), NameOf(Query)))
            Patches.Patch(AccessTools.Method(Framework, "AddUpdateTransactionObject", {GetType(Object)}), New HarmonyMethod(GetType(PostingTests), NameOf(Done)))
            Patches.Patch(AccessTools.Method(GetType(System.Data.SqlClient.SqlCommand), "ExecuteNonQuery"), New HarmonyMethod(GetType(PostingTests), NameOf(Done)))
            Patches.Patch(AccessTools.Method(GetType(AlriVio.Query), "GetLastCOGSAvg"), New HarmonyMethod(GetType(PostingTests), NameOf(NoRow)))
            Patches.Patch(AccessTools.Method(AccessTools.TypeByName("System.Data.Linq.SqlClient.SqlProvider"), "System.Data.Linq.Provider.IProvider.Execute"), New HarmonyMethod(GetType(PostingTests), NameOf(Linq)))
            Assert.True(Save(SQL), String.Join(vbLf, Errors))
        Finally
            Patches.UnpatchAll("BIS25Tests.Posting")
        End Try
        Dim Lines = Rows.OfType(Of AccountHistory).Where(Function(H) H.RefNo = RefNo).ToList
        Assert.Equal(Lines.Sum(Function(H) H.Debit), Lines.Sum(Function(H) H.Credit))
        Return String.Join(", ", Lines.Select(Function(H) H.AccountNo & If(H.Debit <> 0, " Dr ", " Cr ") & (H.Debit + H.Credit).ToString("0.##")))
    End Function

    ''' <summary>Returning 1 unit sold at 100 that left at a cost of 60 (the product's average is 64 by now): the line and the
    ''' stock's cost row take it back at 60, and the journal debits inventory and credits COGS with it.</summary>
    <Fact>
    Public Sub SalesReturnComesBackAtTheCostItLeftAt()
        Dim Line As New SalesReturnDetail With {.SalesNo = "S1", .SalesDetailNo = "S1-1", .ProductNo = "P1", .Qty = 1, .UnitName = "PCS", .Price = 100, .Total = 100, .WarehouseNo = "W1"}
        Dim Journal = Post({New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1, .AVGPrice = 64, .InventoryAccountNo = "Inventory", .COGSAccountNo = "COGS", .SalesReturnAccountNo = "Return"},
                            New Sales With {.SalesNo = "S1", .ARAccountNo = "Receivable", .CurrencyConvertion = 1, .GrandTotal = 100},
                            New SalesDetail With {.SalesDetailNo = "S1-1", .SalesNo = "S1", .ProductNo = "P1", .TotalQty = 1, .Price = 100, .COGSPrice = 60}},
                           Function(SQL) SQL.SaveSalesReturnWithSP(New SalesReturn With {.SalesReturnNo = "SR1", .SalesReturnID = "SR-1", .CustomerNo = "C1", .SalesReturnDate = #1/5/2026#,
                                                                   .CurrencyConvertion = 1, .TotalReturn = 100}, New List(Of SalesReturnDetail) From {Line}, Nothing, Nothing, Nothing, Nothing, True), "SR1")
        Assert.Equal(60D, Line.COGSPrice)
        Assert.Equal(60D, Rows.OfType(Of COGSAverage).Single(Function(C) C.RefNo = "SR1").TotalIn)
        Assert.Equal("Inventory Dr 60, COGS Cr 60, Return Dr 100, Receivable Cr 100", Journal)
    End Sub

    Private Shared Updated As List(Of Object)

    ''' <summary>After SQLFramework.AddUpdateTransactionObject: the row it was given is kept.</summary>
    Private Shared Sub Updating(NewObj As Object)
        Updated.Add(NewObj)
    End Sub

    ''' <summary>Returning a line of 100 from a sale of 100 at the return's discount of 10%: the return is worth 90, so the
    ''' invoice's TotalReturn rises by 90 and 10 is left for it to be paid.</summary>
    <Fact>
    Public Sub SalesReturnTakesItsValueLessItsDiscountOffTheInvoice()
        Updated = New List(Of Object)
        Dim Patches As New Harmony("BIS25Tests.Posting.Updates")
        Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "AddUpdateTransactionObject", {GetType(Object)}), postfix:=New HarmonyMethod(GetType(PostingTests), NameOf(Updating)))
        Try
            Post({New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1, .AVGPrice = 60, .InventoryAccountNo = "Inventory", .COGSAccountNo = "COGS", .SalesReturnAccountNo = "Return"},
                  New Sales With {.SalesNo = "S1", .ARAccountNo = "Receivable", .CurrencyConvertion = 1, .GrandTotal = 100, .MustPay = 100},
                  New SalesDetail With {.SalesDetailNo = "S1-1", .SalesNo = "S1", .ProductNo = "P1", .TotalQty = 1, .Price = 100, .COGSPrice = 60}},
                 Function(SQL) SQL.SaveSalesReturnWithSP(New SalesReturn With {.SalesReturnNo = "SR1", .SalesReturnID = "SR-1", .CustomerNo = "C1", .SalesReturnDate = #1/5/2026#,
                                                         .CurrencyConvertion = 1, .SubTotal = 100, .Discount = "10", .DiscountValue = 10, .TotalReturn = 90},
                                                         New List(Of SalesReturnDetail) From {New SalesReturnDetail With {.SalesNo = "S1", .SalesDetailNo = "S1-1", .ProductNo = "P1", .Qty = 1,
                                                         .UnitName = "PCS", .Price = 100, .Total = 100, .WarehouseNo = "W1"}}, Nothing, Nothing, Nothing, Nothing, True), "SR1")
        Finally
            Patches.UnpatchAll("BIS25Tests.Posting.Updates")
        End Try
        Dim Invoice = Updated.OfType(Of Sales).Single
        Assert.Equal(90D, Invoice.TotalReturn)
        Assert.Equal(10D, Invoice.MustPay)
    End Sub

    ''' <summary>An installment of 100 with a fine of 5 left on it, paid as 105: the 5 pays the fine, on the fine account, and
    ''' 100 the installment, off the receivable and its MustPay; its FineLeft falls to 0.</summary>
    <Fact>
    Public Sub InstallmentFineIsPostedApartFromTheInstallment()
        Dim Installment As New SalesInstallment With {.SalesInstallmentNo = "SI1", .SalesNo = "S1", .Amount = 100, .MustPay = 100, .FineLeft = 5}
        Dim Journal = Post({New Sales With {.SalesNo = "S1", .ARAccountNo = "Receivable", .CurrencyConvertion = 1, .GrandTotal = 100}, Installment},
                           Function(SQL) SQL.SaveCustomerPaymentWithSP(New CustomerPayment With {.CustomerPaymentNo = "CP1", .CustomerPaymentID = "CP-1", .CustomerNo = "C1",
                                                                       .CustomerPaymentDate = #1/5/2026#, .CurrencyConvertion = 1, .AccountNo = "Cash", .FineAccountNo = "Fine", .TotalPaid = 105},
                                                                       New List(Of CustomerPaymentDetail) From {New CustomerPaymentDetail With {.SalesNo = "S1", .SalesInstallmentNo = "SI1", .Amount = 105}},
                                                                       Nothing, Nothing, Nothing, True), "CP1")
        Assert.Equal("Cash Dr 105, Fine Cr 5, Receivable Cr 100", Journal)
        Assert.Equal(0D, Installment.MustPay)
        Assert.Equal(0D, Installment.FineLeft)
    End Sub

    ''' <summary>A fixed asset of 100 bought from cash, when the asset account needs an authorization for more than 50 and the
    ''' user cancels it: the save is refused, and no half of its acquisition journal is written.</summary>
    <Fact>
    Public Sub FixedAssetWhoseAcquisitionIsNotAuthorizedIsNotSaved()
        Dim Saved As Boolean = True
        Dim Journal = Post({},
                           Function(SQL)
                               SQL.LoginRoleAccountVerification = New List(Of RoleAccountVerification) From {New RoleAccountVerification With {.AccountNo = "Asset", .Amount = 50}}
                               AddHandler SQL.AuthorizeNeeded, Sub(sender, e) e.Cancel = True
                               Saved = SQL.SaveFixedAsset(New FixedAsset With {.FixedAssetNo = "FA1", .FixedAssetID = "FA-1", .AcquisitionDate = #1/5/2026#, .Total = 100,
                                                                           .AssetAccountNo = "Asset", .CashBankAccountNo = "Cash"}, New List(Of FixedAssetDetail), Nothing, True)
                               Return True
                           End Function, "FA1")
        Assert.False(Saved)
        Assert.Equal("", Journal)
    End Sub

    ''' <summary>A member buying 150 with the point formula MyGrandTotal()/10: the sale writes one history row of 15 points under
    ''' its number (the row DeletePoinHistory takes back on its delete), and raises the customer's TotalPoint by 15.</summary>
    <Fact>
    Public Sub SaleEarnsThePointsOfThePointFormula()
        Dim Member As New Customer With {.CustomerNo = "C1", .CustomerID = "M-1", .MemberNo = "M1"}
        Post({New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1, .Qty = 5, .AVGPrice = 60, .SalesAccountNo = "Sales", .InventoryAccountNo = "Inventory", .COGSAccountNo = "COGS"},
              Member, New Setting With {.SettingNo = AlriVio.Query.EnumSettings.PointFormula, .SettingValue = "MyGrandTotal()/10"}},
             Function(SQL)
                 SQL.LoginUser = New User With {.UserName = "admin"}
                 Return SQL.SaveSalesWithSP(New Sales With {.SalesNo = "S1", .SalesID = "S-1", .CustomerNo = "C1", .SalesDate = #1/5/2026#, .ARAccountNo = "Receivable",
                                            .CurrencyConvertion = 1, .SubTotal = 150, .GrandTotal = 150},
                                            New List(Of SalesDetail) From {New SalesDetail With {.ProductNo = "P1", .Qty = 1, .Price = 150, .Total = 150, .WarehouseNo = "W1"}},
                                            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing, Nothing, True)
             End Function, "S1")
        Dim Point = Rows.OfType(Of HistoryPoint).Single
        Assert.Equal("S1", Point.SalesNo)
        Assert.Equal(15, Point.Point)
        Assert.Equal(15, Member.TotalPoint)
    End Sub

    ''' <summary>A down payment of 100 paid in cash, with no cheque number (as ImportForm2.CopyDownPayments copies one from
    ''' another database): it is saved, crediting the DP account and debiting the cash account.</summary>
    <Fact>
    Public Sub DownPaymentWithoutChequeNumberIsPosted()
        Dim Journal = Post({New Customer With {.CustomerNo = "C1"}},
                           Function(SQL) SQL.SaveCustomerDPWithSP(New CustomerDownPayment With {.CustomerDownPaymentNo = "DP1", .CustomerDownPaymentID = "DP-1", .CustomerNo = "C1",
                                                                  .DownPaymentDate = #1/5/2026#, .CurrencyConvertion = 1, .TotalDP = 100, .DPAccountNo = "DP", .BankAccountNo = "Cash"}, Nothing, True), "DP1")
        Assert.Equal("DP Cr 100, Cash Dr 100", Journal)
    End Sub

    ''' <summary>Exporting a POS sale of 150 paid 90 in cash and 50 by card with a fee of 2 (a split payment), 10 left unpaid:
    ''' the cash and the card each reach their own method's bank, the card's fee its fee account, and the 10 stays owing.</summary>
    <Fact>
    Public Sub POSExportDebitsEachPaymentToItsOwnMethod()
        Dim Journal = Post({New POSSales With {.SalesNo = 1, .SalesDate = #1/5/2026#, .CustomerNo = "C1", .PaymentMethodNo = 1, .CurrencyConvertion = 1, .UpdatePOSTypeNo = 3,
                                              .POSSalesStatusNo = AlriVio.Query.EnumPOSSalesStatus.NoVoid, .SubTotal = 150, .GrandTotal = 150, .PaidAmount = 90, .TotalPaid = 140, .ChangeAmount = -10},
                            New POSSalesDetail With {.SalesNo = 1, .SalesDetailNo = "1-1", .ProductNo = "P1", .Total = 150}, New Product With {.ProductNo = "P1", .SalesAccountNo = "Sales"},
                            New Customer With {.CustomerNo = "C1", .ARAccountNo = "Receivable"}, New PaymentMethod With {.PaymentMethodNo = 1, .BankAccountNo = "Cash"},
                            New PaymentMethod With {.PaymentMethodNo = 3, .BankAccountNo = "Card", .FeeAccountNo = "CardFee"},
                            New POSMultiPayment With {.SalesNo = 1, .POSPaymentNo = "1-1", .PaymentMethodNo = 3, .Amount = 50, .FeeValue = 2}},
                           Function(SQL) SQL.EksportPOSWithSP(), "1")
        Assert.Equal("Sales Cr 150, Cash Dr 90, Card Dr 48, CardFee Dr 2, Receivable Dr 10", Journal)
    End Sub

    ''' <summary>Lottery job: a sale of 150 on 5 January with the lottery formula MyGrandTotal()/50, while schedule 7 runs through
    ''' January, gives its customer 3 tickets under its number and that schedule, each with its own number and code, expiring
    ''' when the schedule's lottery ends.</summary>
    <Fact>
    Public Sub SaleIssuesTheTicketsOfTheLotteryFormulaUnderTheRunningSchedule()
        Post({New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1, .Qty = 5, .AVGPrice = 60, .SalesAccountNo = "Sales", .InventoryAccountNo = "Inventory", .COGSAccountNo = "COGS"},
              New Customer With {.CustomerNo = "C1", .CustomerID = "M-1"}, New Setting With {.SettingNo = AlriVio.Query.EnumSettings.LotteryFormula, .SettingValue = "MyGrandTotal()/50"},
              New LotterySchedule With {.No = 7, .FromDate = #1/1/2026#, .ToDate = #1/31/2026#, .EndOfLottery = #2/15/2026#}},
             Function(SQL)
                 SQL.LoginUser = New User With {.UserName = "admin"}
                 Return SQL.SaveSalesWithSP(New Sales With {.SalesNo = "S1", .SalesID = "S-1", .CustomerNo = "C1", .SalesDate = #1/5/2026#, .ARAccountNo = "Receivable",
                                            .CurrencyConvertion = 1, .SubTotal = 150, .GrandTotal = 150},
                                            New List(Of SalesDetail) From {New SalesDetail With {.ProductNo = "P1", .Qty = 1, .Price = 150, .Total = 150, .WarehouseNo = "W1"}},
                                            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing, Nothing, True)
             End Function, "S1")
        Dim Tickets = Rows.OfType(Of Lottery).ToList
        Assert.Equal(3, Tickets.Count)
        Assert.All(Tickets, Sub(T) Assert.Equal({"S1", "C1", "7", "2026-02-15"}, {T.SalesNo, T.CustomerNo, CStr(T.LotteryScheduleNo), T.ExpiredDate.Value.ToString("yyyy-MM-dd")}))
        Assert.Equal(3, Tickets.Select(Function(T) T.LotteryNo).Distinct.Count)
        Assert.Equal(3, Tickets.Select(Function(T) T.LotteryID).Distinct.Count)
    End Sub

    ''' <summary>SQLFramework.SelectRecord(Type, TableName, ColumnTo, WhereColumn, WhereValue) asked for a count: the rows of the
    ''' table that hold WhereValue in WhereColumn.</summary>
    Private Shared Function Counted(TableName As String, WhereColumn As String, WhereValue As Object, ByRef __result As Double) As Boolean
        __result = Matching("FROM " & TableName & " WHERE " & WhereColumn & "=@Value", Function(Name) WhereValue).Count
        Return False
    End Function

    ''' <summary>SQLFramework.AddDeleteTransactionObject: the row leaves the list.</summary>
    Private Shared Function Delete(Obj As Object, ByRef __result As Integer) As Boolean
        Rows.Remove(Obj)
        __result = 1
        Return False
    End Function

    ''' <summary>Lottery job: deleting ticket 7 (POSQuery.DeleteLottery, committed) deletes it unless it has won.</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub LotteryTicketIsDeletedUnlessItWon(Won As Boolean)
        Dim Ticket As New Lottery With {.LotteryNo = 7}
        Dim Fixtures As New List(Of Object) From {Ticket}
        If Won Then Fixtures.Add(New LotteryWinner With {.LotteryWinnerNo = 1, .LotteryNo = 7})
        Dim Framework = GetType(IxroRel.AdoNetOOP.SQLFramework)
        Dim Patches As New Harmony("BIS25Tests.LotteryDelete")
        Try
            Patches.Patch(AccessTools.Method(Framework, "SelectRecord", {GetType(String), GetType(String), GetType(String), GetType(String), GetType(Object)}), New HarmonyMethod(GetType(PostingTests), NameOf(Counted)))
            Patches.Patch(AccessTools.Method(Framework, "AddDeleteTransactionObject"), New HarmonyMethod(GetType(PostingTests), NameOf(Delete)))
            Post(Fixtures.ToArray, Function(Unused)
                                       Dim SQL As New POSFramework.POSQuery With {.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML, .LoginUser = New User With {.UserName = "admin"}}
                                       Return SQL.DeleteLottery(Ticket, Nothing, True) <> Won
                                   End Function, "")
        Finally
            Patches.UnpatchAll("BIS25Tests.LotteryDelete")
        End Try
        Assert.Equal(Won, Rows.Contains(Ticket))
    End Sub

    ''' <summary>SQLFramework.SelectRecord(Type, TableName, ColumnTo, WhereColumn, WhereValue) asked for a sum: ColumnTo of the
    ''' table's rows that hold WhereValue in WhereColumn, added.</summary>
    Private Shared Function Summed(TableName As String, ColumnTo As String, WhereColumn As String, WhereValue As Object, ByRef __result As Double) As Boolean
        __result = Matching("FROM " & TableName & " WHERE " & WhereColumn & "=@Value", Function(Name) WhereValue).Sum(Function(R) CDbl(R.GetType.GetProperty(ColumnTo).GetValue(R)))
        Return False
    End Function

    ''' <summary>Material result job: with 1000 released to a work order line and 50% of it already taken by a stored result, a
    ''' new result line of 60% takes the 50% left, so its journal moves 500 and not 600.</summary>
    <Fact>
    Public Sub MaterialResultLineTakesOnlyTheShareLeft()
        Dim Line As New MaterialResultDetail With {.MaterialResultNo = "RS1", .WorkOrderDetailNo = "WOD1", .ProductNo = "P1", .UnitName = "", .Qty = 1, .Portion = 60, .WarehouseNo = "W1"}
        Dim Patches As New Harmony("BIS25Tests.MaterialResultShare")
        Dim Journal As String
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "SelectRecord", {GetType(String), GetType(String), GetType(String), GetType(String), GetType(Object)}), New HarmonyMethod(GetType(PostingTests), NameOf(Summed)))
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "ExecuteScalar"), New HarmonyMethod(GetType(DocumentSavesTests), NameOf(DocumentSavesTests.NoRows)))
            Journal = Post({New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1, .InventoryAccountNo = "Inv"}, New Product With {.ProductNo = "F1", .Unit = "PCS", .ProductTypeNo = 1, .ProductionAccountNo = "Prod"},
                            New WorkOrderDetail With {.WorkOrderDetailNo = "WOD1", .ProductNo = "F1"}, New MaterialReleaseDetail With {.MaterialReleaseDetailNo = "MR1-1", .WorkOrderDetailNo = "WOD1", .Total = 1000},
                            New MaterialResultDetail With {.MaterialResultDetailNo = "RS0-1", .WorkOrderDetailNo = "WOD1", .Portion = 50}},
                           Function(SQL)
                               SQL.LoginUser = New User With {.UserName = "admin"}
                               Return SQL.SaveMaterialResultWithSP(New MaterialResult With {.MaterialResultNo = "RS1", .MaterialResultID = "RS-1", .ResultDate = #1/5/2026#}, New List(Of MaterialResultDetail) From {Line}, Nothing, Nothing, Nothing, Nothing, True)
                           End Function, "RS1")
        Finally
            Patches.UnpatchAll("BIS25Tests.MaterialResultShare")
        End Try
        Assert.Equal("Inv Dr 500, Prod Cr 500", Journal)
    End Sub

    ''' <summary>SqlProvider's IProvider.Execute, to which a BisDataContext's LINQ queries, and SQLFramework.SelectTable(Of T)(Where)
    ''' its table, hand their expression: the expression run over the rows, each table it reads standing for the rows of its type.</summary>
    Friend Shared Function Linq(query As Expressions.Expression, ByRef __result As IExecuteResult) As Boolean
        __result = New Result(Expressions.Expression.Lambda(New OverRows().Visit(query)).Compile().DynamicInvoke())
        Return False
    End Function

    Private Class OverRows
        Inherits Expressions.ExpressionVisitor
        Protected Overrides Function VisitConstant(node As Expressions.ConstantExpression) As Expressions.Expression
            If Not TypeOf node.Value Is ITable Then Return node
            Dim T = CType(node.Value, IQueryable).ElementType
            Dim Typed = GetType(Enumerable).GetMethod("OfType").MakeGenericMethod(T).Invoke(Nothing, {Rows})
            Return Expressions.Expression.Constant(Queryable.AsQueryable(CType(Typed, IEnumerable)), GetType(IQueryable(Of )).MakeGenericType(T))
        End Function
    End Class

    Private Shared Sent As List(Of String)

    ''' <summary>SQLFramework.ExecuteNonQuery: its text is kept.</summary>
    Private Shared Sub Sending(cmdText As String)
        Sent.Add(cmdText)
    End Sub

    ''' <summary>The DataSet from which SQLFramework.SelectData(Of COGSFIFO)(SelectQuery) reads, on a database of type XML, the cost
    ''' rows a rebuild deletes: the COGSFIFO rows of Fixtures as their table.</summary>
    Private Shared Function FifoRows(Fixtures As Object()) As DataSet
        Dim Tables As New DataSet
        Dim Table = Tables.Tables.Add(IxroRel.Linq.LinQDataset.GetTableName(GetType(COGSFIFO)))
        Dim Columns = ColumnsOf(GetType(COGSFIFO))
        For Each C In Columns
            Table.Columns.Add(C.Name, If(Nullable.GetUnderlyingType(C.PropertyType), C.PropertyType))
        Next
        For Each R In Fixtures.OfType(Of COGSFIFO)
            Table.Rows.Add(Columns.Select(Function(C) If(C.GetValue(R), DBNull.Value)).ToArray)
        Next
        Return Tables
    End Function

    ''' <summary>Runs the period close's cost rebuild (UpdateCOGSByTransactioNo) from Order under Method over Fixtures, its LINQ
    ''' queries reading the rows, and gives the journal it wrote for RefNo; Sent holds the SQL it ran.</summary>
    Private Shared Function Rebuild(Fixtures As Object(), Method As AlriVio.Query.EnumCOGSMethod, Order As TransactionOrder, OnlyJournal As Boolean, RefNo As String) As String
        Sent = New List(Of String)
        Dim Framework = GetType(IxroRel.AdoNetOOP.SQLFramework)
        Dim Patches As New Harmony("BIS25Tests.Rebuild")
        Dim Tables = IxroRel.Linq.LinQDataset.Dataset
        Try
            Patches.Patch(AccessTools.Method(Framework, "ExecuteNonQuery", {GetType(CommandType), GetType(String), GetType(Common.DbParameter()), GetType(Boolean)}), New HarmonyMethod(GetType(PostingTests), NameOf(Sending)))
            Return Post(Fixtures, Function(SQL)
                                      SQL.Dataset = FifoRows(Fixtures)
                                      SQL.COGSMethode = Method
                                      SQL.UpdateCOGSByTransactioNo(Order, OnlyJournal)
                                      Return True
                                  End Function, RefNo)
        Finally
            Patches.UnpatchAll("BIS25Tests.Rebuild")
            IxroRel.Linq.LinQDataset.Dataset = Tables
        End Try
    End Function

    ''' <summary>Closing a period under FIFO deletes the cost rows from its first order on and the out-detail rows drawn on them:
    ''' those whose FIFOInNo or FIFOOutNo is a deleted row's FIFONo (a number), not its document number.</summary>
    <Fact>
    Public Sub PeriodCloseUnderFifoDeletesTheOutDetailsOfTheCostRowsByTheirFifoNo()
        Rebuild({New COGSFIFO With {.FIFONo = 7, .RefNo = "SL00000001"}}, AlriVio.Query.EnumCOGSMethod.FIFO, New TransactionOrder With {.RefDate = #1/5/2026#}, False, "SL00000001")
        Dim Details = Sent.Where(Function(S) S.Contains(AlriVio.DbTable.COGSFifoOutDetail)).ToList
        Assert.Equal(2, Details.Count)
        Assert.All(Details, Sub(S) Assert.EndsWith(" IN (7)", S))
    End Sub

    ''' <summary>A production of 2 units of M1 with no bill of material or work order, 30 of labour applied to the item, giving 1 and
    ''' 2 units of G1 (the rows ProductionForm saves).</summary>
    Private Shared Function Production(MaterialCost As Decimal, ResultCost As Decimal) As Object()
        Return {New TransactionOrder With {.RefDate = #1/5/2026#, .OrderNo = 1, .SourceNo = AlriVio.Query.EnumSource.Production, .RefNo = "PR1"},
                New Production With {.ProductionNo = "PR1", .ProductionID = "PR-1", .ProductionDate = #1/5/2026#, .TotalExpense = 30},
                New ProductionDetail With {.ProductionDetailNo = "PR1-1", .ProductionNo = "PR1", .ProductNo = "M1", .TotalQty = 2, .COGSPrice = MaterialCost, .WarehouseNo = "W1", .InventoryAccountNo = "Material"},
                New ProductionExpense With {.ProductionExpenseNo = "PR1-0001", .ProductionNo = "PR1", .AccountNo = "Labour", .Amount = 30, .IsApplyToItem = True},
                New ProductionResult With {.ProductionResultNo = "PR1-R1", .ProductionNo = "PR1", .ProductNo = "G1", .TotalQty = 1, .COGSPrice = ResultCost, .WarehouseNo = "W1", .InventoryAccountNo = "Goods"},
                New ProductionResult With {.ProductionResultNo = "PR1-R2", .ProductionNo = "PR1", .ProductNo = "G1", .TotalQty = 2, .COGSPrice = ResultCost, .WarehouseNo = "W1", .InventoryAccountNo = "Goods"},
                New Product With {.ProductNo = "M1", .ProductTypeNo = 1}, New Product With {.ProductNo = "G1", .ProductTypeNo = 1}}
    End Function

    ''' <summary>Closing a period rebuilds the production's costs as its save shares them: with no bill of material or work order,
    ''' the results share by quantity the materials' cost (none here, as no stock came in before) and the labour applied to the
    ''' item, 10 and 20; and its journal, deleted with every document's, is written again.</summary>
    <Fact>
    Public Sub PeriodCloseSharesAProductionsCostOverItsResultsAndPostsItsJournal()
        Dim Journal = Rebuild(Production(0, 0), AlriVio.Query.EnumCOGSMethod.AVG, New TransactionOrder With {.RefDate = #1/5/2026#}, False, "PR1")
        Assert.Equal({10D, 20D}, Rows.OfType(Of COGSAverage).Where(Function(C) C.QtyIn > 0).Select(Function(C) C.TotalIn))
        Assert.Equal("Labour Cr 30, Goods Dr 30", Journal)
    End Sub

    ''' <summary>Closing a period for the journals only writes a production's journal again from its stored costs: the material
    ''' (2 at 5) and the labour credited, the results' inventory debited (10 and, the last taking what is left, 30).</summary>
    <Fact>
    Public Sub PeriodCloseForJournalsOnlyPostsAProductionsJournalAgain()
        Dim Journal = Rebuild(Production(5, 10), AlriVio.Query.EnumCOGSMethod.AVG, New TransactionOrder With {.RefDate = #1/5/2026#}, True, "PR1")
        Assert.Equal("Material Cr 10, Labour Cr 30, Goods Dr 40", Journal)
    End Sub

    ''' <summary>Query.SelectAvgHistory, a LINQ query: a product's two movements, 1 and 2.</summary>
    Private Shared Function TwoMovements(ByRef __result As List(Of AlriVio.ItemHistory)) As Boolean
        __result = New List(Of AlriVio.ItemHistory) From {New AlriVio.ItemHistory With {.No = 1}, New AlriVio.ItemHistory With {.No = 2}}
        Return False
    End Function

    ''' <summary>Recalculating a product's average cost (the Calc button of its item history, and the product list's) when the
    ''' cost row of its second movement is gone: the recalculation fails, so its caller rolls back, rather than returning as done
    ''' with the first row rewritten and the product left as it was.</summary>
    <Fact>
    Public Sub AverageRecalculationFailsWhenAMovementsCostRowIsGone()
        Rows = New List(Of Object) From {New COGSAverage With {.No = 1, .ProductNo = "P1", .QtyIn = 10, .BasePrice = 5, .TotalIn = 50}, New Product With {.ProductNo = "P1"}}
        Dim SQL = ProductEditTests.ProgramSQL()
        Dim Method = SQL.COGSMethode
        Dim Framework = GetType(IxroRel.AdoNetOOP.SQLFramework)
        Dim Patches As New Harmony("BIS25Tests.AverageCost")
        Try
            SQL.COGSMethode = AlriVio.Query.EnumCOGSMethod.AVG
            Patches.Patch(AccessTools.Method(GetType(AlriVio.Query), "SelectAvgHistory"), New HarmonyMethod(GetType(PostingTests), NameOf(TwoMovements)))
            Patches.Patch(AccessTools.Method(Framework, "Fill"), New HarmonyMethod(GetType(PostingTests), NameOf(Fill)))
            Patches.Patch(AccessTools.Method(Framework, "AddUpdateTransactionObject", {GetType(Object)}), New HarmonyMethod(GetType(PostingTests), NameOf(Done)))
            Assert.Throws(Of NullReferenceException)(Sub() BIS25.BISGlobalFunction.CalculateCOGS(New Product With {.ProductNo = "P1"}, Nothing, Nothing))
        Finally
            Patches.UnpatchAll("BIS25Tests.AverageCost")
            SQL.COGSMethode = Method
        End Try
    End Sub

    ''' <summary>Opening the sales return form (its Load, whose multiple select of customers, accounts and warehouses reads
    ''' Stored): its sales discount list offers the sales discount account, as the invoice's does, so a return's discount posts
    ''' to it, not only the payable accounts.</summary>
    <Fact>
    Public Sub SalesReturnOffersTheSalesDiscountAccount()
        ProductEditTests.ProgramSQL()
        Rows = New List(Of Object)
        Dim Stored As New List(Of Object) From {New Account With {.AccountNo = "Discount", .AccountTypeNo = AlriVio.Query.EnumAccountType.Pendapatan},
                                                New Account With {.AccountNo = "Payable", .AccountTypeNo = AlriVio.Query.EnumAccountType.AkunHutang}}
        Dim Patches As New Harmony("BIS25Tests.SalesReturnLoad")
        Try
            SyncTests.Reading(Patches, Stored)
            Patches.Patch(AccessTools.Method(AccessTools.TypeByName("System.Data.Linq.SqlClient.SqlProvider"), "System.Data.Linq.Provider.IProvider.Execute"), New HarmonyMethod(GetType(PostingTests), NameOf(Linq)))
            ' The item detail columns the Load shows are kept in the settings file, which is not written here.
            Patches.Patch(AccessTools.Method(GetType(BIS25.MyAppConfig), "SaveSettings"), New HarmonyMethod(GetType(PostingTests), NameOf(NoRow)))
            Using f As New BIS25.SalesReturnForm With {.Status = BIS25.SalesReturnForm.StatusForm.Edit}
                f.GetType.GetMethod("WarehouseTransferForm_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f, EventArgs.Empty})
                Dim Discount = CType(f.GetType.GetProperty("SalesDiscountMultiColumnComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), IxroRel.Control.MultiColumnComboBox)
                Assert.Contains("Discount", CType(Discount.DataSource, List(Of Account)).Select(Function(A) A.AccountNo))
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.SalesReturnLoad")
        End Try
    End Sub
End Class
