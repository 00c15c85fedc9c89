Imports System.Transactions
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Rebuilds the journal lines of one sale, as CreatePurchaseAccountHistory does for a purchase:
    ''' each line credits its sales account and, at its COGS price, moves the goods from inventory to
    ''' COGS; the header credits tax and freight, debits the discount, the down payments used, the
    ''' bank for the amount paid and the receivable for the rest. Existing history for the sale is
    ''' deleted first.
    ''' </summary>
    Private Sub CreateSalesAccountHistory(ByVal Sales As Sales)
        If Sales Is Nothing Then Return
        DeleteAccountHistory(Sales.SalesNo)
        Dim CurrRow As Integer = 1
        Dim listAcc As New List(Of AccountHistory)
        Dim Rate As Decimal = Sales.CurrencyConvertion
        Dim Receivable As Decimal = 0

        Dim listDet As List(Of SalesDetail) = SelectTable(Of SalesDetail)(DbColumns.SalesNo, Sales.SalesNo, "")
        For Each Det As SalesDetail In listDet
            Dim LineTotal As Decimal = RoundDecimal(Det.Total * Rate, 4)
            CreateAccountHistory(Det.SalesAccountNo, Sales.SalesNo, Sales.SalesID, Sales.SalesDate, CurrRow, Nothing, Nothing, Nothing, Nothing, EnumSource.Sales, Nothing, Nothing, Nothing, 0, LineTotal, Rate, listAcc, Nothing, Sales.BranchNo)
            Receivable += LineTotal
            Dim COGSTotal As Decimal = RoundDecimal(Det.COGSPrice * Det.TotalQty, 4)
            If COGSTotal <> 0 AndAlso Not String.IsNullOrEmpty(Det.InventoryAccountNo) Then
                CreateAccountHistory(Det.COGSAccountNo, Sales.SalesNo, Sales.SalesID, Sales.SalesDate, CurrRow, Nothing, Nothing, Nothing, Nothing, EnumSource.Sales, Nothing, Nothing, Nothing, COGSTotal, 0, Rate, listAcc, Nothing, Sales.BranchNo)
                CreateAccountHistory(Det.InventoryAccountNo, Sales.SalesNo, Sales.SalesID, Sales.SalesDate, CurrRow, Nothing, Nothing, Nothing, Nothing, EnumSource.Sales, Nothing, Nothing, Nothing, 0, COGSTotal, Rate, listAcc, Nothing, Sales.BranchNo)
            End If
        Next

        Dim DiscountCurr As Decimal = RoundDecimal(Sales.DiscountValue.GetValueOrDefault * Rate, 4)
        CreateAccountHistory(Sales.SalesDiscountAccountNo, Sales.SalesNo, Sales.SalesID, Sales.SalesDate, CurrRow, Nothing, Nothing, Nothing, Nothing, EnumSource.Sales, Nothing, Nothing, Nothing, DiscountCurr, 0, Rate, listAcc, Nothing, Sales.BranchNo)
        Dim TaxCurr As Decimal = RoundDecimal(Sales.TaxValue.GetValueOrDefault * Rate, 4)
        CreateAccountHistory(Sales.SalesTaxAccountNo, Sales.SalesNo, Sales.SalesID, Sales.SalesDate, CurrRow, Nothing, Nothing, Nothing, Nothing, EnumSource.Sales, Nothing, Nothing, Nothing, 0, TaxCurr, Rate, listAcc, Nothing, Sales.BranchNo)
        Dim FreightCurr As Decimal = RoundDecimal(Sales.Freight * Rate, 4)
        CreateAccountHistory(Sales.FreightAccountNo, Sales.SalesNo, Sales.SalesID, Sales.SalesDate, CurrRow, Nothing, Nothing, Nothing, Nothing, EnumSource.Sales, Nothing, Nothing, Nothing, 0, FreightCurr, Rate, listAcc, Nothing, Sales.BranchNo)
        Receivable = Receivable - DiscountCurr + TaxCurr + FreightCurr

        ' Each down payment used is taken off its DP account at its own rate and off the receivable
        ' at the sale's, as CreatePurchaseAccountHistory does; the gap between the rates goes to the
        ' realize account.
        Dim DPCurrDifference As Decimal = 0
        For Each DP As SalesDownPayment In SelectTable(Of SalesDownPayment)(DbColumns.SalesNo, Sales.SalesNo, "")
            Dim CustomerDP As CustomerDownPayment = SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, DP.CustomerDownPaymentNo, "")
            If CustomerDP Is Nothing OrElse DP.DPUsed <= 0 Then Continue For
            Dim DPCurr As Decimal = RoundDecimal(DP.DPUsed * CustomerDP.CurrencyConvertion, 4)
            CreateAccountHistory(CustomerDP.DPAccountNo, Sales.SalesNo, Sales.SalesID, Sales.SalesDate, CurrRow, Sales.CustomerNo, Nothing, Nothing, Nothing, EnumSource.Sales, Nothing, Nothing, Nothing, DPCurr, 0, Rate, listAcc, Nothing, Sales.BranchNo)
            Receivable -= RoundDecimal(DP.DPUsed * Rate, 4)
            DPCurrDifference += DPCurr - RoundDecimal(DP.DPUsed * Rate, 4)
        Next
        CreateAccountHistory(Sales.RealizeAccountNo, Sales.SalesNo, Sales.SalesID, Sales.SalesDate, CurrRow, Nothing, Nothing, Nothing, Nothing, EnumSource.Sales, Nothing, Nothing, Nothing, 0, DPCurrDifference, Rate, listAcc, Nothing, Sales.BranchNo)

        Dim BankCurr As Decimal = 0
        If Sales.PaidAmount > 0 Then
            BankCurr = RoundDecimal(Sales.PaidAmount * Rate, 4)
            CreateAccountHistory(Sales.BankAccountNo, Sales.SalesNo, Sales.SalesID, Sales.SalesDate, CurrRow, Nothing, Nothing, Nothing, Nothing, EnumSource.Sales, Nothing, Nothing, Nothing, BankCurr, 0, Rate, listAcc, Nothing, Sales.BranchNo)
        End If
        ' A negative receivable means more was paid than is owed, so it goes in the credit column.
        Receivable = RoundDecimal(Receivable - BankCurr, 4)
        If Receivable >= 0 Then
            CreateAccountHistory(Sales.ARAccountNo, Sales.SalesNo, Sales.SalesID, Sales.SalesDate, CurrRow, Sales.CustomerNo, Nothing, Nothing, Nothing, EnumSource.Sales, Nothing, Nothing, Nothing, Receivable, 0, Rate, listAcc, Nothing, Sales.BranchNo)
        Else
            CreateAccountHistory(Sales.ARAccountNo, Sales.SalesNo, Sales.SalesID, Sales.SalesDate, CurrRow, Sales.CustomerNo, Nothing, Nothing, Nothing, EnumSource.Sales, Nothing, Nothing, Nothing, 0, -Receivable, Rate, listAcc, Nothing, Sales.BranchNo)
        End If
    End Sub

    ''' <summary>
    ''' Posts a material result: each result line moves its value from the production account to
    ''' inventory. With Recalculate, a line's value is first worked out again as its Portion (a
    ''' percentage) of what was released to its work order line, as the result is saved.
    ''' </summary>
    Private Sub CreateMaterialResultAccountHistory(ByVal MaterialResult As MaterialResult, ByVal Recalculate As Boolean)
        If MaterialResult Is Nothing Then Return
        DeleteAccountHistory(MaterialResult.MaterialResultNo)
        Dim idxVal As Integer = 1
        Dim listHist As New List(Of AccountHistory)
        Dim GrandTotal As Decimal = 0
        Dim ListRD As List(Of MaterialResultDetail) = SelectTable(Of MaterialResultDetail)(DbColumns.MaterialResultNo, MaterialResult.MaterialResultNo, "")
        For Each RD As MaterialResultDetail In ListRD
            If Recalculate AndAlso RD.WorkOrderDetailNo IsNot Nothing Then
                Dim Released As Decimal = RoundDecimal(CDec(SelectRecord("SUM", DbTable.MaterialReleaseDetail, DbColumns.Total, DbColumns.WorkOrderDetailNo, RD.WorkOrderDetailNo)), 4)
                RD.Total = RoundDecimal(RD.Portion / 100 * Released, 4)
                AddUpdateTransactionObject(RD)
            End If
            CreateAccountHistory(RD.InventoryAccountNo, MaterialResult.MaterialResultNo, MaterialResult.MaterialResultID, MaterialResult.ResultDate, idxVal, Nothing, Nothing, Nothing, Nothing, EnumSource.MaterialResult, Nothing, Nothing, MaterialResult.Description, RoundDecimal(RD.Total, 4), 0, 1, listHist, Nothing, MaterialResult.BranchNo)
            CreateAccountHistory(RD.ProductionAccountNo, MaterialResult.MaterialResultNo, MaterialResult.MaterialResultID, MaterialResult.ResultDate, idxVal, Nothing, Nothing, Nothing, Nothing, EnumSource.MaterialResult, Nothing, Nothing, MaterialResult.Description, 0, RoundDecimal(RD.Total, 4), 1, listHist, Nothing, MaterialResult.BranchNo)
            GrandTotal += RD.Total
        Next
        If Recalculate Then
            MaterialResult.GrandTotal = RoundDecimal(GrandTotal, 4)
            AddUpdateTransactionObject(MaterialResult)
        End If
    End Sub

    ''' <summary>
    ''' Runs the FIFO chain of a product again from StartCogs on, leaving ExceptCOGS out: every later
    ''' record takes its running TotalQty and TotalValue from the one before it, an incoming record
    ''' is valued at its base price (times Kurs) and an outgoing one draws its cost again through
    ''' InsertFifoDetail. Each document touched is added to MrList so its journal is rebuilt, and
    ''' the product's FIFO figures are updated from the last record.
    ''' </summary>
    Private Sub CalculateFifo(ByVal StartCogs As COGSFIFO, ByVal ExceptCOGS As COGSFIFO, ByRef MrList As List(Of RefProcess), ByVal Kurs As Decimal)
        Dim Prev As COGSFIFO = StartCogs
        For Each co As COGSFIFO In GetNextCOGSFifo(StartCogs, ExceptCOGS)
            co.QtyIn = RoundDecimal(co.QtyIn, 4)
            co.QtyOut = RoundDecimal(co.QtyOut, 4)
            If co.QtyIn > 0 Then
                co.TotalIn = RoundDecimal(co.QtyIn * co.BasePrice * Kurs, 4)
            Else
                ' The record's earlier draws go back to their layers before it draws again.
                For Each dr As COGSFIFOOutDetail In SelectTable(Of COGSFIFOOutDetail)(DbColumns.FIFOOutNo, co.FIFONo, "")
                    AddIncrementUpdate(DbTable.COGSFifo, DbColumns.QtyLeft, DbColumns.FIFONo, dr.FIFOInNo, RoundDecimal(dr.Qty, 4))
                Next
                AddDeleteQuery(DbTable.COGSFifoOutDetail, DbColumns.FIFOOutNo, co.FIFONo)
                co.TotalOut = InsertFifoDetail(co)
                co.BasePrice = If(co.QtyOut = 0, 0, RoundDecimal(co.TotalOut / co.QtyOut, 4))
            End If
            co.TotalQty = RoundDecimal(Prev.TotalQty + co.QtyIn - co.QtyOut, 4)
            co.TotalValue = RoundDecimal(Prev.TotalValue + co.TotalIn - co.TotalOut, 4)
            AddUpdateTransactionObject(co)
            If Not MrList.Any(Function(m) m.SourceNo = co.SourceNo AndAlso m.RefNo = co.RefNo) Then
                MrList.Add(New RefProcess With {.RefNo = co.RefNo, .RefObject = co, .SourceNo = co.SourceNo})
            End If
            Prev = co
        Next
        Dim FirstIn As COGSFIFO = GetFirstInFifo(StartCogs.ProductNo)
        Dim LastIn As COGSFIFO = GetLastInFifo(StartCogs.ProductNo)
        UpdateProductCogsFIFO(StartCogs.ProductNo, Prev.TotalValue, If(LastIn Is Nothing, 0D, LastIn.BasePrice), If(FirstIn Is Nothing, 0D, FirstIn.BasePrice))
    End Sub

End Class
End Namespace
