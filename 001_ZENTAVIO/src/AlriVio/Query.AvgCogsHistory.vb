' Builds customer point history and inventory cost history for the Query class, passing every
' insert, delete, update and counter increment to the inherited Add* transaction helpers. Each
' point-history row is created or removed together with a matching change to the customer's
' TotalPoint. Average-cost rows are placed at an order position within their date, and their
' running quantity and average cost are derived from the row before them. Later rows are then
' either shifted by quantity only or fully recalculated, depending on QuickCalc. Serial-number
' history follows the same ordering and running-quantity scheme without cost, and ReCreateAccount
' rebuilds account history for the documents collected in a RefProcess list.
#Region "Imports"

Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel

#End Region

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "Inventory"
#Region "Property & Construktor"
#End Region
#Region "Helper"
    ''' <summary>
    ''' Fills a point-history row from the arguments. Remarks, SalesNo and POSSalesNo are set only
    ''' when the caller passes something other than their defaults; a POSSalesNo of 0 or below
    ''' leaves the field unset.
    ''' </summary>
    Public Function CreatePoinHistory(CustomerNo As String, TransactionNo As EnumTransactionPoint, IsSystem As Boolean, Point As Integer, Optional Remarks As String = "", Optional SalesNo As String = "", Optional POSSalesNo As Long = -1) As HistoryPoint
        Dim HP As New HistoryPoint

        HP.Point = Point
        HP.CustomerNo = CustomerNo
        HP.IsSystem = IsSystem
        HP.TransactionPointTypeNo = TransactionNo
        If Remarks <> "" Then HP.Remarks = Remarks
        If SalesNo <> "" Then HP.SalesNo = SalesNo
        If POSSalesNo > 0 Then HP.POSSalesNo = POSSalesNo

        HP.CreatedBy = LoginUser.UserName
        ' CreatedOn is read once from server time, and UpdateOn and HistoryPointDate are derived
        ' from it, so all three refer to the same moment.
        HP.CreatedOn = GetServerDateTime()
        HP.UpdateBy = LoginUser.UserName
        HP.UpdateOn = HP.CreatedOn
        HP.HistoryPointDate = HP.CreatedOn.Date
        Dim OldHistory As HistoryPoint = Nothing

        If OldHistory IsNot Nothing Then
            HP.HistoryPointNo = OldHistory.HistoryPointNo
            HP.UpdateBy = LoginUser.UserName
            HP.UpdateOn = GetServerDateTime()
        Else
            ' A new history number is generated from the HistoryPoint table's number column.
            HP.HistoryPointNo = GenerateNo(DbTable.HistoryPoint, DbColumns.HistoryPointNo)
        End If

        HP.State = RowState.Normal

        AddInsertTransactionObject(HP)

        ' Adds Point to the customer's TotalPoint. For example, 50 points on a customer holding
        ' 200 gives 250, and a negative Point lowers the total.
        AddIncrementUpdate(DbTable.Customer, DbColumns.TotalPoint, DbColumns.CustomerNo, HP.CustomerNo, HP.Point)
        Return HP
    End Function

    ''' <summary>
    ''' The same numeric argument is looked up as HistoryPointNo when IsHistoryPoinNo is True and as
    ''' POSSalesNo otherwise. When no row matches, nothing is queued and Nothing is returned.
    ''' </summary>
    Public Function DeletePoinHistory(No As Long, IsHistoryPoinNo As Boolean) As HistoryPoint
        Dim HP As HistoryPoint = Nothing

        If IsHistoryPoinNo Then
            HP = SelectObject(Of HistoryPoint)(DbColumns.HistoryPointNo, No, "")
        Else
            HP = SelectObject(Of HistoryPoint)(DbColumns.POSSalesNo, No, "")
        End If
        If HP IsNot Nothing Then
            ' Reverses the points this row granted before the row is deleted. For example, a row
            ' of 50 points lowers TotalPoint by 50.
            AddIncrementUpdate(DbTable.Customer, DbColumns.TotalPoint, DbColumns.CustomerNo, HP.CustomerNo, -HP.Point)
            AddDeleteTransactionObject(HP)
            Return HP
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Looks the row up by sales number and applies the same point reversal and delete as the
    ''' numeric overload.
    ''' </summary>
    Public Function DeletePoinHistory(SalesNo As String) As HistoryPoint
        Dim HP As HistoryPoint = SelectObject(Of HistoryPoint)(DbColumns.SalesNo, SalesNo, "")
        If HP IsNot Nothing Then
            AddIncrementUpdate(DbTable.Customer, DbColumns.TotalPoint, DbColumns.CustomerNo, HP.CustomerNo, -HP.Point)
            AddDeleteTransactionObject(HP)
            Return HP
        End If
        Return Nothing
    End Function
#Region "COGS"
    ''' <summary>
    ''' Acts only in periodic transaction mode. The AVG method removes average-cost rows by
    ''' reference. FIFO and LIFO first remove the out-detail rows linked through either their
    ''' in-number or their out-number to FIFO rows of this reference, and only then remove those
    ''' FIFO rows.
    ''' </summary>
    Protected Function DeletePeriodicCOGS(RefNo As String) As Boolean
        If _TransactionType = TransactionTypes.Periodic Then
            If _COGSMethod = EnumCOGSMethod.AVG Then
                AddDeleteQuery(DbTable.COGSAverage, DbColumns.RefNo, RefNo)
            ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                ' Single quotes in RefNo are doubled because the value is embedded in a SQL string
                ' literal.
                AddDeleteQuery(DbTable.COGSFifoOutDetail, DbColumns.FIFOInNo & " IN (SELECT " & DbColumns.FIFONo & " FROM " & DbTable.COGSFifo & " WHERE " & DbColumns.RefNo & "='" & Replace(RefNo, "'", "''") & "')")
                AddDeleteQuery(DbTable.COGSFifoOutDetail, DbColumns.FIFOOutNo & " IN (SELECT " & DbColumns.FIFONo & " FROM " & DbTable.COGSFifo & " WHERE " & DbColumns.RefNo & "='" & Replace(RefNo, "'", "''") & "')")
                AddDeleteQuery(DbTable.COGSFifo, DbColumns.RefNo, RefNo)
            End If
        End If
    End Function
    Private Function CreateSNHistory(SNHistoryNo As Long, Qty As Decimal, ProductSerialNumberNo As String, RefDate As DateTime, RefNo As String, RefID As String, Source As EnumSource, OrderNo As Nullable(Of Integer), WarehouseNo As String, RefDetailNo As String) As SNHistory
        Dim SNHistory As New SNHistory

        SNHistory.No = SNHistoryNo
        SNHistory.WarehouseNo = WarehouseNo
        SNHistory.ProductSerialNumberNo = ProductSerialNumberNo
        SNHistory.RefDate = RefDate
        SNHistory.RefDetailNo = RefDetailNo
        SNHistory.RefID = RefID
        SNHistory.RefNo = RefNo
        SNHistory.SourceNo = Source
        ' A positive quantity after rounding is recorded as QtyIn; zero or negative is recorded as
        ' QtyOut by its absolute value. For example, -2.5 becomes QtyOut 2.5.
        If RoundDecimal(Qty, 4) > 0 Then
            SNHistory.QtyIn = RoundDecimal(Qty, 4)
        Else
            SNHistory.QtyOut = RoundDecimal(Math.Abs(Qty), 4)
        End If


        Dim DoubleSource As SNHistory
        Dim LastSNHistory As SNHistory = Nothing
        ' A caller-supplied order is used as given; otherwise an order is generated for this
        ' serial number, date and source.
        If OrderNo IsNot Nothing Then
            SNHistory.OrderNo = OrderNo
        Else
            SNHistory.OrderNo = GenerateSNHisOrderNo(DbTable.SNHistory, ProductSerialNumberNo, RefDate.Date, Source)

        End If
        ' OrderNo now holds the order actually assigned, which the previous-row lookup below uses.
        OrderNo = SNHistory.OrderNo
        ' Looks for an existing row with the same date and order, matching on those two columns
        ' only. If one is found, UpdateSNHIstoryOrder is called before this row is inserted.
        DoubleSource = SelectObject(Of SNHistory)("SELECT * FROM " & DbTable.SNHistory & " WHERE " & DbColumns.RefDate & "='" & RefDate.ToString("yyyy-MM-dd") & "' AND " & DbColumns.OrderNo & "=" & SNHistory.OrderNo)
        If DoubleSource IsNot Nothing Then
            UpdateSNHIstoryOrder(SNHistory.OrderNo, SNHistory.ProductSerialNumberNo, SNHistory.RefDate, DbTable.SNHistory)
        End If

        '-----------------------------------------------------------------------------------------
        '--Cari Order Sebelum transaksi ini/ dari transaksi yang sama(Jika Lebih kecil dari 0)--
        '-----------------------------------------------------------------------------------------
        If OrderNo IsNot Nothing Then

            LastSNHistory = GetLastSNHistory(RefDate.Date, ProductSerialNumberNo, OrderNo)
        Else

            LastSNHistory = GetLastSNHistory(RefDate.Date, ProductSerialNumberNo, Nothing)

        End If

        ' Running balance: previous QtyLeft plus in minus out. For example, a previous balance of
        ' 10 and an out of 3 gives 7; with no previous row, an out of 3 gives -3.
        If LastSNHistory IsNot Nothing Then
            SNHistory.QtyLeft = RoundDecimal(RoundDecimal(LastSNHistory.QtyLeft, 4) + RoundDecimal(SNHistory.QtyIn, 4) - RoundDecimal(SNHistory.QtyOut, 4), 4)
        Else
            SNHistory.QtyLeft = RoundDecimal(SNHistory.QtyIn, 4) - RoundDecimal(SNHistory.QtyOut, 4)
        End If
        AddInsertTransactionObject(SNHistory)

        Return SNHistory
    End Function

    ''' <summary>
    ''' Shifts QtyLeft by Value on this product's average-cost rows that come after the given
    ''' position: rows on the same date with a higher order, and all rows on later dates. For
    ''' example, +5 at order 3 adds 5 to order 4 onward and to later dates. Costs are not
    ''' recomputed.
    ''' </summary>
    Private Sub QuickUpdateCOGSHitory(Tgl As DateTime, productNo As String, OrderNo As Integer, Value As Decimal)
        AddQuery(" UPDATE " & DbTable.COGSAverage & " SET " & DbColumns.QtyLeft & " = " & DbColumns.QtyLeft & " + " & Value & " Where " & DbColumns.RefDate & "= '" & Tgl.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ProductNo & "='" & Replace(productNo, "'", "''") & "' AND " & DbColumns.OrderNo & ">" & OrderNo, Nothing)
        AddQuery(" UPDATE " & DbTable.COGSAverage & " SET " & DbColumns.QtyLeft & " = " & DbColumns.QtyLeft & " + " & Value & " Where " & DbColumns.RefDate & "> '" & Tgl.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ProductNo & "='" & Replace(productNo, "'", "''") & "' ", Nothing)

    End Sub

    ''' <summary>
    ''' Creates one average-cost row. Its cost comes from the row just before it, and the later
    ''' history is then adjusted either by the quick quantity shift or by CalculateAVGCogs, which
    ''' also receives mrList by reference.
    ''' </summary>
    Private Function CreateAVGCogs(CogsNo As Long, Qty As Decimal, Total As Decimal, ProductNo As String, RefDate As DateTime, RefNo As String, RefID As String, RefDetailNo As String, Source As EnumSource, OrderNo As Nullable(Of Integer), WarehouseNo As String, ByRef mrList As List(Of RefProcess), RefName As String, Remarks As String, Optional Kurs As Decimal = 1) As COGSAverage
        Dim COGS As New COGSAverage

        COGS.WarehouseNo = WarehouseNo
        COGS.ProductNo = ProductNo
        COGS.RefDate = RefDate
        COGS.RefDetailNo = RefDetailNo
        COGS.RefID = RefID
        COGS.RefNo = RefNo

        COGS.SourceNo = Source
        COGS.Remarks = Remarks
        COGS.RefName = RefName

        ' Total and Qty are rounded to 4 places before any price is derived from them.
        Total = RoundDecimal(Total, 4)
        Qty = RoundDecimal(Qty, 4)
        ' For incoming rows, BasePrice is the unit price and TotalIn is recomputed from that
        ' rounded price. For example, Qty 3 and Total 10 give BasePrice 3.3333 and TotalIn 9.9999.
        If RoundDecimal(Qty, 4) > 0 Then
            COGS.QtyIn = Qty
            COGS.QtyOut = 0
            COGS.BasePrice = RoundDecimal(Total / COGS.QtyIn, 4)
            COGS.TotalIn = RoundDecimal(COGS.QtyIn * COGS.BasePrice, 4)
        Else
            COGS.QtyIn = 0
            COGS.QtyOut = Math.Abs(Qty)
            ' For outgoing rows, Total gives the selling unit price, while TotalOut is valued with
            ' BasePrice.
            COGS.SellPrice = RoundDecimal(Total / COGS.QtyOut, 4)
            COGS.BasePrice = RoundDecimal(COGS.BasePrice, 4)
            COGS.TotalOut = RoundDecimal(COGS.QtyOut * COGS.BasePrice, 4)

        End If


        Dim DoubleSource As COGSAverage
        Dim BeforeCOGS As COGSAverage = Nothing
        If OrderNo IsNot Nothing Then
            COGS.OrderNo = OrderNo
        Else
            ' The generated order also depends on whether the row is incoming.
            COGS.OrderNo = GenerateOrderNo(DbTable.COGSAverage, ProductNo, RefDate.Date, Source, COGS.QtyIn > 0)
        End If
        OrderNo = COGS.OrderNo
        ' Checks for an existing row of the same product, date and order. If one exists,
        ' UpdateCOGSOrder is called before this row is inserted.
        DoubleSource = SelectObject(Of COGSAverage)("SELECT * FROM " & DbTable.COGSAverage & " WHERE " & DbColumns.RefDate & "='" & RefDate.ToString("yyyy-MM-dd") & "' AND " & DbColumns.OrderNo & "=" & COGS.OrderNo & " AND " & DbColumns.ProductNo & "='" & Replace(COGS.ProductNo, "'", "''") & "'")
        If DoubleSource IsNot Nothing Then
            UpdateCOGSOrder(COGS.OrderNo, COGS.ProductNo, COGS.RefDate, DbTable.COGSAverage)
        End If

        '-----------------------------------------------------------------------------------------
        '--Cari Order Sebelum transaksi ini/ dari transaksi yang sama(Jika Lebih kecil dari 0)--
        '-----------------------------------------------------------------------------------------
        If OrderNo IsNot Nothing Then

            BeforeCOGS = GetLastCOGSAvg(RefDate.Date, ProductNo, OrderNo)
        Else

            BeforeCOGS = GetLastCOGSAvg(RefDate.Date, ProductNo, Nothing)

        End If

        If BeforeCOGS IsNot Nothing Then
            'jika qty minus
            BeforeCOGS.QtyLeft = RoundDecimal(BeforeCOGS.QtyLeft, 4)
            COGS.QtyIn = RoundDecimal(COGS.QtyIn, 4)
            COGS.QtyOut = RoundDecimal(COGS.QtyOut, 4)

            ' Running balance from the previous row, with the same rounding as the serial-number
            ' history.
            COGS.QtyLeft = RoundDecimal(BeforeCOGS.QtyLeft + COGS.QtyIn - COGS.QtyOut, 4)
            BeforeCOGS.COGS = RoundDecimal(BeforeCOGS.COGS, 4)

            COGS.TotalIn = RoundDecimal(COGS.TotalIn, 4)
            ' A zero quantity keeps the previous average. Otherwise the cost depends on direction
            ' and on whether the balance is positive.
            If Qty <> 0 Then
                If Qty < 0 Then
                    ' An outgoing quantity that drives the balance below zero keeps the previous
                    ' average cost.
                    If RoundDecimal(BeforeCOGS.QtyLeft + Qty, 4) < 0 Then
                        COGS.COGS = BeforeCOGS.COGS
                    Else
                        If BeforeCOGS.QtyLeft < 0 Then
                            COGS.COGS = (BeforeCOGS.QtyLeft + COGS.QtyIn) * COGS.BasePrice
                        Else
                            ' For an outgoing row QtyIn and TotalIn are 0, so this returns the
                            ' previous average. For example, a balance of 10 at cost 4 gives 40 /
                            ' 10 = 4, so a sale does not move the average.
                            COGS.COGS = RoundDecimal(((BeforeCOGS.QtyLeft * BeforeCOGS.COGS) + COGS.TotalIn) / (BeforeCOGS.QtyLeft + COGS.QtyIn), 4)
                        End If
                    End If
                Else
                    ' Incoming rows that leave a positive balance are averaged, unless the
                    ' previous balance was negative, in which case the cost restarts at this row's
                    ' base price.
                    If RoundDecimal(BeforeCOGS.QtyLeft + COGS.QtyIn, 4) > 0 Then
                        If BeforeCOGS.QtyLeft < 0 Then
                            COGS.COGS = COGS.BasePrice
                        Else
                            ' A sales return comes back at the current average, and its BasePrice
                            ' and TotalIn are revalued to that cost rather than to the given
                            ' Total.
                            If Source = EnumSource.SalesReturn Then
                                COGS.COGS = BeforeCOGS.COGS
                                COGS.BasePrice = BeforeCOGS.COGS
                                COGS.TotalIn = RoundDecimal(COGS.QtyIn * COGS.COGS, 4)
                            Else
                                ' Weighted average. For example, 10 units at 4 plus 5 units with
                                ' TotalIn 30 gives (40 + 30) / 15 = 4.6667.
                                COGS.COGS = RoundDecimal(((BeforeCOGS.QtyLeft * BeforeCOGS.COGS) + COGS.TotalIn) / (BeforeCOGS.QtyLeft + COGS.QtyIn), 4)
                            End If

                        End If

                    Else
                        ' If the balance is still zero or below after the receipt, the cost is
                        ' this row's base price.
                        COGS.COGS = COGS.BasePrice
                    End If
                End If
            Else
                COGS.COGS = BeforeCOGS.COGS
            End If
        Else
            ' With no earlier row, the balance is this row's own movement and the cost is its unit
            ' price when incoming, or 0 when outgoing.
            COGS.QtyLeft = COGS.QtyIn - COGS.QtyOut
            If Qty > 0 Then
                COGS.COGS = RoundDecimal(Total / COGS.QtyIn, 4)
            Else
                COGS.COGS = 0
            End If

        End If


        COGS.COGS = COGS.COGS
        AddInsertTransactionObject(COGS)
        ' The row number is taken from GetIdentityNo right after the insert is queued, and the
        ' product's average cost is then set to this row's cost.
        COGS.No = GetIdentityNo()
        UpdateProductCogsAvg(ProductNo, COGS.COGS)

        ' QuickCalc only shifts later balances by Qty; otherwise the full recalculation runs from
        ' this row using Kurs.
        If QuickCalc Then
            QuickUpdateCOGSHitory(COGS.RefDate, COGS.ProductNo, COGS.OrderNo, Qty)
        Else
            CalculateAVGCogs(COGS, Nothing, mrList, Kurs) 'add Cogs
        End If


        Return COGS
    End Function

    Private Sub DeleteSNHistory(RefDetailNo As String, ProductSerialNumberNo As String)

        ' Loads every serial-number history row for the detail, keeps those of the given serial
        ' number, and deletes only the first match.
        Dim COGS = SelectTable(Of SNHistory)(DbColumns.RefDetailNo, RefDetailNo, "")

        Dim COGSs = From mr In COGS
                    Where mr.ProductSerialNumberNo = ProductSerialNumberNo
                    Select mr

        If COGSs.Count > 0 Then
            AddDeleteTransactionObject(COGSs.ToList(0))
        End If

    End Sub
    ''' <summary>
    ''' Deletes the average-cost row for this detail and then repairs the history after it.
    ''' </summary>
    Private Sub DeleteAvgCogs(RefDetailNo As String, ByRef MrList As List(Of RefProcess))
        Dim COGS = SelectObject(Of COGSAverage)(DbColumns.RefDetailNo, RefDetailNo, "")
        If COGS IsNot Nothing Then
            AddDeleteTransactionObject(COGS)
            Dim BeforeCOGS = GetBeforeCOGSAvg(COGS)
            ' With an earlier row present, the quick path reverses the deleted movement on later
            ' rows. For example, removing an out of 3 adds 3 to their balances. The full path
            ' recalculates from the earlier row and is passed the deleted row.
            If BeforeCOGS IsNot Nothing Then
                If QuickCalc Then
                    If COGS.QtyIn > 0 Then
                        QuickUpdateCOGSHitory(COGS.RefDate, COGS.ProductNo, COGS.OrderNo, -COGS.QtyIn)
                    Else
                        QuickUpdateCOGSHitory(COGS.RefDate, COGS.ProductNo, COGS.OrderNo, COGS.QtyOut)
                    End If
                Else
                    CalculateAVGCogs(BeforeCOGS, COGS, MrList, 1D) 'add Cogs
                End If
            Else
                ' With no earlier row, the next row becomes the first one, so its balance and cost
                ' are rebuilt from its own movement alone.
                Dim NextCOGS = GetNextCOGSAvg1(COGS)
                If NextCOGS IsNot Nothing Then

                    NextCOGS.QtyIn = RoundDecimal(NextCOGS.QtyIn, 4)
                    NextCOGS.BasePrice = RoundDecimal(NextCOGS.BasePrice, 4)
                    If NextCOGS.QtyIn > 0 Then
                        NextCOGS.QtyLeft = NextCOGS.QtyIn
                        NextCOGS.TotalIn = RoundDecimal(NextCOGS.QtyIn * NextCOGS.BasePrice, 4)
                        NextCOGS.COGS = NextCOGS.BasePrice
                    Else
                        ' A first row that is outgoing starts with a negative balance, and its
                        ' cost of 0 is left for the recalculation.
                        NextCOGS.QtyLeft = -NextCOGS.QtyOut
                        NextCOGS.TotalOut = RoundDecimal(NextCOGS.QtyOut * NextCOGS.BasePrice, 4)
                        NextCOGS.COGS = 0  'Must Be recalculated
                    End If
                    AddUpdateTransactionObject(NextCOGS)
                    If QuickCalc Then
                        If COGS.QtyIn > 0 Then
                            QuickUpdateCOGSHitory(NextCOGS.RefDate, NextCOGS.ProductNo, NextCOGS.OrderNo, -COGS.QtyIn)
                        Else
                            QuickUpdateCOGSHitory(NextCOGS.RefDate, NextCOGS.ProductNo, NextCOGS.OrderNo, COGS.QtyOut)
                        End If
                    Else
                        CalculateAVGCogs(NextCOGS, COGS, MrList, 1D) 'add Cogs
                    End If


                Else
                    ' With no rows left before or after, the product's average cost is reset to 0.
                    UpdateProductCogsAvg(COGS.ProductNo, 0)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes every FIFO cost row of a reference, one detail at a time, through DeleteFifoCOGS,
    ''' with MrList passed by reference to each call.
    ''' </summary>
    Private Sub DeleteAllFifoCogs(RefNo As String, ByRef MrList As List(Of RefProcess))
        Dim COGSList As List(Of COGSFIFO) = SelectFifoCOGS(RefNo)
        For i = 0 To COGSList.Count - 1
            Dim COGS As COGSFIFO = COGSList(i)
            DeleteFifoCOGS(COGS.RefDetailNo, MrList)
        Next
    End Sub
    ''' <summary>
    ''' Deletes each listed average-cost row through DeleteAvgCogs by its detail number, so each
    ''' deletion repairs the history after it.
    ''' </summary>
    Private Sub DeleteAllAvgCogs(AllCOGS As List(Of COGSAverage), ByRef MrList As List(Of RefProcess))

        For i = 0 To AllCOGS.Count - 1
            Dim COGS As COGSAverage = AllCOGS(i)
            DeleteAvgCogs(COGS.RefDetailNo, MrList)
        Next

    End Sub
    ''' <summary>
    ''' Deletes serial-number history for each listed row by its detail number and serial number.
    ''' </summary>
    Private Sub DeleteAllSNHistory(AllCOGS As List(Of SNHistory))


        For i = 0 To AllCOGS.Count - 1

            Dim COGS As SNHistory = AllCOGS(i)
            DeleteSNHistory(COGS.RefDetailNo, COGS.ProductSerialNumberNo)
        Next

    End Sub
    Private Sub DeleteAllFifoCogs(AllCOGS As List(Of COGSFIFO), ByRef MrList As List(Of RefProcess))
        For i = 0 To AllCOGS.Count - 1
            Dim COGS As COGSFIFO = AllCOGS(i)
            DeleteFifoCOGS(COGS.RefDetailNo, MrList)
        Next
    End Sub

    ''' <summary>
    ''' Without stored procedures, each collected reference has its source document reloaded by
    ''' RefNo and its account history rebuilt according to its source type; source types not listed
    ''' here are skipped. With stored procedures, a single RecalcTempCOGS call is made instead.
    ''' </summary>
    Private Sub ReCreateAccount(COGS As List(Of RefProcess))
        If Not _UseStoreProcedure Then
            Dim MaterialResults As New List(Of MaterialResult)
            For i = 0 To COGS.Count - 1
                Dim Ref As RefProcess = COGS(i)
                If Ref.SourceNo = EnumSource.AdjPlus OrElse Ref.SourceNo = EnumSource.AdjMin Then
                    Dim Adjustment As Adjustment = SelectObject(Of Adjustment)(DbColumns.AdjustmentNo, Ref.RefNo, "")
                    CreateAdjustmentAccountHistory(Adjustment)
                ElseIf Ref.SourceNo = EnumSource.PurchaseReturn Then
                    Dim PurchaseReturn As PurchaseReturn = SelectObject(Of PurchaseReturn)(DbColumns.PurchaseReturnNo, Ref.RefNo, "")
                    CreatePurchaseReturnHistory(PurchaseReturn, False, Nothing, PurchaseReturn.CurrencyConvertion)
                ElseIf Ref.SourceNo = EnumSource.Sales Then
                    Dim Sales As Sales = SelectObject(Of Sales)(DbColumns.SalesNo, Ref.RefNo, "")
                    CreateSalesAccountHistory(Sales)
                ElseIf Ref.SourceNo = EnumSource.SalesReturn Then
                    Dim SalesReturn As SalesReturn = SelectObject(Of SalesReturn)(DbColumns.SalesReturnNo, Ref.RefNo, "")
                    CreateSalesReturnHistory(SalesReturn, False, Nothing, SalesReturn.CurrencyConvertion)
                ElseIf Ref.SourceNo = EnumSource.ItemTransferOut Then
                    Dim ItemTransferOut As ItemTransferOut = SelectObject(Of ItemTransferOut)(DbColumns.ItemTransferOutNo, Ref.RefNo, "")
                    CreateItemTransferOutAccountHistory(ItemTransferOut, False, Nothing)
                ElseIf Ref.SourceNo = EnumSource.Production Then
                    Dim Production As Production = SelectObject(Of Production)(DbColumns.ProductionNo, Ref.RefNo, "")
                    CreateProductionAccountHistory(Production)
                ElseIf Ref.SourceNo = EnumSource.MaterialRelease Then
                    Dim MaterialRelease As MaterialRelease = SelectObject(Of MaterialRelease)(DbColumns.MaterialReleaseNo, Ref.RefNo, "")
                    ' Material releases add to the shared MaterialResults list, which is only
                    ' calculated after every reference has been handled.
                    CreateMaterialReleaseAccountHistory(MaterialRelease, MaterialResults)
                ElseIf Ref.SourceNo = EnumSource.MaterialResult Then
                    Dim MaterialResult = SelectObject(Of MaterialResult)(DbColumns.MaterialResultNo, Ref.RefNo, "")
                    CreateMaterialResultAccountHistory(MaterialResult, False)
                End If
            Next
            CalculateMaterialResult(MaterialResults)
        Else
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.RecalcTempCOGS, Nothing, True)
        End If
    End Sub
#End Region
#End Region
#End Region
End Class
End Namespace
