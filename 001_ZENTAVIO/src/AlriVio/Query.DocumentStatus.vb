' Keeps document status flags, shipped, received, invoiced and returned quantities, and FIFO cost
' layers in step as stock documents are posted or reversed, inside a query class built on
' SQLFramework. Most status methods load a header by its number, count its detail rows twice with
' SQL aggregates (all rows, then rows meeting a quantity rule), set a flag from the comparison,
' and queue the object with AddUpdateTransactionObject instead of writing it at once. Quantity
' changes are queued as relative increments with AddIncrementUpdate. InsertFifoDetail draws stock
' layers for an outgoing record, and DeleteFifoCOGS gives drawn quantity back and recalculates
' from a neighbouring record. Values are rounded to four decimals before comparisons so both sides
' of each test use the same scale.
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports System.Transactions
Imports System.Web
Imports System.Data
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio
Imports System.Linq
Imports Microsoft.SqlServer.Management
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Security.Cryptography
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Adds Qty to a sales order detail's shipped quantity and recomputes its progress and closed
    ''' flag, recording No once in POList. A Nothing detail changes nothing, and No is not added to
    ''' POList. Example: TotalQty 10, QtyShipped 4, Qty 3 gives 7, progress 70, open. Qty 6 gives 10
    ''' &gt;= 10, progress 100, closed.
    ''' </summary>
    Private Function UpdateSODetail(ByVal SODetail As SalesOrderDetail, ByVal No As String, ByVal Qty As Decimal, ByVal POList As List(Of String), ByVal rq As List(Of String)) As Boolean
        Qty = RoundDecimal(Qty, 4)
        If Not SODetail Is Nothing Then
            ' Linear scan that keeps POList free of duplicates, so each header number appears once
            ' however many of its lines are shipped.
            Dim fPO = (From x In POList Where x = No Select x)
            If fPO.Count = 0 Then POList.Add(No)
            With SODetail
                .TotalQty = RoundDecimal(.TotalQty, 4)
                UpdateRequisitionDetail(.SalesQuotationNo, .SalesQuotationNo, Qty, rq, False)

                .QtyShipped = RoundDecimal(.QtyShipped, 4)
                .QtyShipped += Qty
                .QtyShipped = RoundDecimal(.QtyShipped, 4)
                ' Using >= rather than = also closes a line that is shipped beyond its total, with
                ' progress capped at 100.
                If .QtyShipped >= .TotalQty Then
                    .ProgressPercentage = 100
                    .IsClosed = True
                Else
                    ' Progress keeps four decimals. For example, 1 shipped of 3 gives 33.3333.
                    .ProgressPercentage = RoundDecimal(.QtyShipped / .TotalQty * 100, 4)
                    If .ProgressPercentage > 100 Then .ProgressPercentage = 100
                    .IsClosed = False
                End If
                AddUpdateTransactionObject(SODetail)
            End With
        End If
    End Function

    ''' <summary>
    ''' Closes a delivery order only when every detail line has QtyInvoice + QtyReturn &gt;=
    ''' TotalQty. It does this by checking that the qualifying count equals the total line count.
    ''' Example: 3 lines with 2 qualifying leaves it open. With no lines, both counts are 0, so it
    ''' closes.
    ''' </summary>
    Private Function UpdateDOStatus(ByVal No As String) As Boolean
        Dim [DO] = SelectObject(Of DeliveryOrder)(DbColumns.DeliveryOrderNo, No, "")
        Dim RecordCount = SelectRecord("Count", DbTable.DeliveryOrderDetail & _NOLOCK, "*", DbColumns.DeliveryOrderNo, No)
        ' This overload takes a raw WHERE clause, so single quotes in No are doubled before it is
        ' embedded.
        Dim FullyReturnedCount = SelectRecord("Count", DbTable.DeliveryOrderDetail & _NOLOCK, "*", DbColumns.DeliveryOrderNo & "='" & Replace(No, "'", "''") & "' AND " & DbColumns.QtyInvoice & "+" & DbColumns.QtyReturn & ">=" & DbColumns.TotalQty)
        If FullyReturnedCount = RecordCount Then
            [DO].IsClosed = True
        Else
            [DO].IsClosed = False
        End If
        AddUpdateTransactionObject([DO])
    End Function

    ''' <summary>
    ''' Sets the work order status from its details. It is Closed when every detail is closed. If
    ''' some but not all are closed, it is OnProgress. If none are closed, it is OnProgress when at
    ''' least one material row has QtyTaken &gt;= TotalQty, otherwise WaitingList. Example: 4
    ''' details with 1 closed gives OnProgress.
    ''' </summary>
    Private Function UpdateWOStatus(ByVal No As String) As Boolean
        Dim WO = SelectObject(Of WorkOrder)(DbColumns.WorkOrderNo, No, "")
        Dim RecordCount = SelectRecord("Count", DbTable.WorkOrderDetail & _NOLOCK, "*", DbColumns.WorkOrderNo, No)
        Dim ClosedCount = SelectRecord("Count", DbTable.WorkOrderDetail & _NOLOCK, "*", DbColumns.WorkOrderNo & "='" & Replace(No, "'", "''") & "' AND " & DbColumns.IsClosed & "=1")
        If ClosedCount = RecordCount Then
            WO.WorkOrderStatusNo = WOStatus.Closed
        Else
            If ClosedCount = 0 Then
                Dim MrCount = SelectRecord("Count", DbTable.WorkOrderMaterial, "*", DbColumns.WorkOrderNo & "='" & Replace(No, "'", "''") & "' AND " & DbColumns.QtyTaken & ">=" & DbColumns.TotalQty)
                If MrCount = 0 Then WO.WorkOrderStatusNo = WOStatus.WaitingList Else WO.WorkOrderStatusNo = WOStatus.OnProgress
            Else
                WO.WorkOrderStatusNo = WOStatus.OnProgress
            End If
        End If
        AddUpdateTransactionObject(WO)
    End Function

    ''' <summary>
    ''' Closes a work order detail once the summed material result quantity reaches its TotalQty. A
    ''' detail that is already closed but has fallen below the total reopens only when IsForce is
    ''' set. Example: TotalQty 50, results 30, already closed: it stays closed unless IsForce.
    ''' </summary>
    Private Function UpdateWODetailStatus(ByVal No As String, ByVal IsForce As Boolean) As Boolean
        Dim WO = SelectObject(Of WorkOrderDetail)(DbColumns.WorkOrderDetailNo, No, "")
        Dim ResultTotal As Double = SelectRecord("SUM", DbTable.MaterialResultDetail, DbColumns.TotalQty, DbColumns.WorkOrderDetailNo & "='" & Replace(No, "'", "''") & "'")
        If ResultTotal >= WO.TotalQty Then
            WO.IsClosed = True
        ElseIf WO.IsClosed Then
            If IsForce Then
                WO.IsClosed = False
            End If
        Else
            WO.IsClosed = False
        End If
        AddUpdateTransactionObject(WO)
    End Function

    ''' <summary>
    ''' Marks the sale fully shipped when every line has QtyShipped &gt;= TotalQty. Despite its
    ''' name, FullyReturnedCount here counts fully shipped lines.
    ''' </summary>
    Private Function UpdateSalesShippingStatus(ByVal No As String) As Boolean
        Dim SO = SelectObject(Of Sales)(DbColumns.SalesNo, No, "")
        Dim RecordCount = SelectRecord("Count", DbTable.SalesDetail & _NOLOCK, "*", DbColumns.SalesNo, No)
        Dim FullyReturnedCount = SelectRecord("Count", DbTable.SalesDetail & _NOLOCK, "*", DbColumns.SalesNo & "='" & Replace(No, "'", "''") & "' AND " & DbColumns.QtyShipped & ">=" & DbColumns.TotalQty)
        If FullyReturnedCount = RecordCount Then
            SO.IsFullShipped = True
        Else
            SO.IsFullShipped = False
        End If
        AddUpdateTransactionObject(SO)
    End Function
    ''' <summary>
    ''' Marks the purchase fully received when every detail line has QtyReceived &gt;= TotalQty.
    ''' </summary>
    Private Function UpdatePurchaseReceivingStatus(ByVal No As String) As Boolean
        Dim PO = SelectObject(Of Purchase)(DbColumns.PurchaseNo, No, "")
        Dim RecordCount = SelectRecord("Count", DbTable.PurchaseDetail & _NOLOCK, "*", DbColumns.PurchaseNo, No)
        Dim FullyReceivedCount = SelectRecord("Count", DbTable.PurchaseDetail & _NOLOCK, "*", DbColumns.PurchaseNo & "='" & Replace(No, "'", "''") & "' AND " & DbColumns.QtyReceived & ">=" & DbColumns.TotalQty)
        If FullyReceivedCount = RecordCount Then
            PO.IsFullReceived = True
        Else
            PO.IsFullReceived = False
        End If
        AddUpdateTransactionObject(PO)
    End Function

    ''' <summary>
    ''' Closes a receipt when each of its lines is covered by invoiced plus returned quantity, using
    ''' the same count comparison as the delivery order check.
    ''' </summary>
    Private Function UpdateRIStatus(ByVal No As String) As Boolean
        Dim RI = SelectObject(Of ReceivedItem)(DbColumns.ReceiptNo, No, "")
        Dim RecordCount = SelectRecord("Count", DbTable.ReceivedItemDetail & _NOLOCK, "*", DbColumns.ReceiptNo, No)
        Dim ReturnedCount = SelectRecord("Count", DbTable.ReceivedItemDetail & _NOLOCK, "*", DbColumns.ReceiptNo & "='" & Replace(No, "'", "''") & "' AND " & DbColumns.QtyInvoice & "+" & DbColumns.QtyReturn & ">=" & DbColumns.TotalQty)
        If ReturnedCount = RecordCount Then
            RI.IsClosed = True
        Else
            RI.IsClosed = False
        End If
        AddUpdateTransactionObject(RI)
    End Function

    ''' <summary>
    ''' Closes an item transfer out once every line has QtyReceived &gt;= TotalQty. The variable
    ''' named [DO] holds an ItemTransferOut.
    ''' </summary>
    Private Function UpdateItemTransferOutStatus(ByVal No As String) As Boolean
        Dim [DO] = SelectObject(Of ItemTransferOut)(DbColumns.ItemTransferOutNo, No, "")
        Dim RecordCount = SelectRecord("Count", DbTable.ItemTransferOutDetail & _NOLOCK, "*", DbColumns.ItemTransferOutNo, No)
        Dim FullyReceivedCount = SelectRecord("Count", DbTable.ItemTransferOutDetail & _NOLOCK, "*", DbColumns.ItemTransferOutNo & "='" & Replace(No, "'", "''") & "' AND " & DbColumns.QtyReceived & ">=" & DbColumns.TotalQty)
        If FullyReceivedCount = RecordCount Then
            [DO].IsClosed = True
        Else
            [DO].IsClosed = False
        End If
        AddUpdateTransactionObject([DO])
    End Function

    ''' <summary>
    ''' Applies Qty to a received item detail as either invoiced (IsUpdateInvoice) or returned
    ''' quantity. The in-memory object is updated, and a relative increment on the stored row is
    ''' queued, so the row is adjusted rather than overwritten. Product totals and warehouse stock
    ''' are then adjusted, and the receipt number is added to RIList once.
    ''' </summary>
    Private Function UpdateRIDetail(ByVal RIDetail As ReceivedItemDetail, ByVal ProductNo As String, ByVal Qty As Decimal, ByVal WarehouseNo As String, ByVal RIList As List(Of String), ByVal LastPurchasePrice As Nullable(Of Decimal), ByVal LastSalesPrice As Nullable(Of Decimal), ByVal IsUpdateInvoice As Boolean) As ReceivedItemDetail
        With RIDetail
            Qty = RoundDecimal(Qty, 4)
            .QtyInvoice = RoundDecimal(.QtyInvoice, 4)
            .QtyReturn = RoundDecimal(.QtyReturn, 4)
            If IsUpdateInvoice Then
                .QtyInvoice = RoundDecimal(.QtyInvoice + Qty, 4)
                AddIncrementUpdate(DbTable.ReceivedItemDetail, DbColumns.QtyInvoice, DbColumns.ReceiptDetailNo, .ReceiptDetailNo, Qty)
            Else
                .QtyReturn = RoundDecimal(.QtyReturn + Qty, 4)
                AddIncrementUpdate(DbTable.ReceivedItemDetail, DbColumns.QtyReturn, DbColumns.ReceiptDetailNo, .ReceiptDetailNo, Qty)
            End If
            UpdateProductQty(ProductNo, 0, -Qty, 0, 0, 0, 0, 0, 0, LastPurchasePrice, LastSalesPrice)
            ' If the warehouse differs, the detail's own warehouse gets -Qty in its first two
            ' quantity arguments and the given warehouse gets +Qty in its first. Example: Qty 5
            ' from A to B gives A (-5, -5) and B (+5, 0). If the warehouse is the same, only the
            ' second argument moves by -5.
            If .WarehouseNo <> WarehouseNo Then
                UpdateWarehouseItem(ProductNo, .WarehouseNo, -Qty, -Qty, 0, 0, 0, 0, 0, 0)
                UpdateWarehouseItem(ProductNo, WarehouseNo, Qty, 0, 0, 0, 0, 0, 0, 0)
            Else
                UpdateWarehouseItem(ProductNo, .WarehouseNo, 0, -Qty, 0, 0, 0, 0, 0, 0)
            End If
            Dim RIFilter = (From x In RIList Where x = .ReceiptNo Select x)
            If RIFilter.Count = 0 Then RIList.Add(.ReceiptNo)
            Return RIDetail
        End With
    End Function

    ''' <summary>
    ''' Mirror of UpdateRIDetail for delivery order details; the parameter named RIDetail is a
    ''' DeliveryOrderDetail. Product quantity moves in the third slot. The warehouse signs are
    ''' reversed: the detail's warehouse gets +Qty first and -Qty third, and the given warehouse
    ''' gets -Qty first.
    ''' </summary>
    Private Function UpdateDODetail(ByVal RIDetail As DeliveryOrderDetail, ByVal ProductNo As String, ByVal Qty As Decimal, ByVal WarehouseNo As String, ByVal RIList As List(Of String), ByVal LastPurchasePrice As Nullable(Of Decimal), ByVal LastSalesPrice As Nullable(Of Decimal), ByVal IsUpdateInvoice As Boolean) As DeliveryOrderDetail
        With RIDetail
            Qty = RoundDecimal(Qty, 4)
            .QtyInvoice = RoundDecimal(.QtyInvoice, 4)
            .Qty = RoundDecimal(.Qty, 4)
            .QtyReturn = RoundDecimal(.QtyReturn, 4)
            If IsUpdateInvoice Then
                ' No rounding after the add is needed, because both operands already have four
                ' decimals and so does their sum.
                .QtyInvoice += Qty
                AddIncrementUpdate(DbTable.DeliveryOrderDetail, DbColumns.QtyInvoice, DbColumns.DeliveryOrderDetailNo, .DeliveryOrderDetailNo, Qty)
            Else
                .QtyReturn += Qty
                AddIncrementUpdate(DbTable.DeliveryOrderDetail, DbColumns.QtyReturn, DbColumns.DeliveryOrderDetailNo, .DeliveryOrderDetailNo, Qty)
            End If
            UpdateProductQty(ProductNo, 0, 0, -Qty, 0, 0, 0, 0, 0, LastPurchasePrice, LastSalesPrice)
            If .WarehouseNo <> WarehouseNo Then
                UpdateWarehouseItem(ProductNo, .WarehouseNo, Qty, 0, -Qty, 0, 0, 0, 0, 0)
                UpdateWarehouseItem(ProductNo, WarehouseNo, -Qty, 0, 0, 0, 0, 0, 0, 0)
            Else
                UpdateWarehouseItem(ProductNo, .WarehouseNo, 0, 0, -Qty, 0, 0, 0, 0, 0)
            End If
            Dim RIFilter = (From x In RIList Where x = .DeliveryOrderNo Select x)
            If RIFilter.Count = 0 Then RIList.Add(.DeliveryOrderNo)
            Return RIDetail
        End With
    End Function

    ''' <summary>
    ''' Overwrites QtyLeft, COGS, OrderNo and BasePrice of the COGSAverage row whose No matches, and
    ''' returns the affected row count from ExecuteNonQuery. Table and column names cannot be SQL
    ''' parameters, so their placeholders are replaced as text first. Only the value placeholders
    ''' stay as real parameters.
    ''' </summary>
    Private Function UpdateCOGS(ByVal No As Long, ByVal Qty As Decimal, ByVal cogs As Decimal, ByVal OrderNo As Int32, ByVal BasePrice As Decimal) As Int32
        Dim sSQL As String = "UPDATE @TableName SET @ColumnName1=@QtyLeft,@ColumnName2=@cogs,@ColumnName3=@OrderNo,@ColumnName4=@BasePrice Where @WhereColumn=@Value"
        sSQL = sSQL.Replace("@ColumnName1", DbColumns.QtyLeft).Replace("@TableName", DbTable.COGSAverage).Replace("@WhereColumn", DbColumns.No).Replace("@ColumnName2", DbColumns.COGS).Replace("@ColumnName3", DbColumns.OrderNo).Replace("@ColumnName4", DbColumns.BasePrice)
        ' Declaring p(4) gives five elements, indexes 0 to 4, one per value parameter.
        Dim p(4) As SqlParameter
        p(0) = New SqlParameter("@QtyLeft", RoundDecimal(Qty, 4))
        p(1) = New SqlParameter("@Value", No)
        p(2) = New SqlParameter("@cogs", RoundDecimal(cogs, 4))
        p(3) = New SqlParameter("@OrderNo", OrderNo)
        p(4) = New SqlParameter("@BasePrice", RoundDecimal(BasePrice, 4))
        ' _SQLCmd is a shared command, so this method relies on its connection already being set
        ' up by the surrounding class.
        _SQLCmd.Parameters.AddRange(p)
        _SQLCmd.CommandText = sSQL
        _SQLCmd.CommandType = CommandType.Text
        Dim result = _SQLCmd.ExecuteNonQuery
        ' Clearing the parameters keeps them from being carried into the next command run on the
        ' shared _SQLCmd, where duplicate names would collide.
        _SQLCmd.Parameters.Clear()
        p = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Gives the quantity that a draw detail took back to its layer's QtyLeft. A negative QtyAfter
    ''' means the draw exceeded available stock, and only Qty + QtyAfter actually left the layer.
    ''' For example, Qty 10 with QtyAfter -6 returns 4; nothing is returned when the sum is zero or
    ''' less.
    ''' </summary>
    Private Sub ReturnFifoQty(ByVal dr As COGSFIFOOutDetail)
        dr.Qty = RoundDecimal(dr.Qty, 4)
        If dr.QtyAfter < 0 Then
            If dr.Qty + dr.QtyAfter > 0 Then
                AddIncrementUpdate(DbTable.COGSFifo, DbColumns.QtyLeft, DbColumns.FIFONo, dr.FIFOInNo, dr.Qty + dr.QtyAfter)
            End If
        Else
            ' When QtyAfter is not negative, the whole drawn quantity goes back to the layer.
            AddIncrementUpdate(DbTable.COGSFifo, DbColumns.QtyLeft, DbColumns.FIFONo, dr.FIFOInNo, dr.Qty)
        End If
    End Sub

    ''' <summary>
    ''' Removes the FIFO record for a reference detail and undoes its draws. Nothing happens if no
    ''' record matches. For an incoming record (QtyIn &gt; 0), out-detail rows linked by FIFOInNo
    ''' are deleted. For an outgoing one, rows linked by FIFOOutNo are deleted. Each deleted row's
    ''' quantity goes back through ReturnFifoQty, and the costs are then recalculated from a
    ''' neighbouring record.
    ''' </summary>
    Private Sub DeleteFifoCOGS(ByVal RefDetailNo As String, ByRef MrList As List(Of RefProcess))
        Dim TCo = SelectObject(Of COGSFIFO)(DbColumns.RefDetailNo, RefDetailNo, "")
        If Not TCo Is Nothing Then
            ' The delete is only queued, so TCo's fields stay readable for the steps below.
            AddDeleteTransactionObject(TCo)
            TCo.QtyIn = RoundDecimal(TCo.QtyIn, 4)
            If TCo.QtyIn > 0 Then
                Dim InFifo = SelectTable(Of COGSFIFOOutDetail)(DbColumns.FIFOInNo, TCo.FIFONo, "")
                If InFifo.Count > 0 Then
                    AddDeleteQuery(DbTable.COGSFifoOutDetail, DbColumns.FIFOInNo, TCo.FIFONo)
                    For i = 0 To InFifo.Count - 1
                        ReturnFifoQty(InFifo(i))
                    Next
                End If
            Else
                Dim OutFifo = SelectTable(Of COGSFIFOOutDetail)(DbColumns.FIFOOutNo, TCo.FIFONo, "")
                If OutFifo.Count > 0 Then
                    AddDeleteQuery(DbTable.COGSFifoOutDetail, DbColumns.FIFOOutNo, TCo.FIFONo)
                    For i = 0 To OutFifo.Count - 1
                        ReturnFifoQty(OutFifo(i))
                    Next
                End If
            End If

            ' If a record precedes the deleted one, CalculateFifo is run from it with TCo, MrList
            ' and 1D.
            Dim BeforeFifo = GetBeforeCOGSFifo(TCo)
            If Not BeforeFifo Is Nothing Then
                CalculateFifo(BeforeFifo, TCo, MrList, 1D)
            Else
                ' With no preceding record, the next record becomes the first. If it is incoming,
                ' its totals restart from itself: QtyIn 8 at BasePrice 2.5 gives TotalQty 8,
                ' TotalIn 20, TotalValue 20. If it is outgoing, its quantities and values are
                ' zeroed.
                Dim NextCogs = GetNextCOGSFifo1(TCo)
                If Not NextCogs Is Nothing Then
                    NextCogs.QtyIn = RoundDecimal(NextCogs.QtyIn, 4)
                    NextCogs.BasePrice = RoundDecimal(NextCogs.BasePrice, 4)
                    If NextCogs.QtyIn > 0 Then
                        NextCogs.TotalQty = NextCogs.QtyIn
                        NextCogs.TotalIn = RoundDecimal(NextCogs.QtyIn * NextCogs.BasePrice, 4)
                        NextCogs.TotalValue = NextCogs.TotalIn
                    Else
                        NextCogs.QtyLeft = 0
                        NextCogs.TotalOut = 0
                        NextCogs.TotalValue = 0
                        NextCogs.TotalQty = 0
                    End If
                    AddUpdateTransactionObject(NextCogs)
                    If NextCogs.QtyIn > 0 Then

                        ' The next record's existing draws are deleted, and their full quantities
                        ' are added back to the layers' QtyLeft before CalculateFifo redoes them.
                        ' Unlike ReturnFifoQty, this ignores QtyAfter.
                        Dim OutFifo = SelectTable(Of COGSFIFOOutDetail)(DbColumns.FIFOInNo, NextCogs.FIFONo, "")
                        If OutFifo.Count > 0 Then
                            AddDeleteQuery(DbTable.COGSFifoOutDetail, DbColumns.FIFOInNo, NextCogs.FIFONo)
                            For i = 0 To OutFifo.Count - 1
                                Dim dr = OutFifo(i)
                                AddIncrementUpdate(DbTable.COGSFifo, DbColumns.QtyLeft, DbColumns.FIFONo, dr.FIFOInNo, RoundDecimal(dr.Qty, 4))
                            Next
                        End If
                    Else
                        Dim OutFifo = SelectTable(Of COGSFIFOOutDetail)(DbColumns.FIFOOutNo, NextCogs.FIFONo, "")
                        If OutFifo.Count > 0 Then
                            AddDeleteQuery(DbTable.COGSFifoOutDetail, DbColumns.FIFOOutNo, NextCogs.FIFONo)
                            For i = 0 To OutFifo.Count - 1
                                Dim dr = OutFifo(i)
                                AddIncrementUpdate(DbTable.COGSFifo, DbColumns.QtyLeft, DbColumns.FIFONo, dr.FIFOInNo, dr.Qty)
                            Next
                        End If
                    End If
                    CalculateFifo(NextCogs, TCo, MrList, 1D)
                Else
                    ' With no record before or after, the product's FIFO cost figures are set to
                    ' zero.
                    UpdateProductCogsFIFO(TCo.ProductNo, 0, 0, 0)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws stock layers to cover co.QtyOut, inserting one COGSFIFOOutDetail per layer drawn, and
    ''' returns the summed COGS × Qty. Under FIFO each pass picks GetFirstFifo for co.RefDate;
    ''' otherwise it uses GetLastCOGSFifo. Example: need 10, layer A has 6 at 2, and the next pass
    ''' picks B with 20 at 3. The draws are 6 then 4, so the result is 6×2 + 4×3 = 24.
    ''' </summary>
    Private Function InsertFifoDetail(ByRef co As COGSFIFO) As Decimal
        Dim QtyNeed = co.QtyOut
        Dim TotalValue As Decimal = 0
        Dim Balance As Nullable(Of Decimal) = Nothing
        Dim TotalQtyLeft As Nullable(Of Decimal) = Nothing
        Dim fNo = 1
        Do While True
            Dim CogsIn As COGSFIFO = Nothing
            Dim LastCogs As COGSFIFO = Nothing
            Dim BeforeCogs As COGSFIFO = Nothing
            If _COGSMethod = EnumCOGSMethod.FIFO Then
                CogsIn = GetFirstFifo(co.ProductNo, co.RefDate)
                LastCogs = GetLastCOGSFifo(co.ProductNo, Nothing)
                BeforeCogs = GetBeforeCOGSFifo(co)
            Else
                CogsIn = GetLastCOGSFifo(co.ProductNo, Nothing)
                LastCogs = CogsIn
                BeforeCogs = GetBeforeCOGSFifo(co)
            End If

            ' Set only on the first pass, from the preceding record's TotalQty or 0. Each draw
            ' then lowers it, and the lowered value is stored as QtyAfter on the detail.
            If Not TotalQtyLeft.HasValue Then
                If Not BeforeCogs Is Nothing Then
                    BeforeCogs.TotalQty = RoundDecimal(BeforeCogs.TotalQty, 4)
                    TotalQtyLeft = BeforeCogs.TotalQty
                Else
                    TotalQtyLeft = 0
                End If
            End If
            ' If the primary lookup finds nothing, a second lookup is tried: GetLastInFifo under
            ' FIFO, GetFirstInFifo otherwise.
            If CogsIn Is Nothing Then
                If _COGSMethod = EnumCOGSMethod.FIFO Then
                    CogsIn = GetLastInFifo(co.ProductNo, co.RefDate)
                Else
                    CogsIn = GetFirstInFifo(co.ProductNo, co.RefDate)
                End If

            End If
            If Not CogsIn Is Nothing Then
                CogsIn.QtyLeft = RoundDecimal(CogsIn.QtyLeft, 4)
                ' This layer covers the rest, so one detail for the remaining need is written and
                ' the loop ends.
                If CogsIn.QtyLeft >= QtyNeed Then
                    AddIncrementUpdate(DbTable.COGSFifo, DbColumns.QtyLeft, DbColumns.FIFONo, CogsIn.FIFONo, -QtyNeed)
                    Dim co2 As New COGSFIFOOutDetail
                    co2.FIFOInNo = CogsIn.FIFONo
                    co2.FIFOOutNo = co.FIFONo
                    co2.Qty = QtyNeed
                    co2.QtyAfter = TotalQtyLeft.Value - QtyNeed
                    co2.COGS = CogsIn.BasePrice
                    co2.No = fNo
                    fNo += 1
                    ' The first detail's Balance is the last record's TotalValue at co.RefDate and
                    ' OrderNo, minus this draw's cost. Later details subtract from the running
                    ' Balance.
                    If Not Balance.HasValue Then
                        Dim lastCogs1 = GetLastCOGSFifo(co.RefDate, co.ProductNo, co.OrderNo)
                        If lastCogs1 Is Nothing Then
                            co2.Balance = 0
                        Else
                            co2.Balance = RoundDecimal(lastCogs1.TotalValue - (co2.COGS * co2.Qty), 4)
                        End If
                    Else
                        Balance = RoundDecimal(Balance.Value - co2.COGS * co2.Qty, 4)
                        co2.Balance = Balance.Value
                    End If
                    TotalValue = RoundDecimal(TotalValue + (co2.COGS * co2.Qty), 4)
                    AddInsertTransactionObject(co2)
                    Exit Do
                Else
                    ' Counts other layers of the product with QtyLeft > 0 dated on or before
                    ' co.RefDate. A result of 0 means this layer is the last one available.
                    Dim qCount = SelectRecord("Count", DbTable.COGSFifo & _NOLOCK, DbColumns.FIFONo, DbColumns.ProductNo & " ='" & Replace(CogsIn.ProductNo, "'", "''") & "' AND " & DbColumns.QtyLeft & " > 0 AND " & DbColumns.FIFONo & " <> " & CogsIn.FIFONo & " AND " & DbColumns.RefDate & " <= '" & co.RefDate & "'")
                    AddIncrementUpdate(DbTable.COGSFifo, DbColumns.QtyLeft, DbColumns.FIFONo, CogsIn.FIFONo, -CogsIn.QtyLeft)
                    CogsIn.QtyLeft = RoundDecimal(CogsIn.QtyLeft, 4)
                    QtyNeed = QtyNeed - CogsIn.QtyLeft
                    TotalQtyLeft = TotalQtyLeft.Value - CogsIn.QtyLeft
                    ' With no other layer left, the whole need is charged to this layer and
                    ' QtyAfter goes negative. Example: need 10, layer QtyLeft 6, TotalQtyLeft 6.
                    ' QtyNeed becomes 4, TotalQtyLeft becomes 0 then -4, and co2.Qty becomes 10
                    ' with QtyAfter -4. ReturnFifoQty later gives back only 10 + (-4) = 6.
                    If qCount = 0 Then
                        If Not TotalQtyLeft.HasValue Then
                            TotalQtyLeft = Nothing
                        Else
                            TotalQtyLeft = TotalQtyLeft.GetValueOrDefault - QtyNeed
                        End If
                    End If
                    Dim co2 As New COGSFIFOOutDetail
                    co2.FIFOInNo = CogsIn.FIFONo
                    co2.FIFOOutNo = co.FIFONo
                    co2.Qty = CogsIn.QtyLeft
                    If qCount = 0 Then co2.Qty = QtyNeed + CogsIn.QtyLeft
                    co2.QtyAfter = TotalQtyLeft.Value
                    co2.COGS = CogsIn.BasePrice
                    co2.No = fNo
                    fNo += 1
                    co2.COGS = RoundDecimal(co2.COGS, 4)
                    co2.Qty = RoundDecimal(co2.Qty, 4)
                    If Not Balance.HasValue Then
                        Dim lastCogs1 = GetLastCOGSFifo(co.RefDate, co.ProductNo, co.OrderNo)
                        If lastCogs1 Is Nothing Then
                            co2.Balance = 0
                        Else
                            co2.Balance = RoundDecimal(lastCogs1.TotalValue - (co2.COGS * co2.Qty), 4)
                        End If
                    Else
                        co2.Balance = RoundDecimal(Balance.Value - co2.COGS * co2.Qty, 4)
                    End If
                    ' Balance is kept running so the next detail in this loop subtracts from it.
                    Balance = co2.Balance
                    TotalValue = RoundDecimal(TotalValue + (co2.COGS * co2.Qty), 4)
                    AddInsertTransactionObject(co2)
                    If qCount = 0 Then Exit Do
                End If
            Else
                ' With no layer at all, co's price and out figures are zeroed. The method returns
                ' whatever value has built up so far, which is 0 on the first pass.
                co.BasePrice = 0
                co.TotalOut = 0
                co.QtyLeft = 0
                Exit Do
            End If
        Loop
        Return TotalValue
    End Function

    ''' <summary>
    ''' Creates account history for each material result in list order, passing True each time.
    ''' </summary>
    Private Sub CalculateMaterialResult(ByRef mrList As List(Of MaterialResult))
        For i = 0 To mrList.Count - 1
            CreateMaterialResultAccountHistory(mrList(i), True)
        Next
    End Sub

    ''' <summary>
    ''' Builds a VoucherHistory linking a voucher to its source document. It is queued for insert
    ''' only when Insert is True, but it is returned either way, so a caller can adjust it or queue
    ''' it later.
    ''' </summary>
    Public Function CreateVoucherHistory(ByVal VoucherNo As Int64, ByVal RefDate As Date, ByVal SourceNo As Query.EnumSource, ByVal RefNo As String, ByVal RefDetailNo As String, ByVal Remarks As String, ByVal Insert As Boolean) As VoucherHistory
        Dim vcd As New VoucherHistory

        vcd.VoucherNo = VoucherNo
        vcd.RefDate = RefDate
        vcd.RefDetailNo = RefDetailNo
        vcd.SourceNo = SourceNo
        vcd.RefNo = RefNo
        vcd.Remarks = Remarks
        If Insert Then
            AddInsertTransactionObject(vcd)
        End If
        Return vcd
    End Function

End Class
End Namespace
