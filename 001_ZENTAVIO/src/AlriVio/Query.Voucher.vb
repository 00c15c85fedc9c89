' Deletes delivery orders and saves or deletes vouchers, printers, prizes, lottery schedules and
' sales vouchers through the SQLFramework base class, queuing inserts and deletes and then
' committing them. Most delete methods run guard checks only when IsCommit is True: they count
' referencing rows and check delete authorization, and they return False as soon as one check
' fails. Each method's work runs between BeginTransaction with _TransactionIsoLevel and Commit,
' and any exception ends in RollBack, an OnErrorOccured report and a False result. The ByRef
' OldObject holds the record's prior state as XML and is passed to InsertLog. When IsCommit is
' False, the delete methods queue their deletions without writing a log entry or calling Commit.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Reverses a delivery order's stock, sales-order and combination effects line by line by
    ''' applying each detail's quantity negated, then queues deletion of the details, serial
    ''' numbers, combinations and the header.
    ''' </summary>
    Public Function DeleteDO(ByVal EditedDO As DeliveryOrder, ByRef OldObject As System.Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Dim LoginUser As User = Nothing
        If IsCommit Then
            Dim CountData As Double = 0
            ' A non-zero count of SalesDetail rows carrying this DeliveryOrderNo blocks the
            ' delete, and so does one of SalesReturnDetail rows below. Both run only when IsCommit
            ' is True.
            CountData = SelectRecord("Count", DbTable.SalesDetail & _NOLOCK, DbColumns.DeliveryOrderNo, DbColumns.DeliveryOrderNo, EditedDO.DeliveryOrderNo)
            If CountData > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.AccountStatementBalance, "DO " & EditedDO.DeliveryOrderID & " tidak bisa dihapus karena terdapat di menu Penjualan", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            CountData = SelectRecord("Count", DbTable.SalesReturnDetail & _NOLOCK, DbColumns.DeliveryOrderNo, DbColumns.DeliveryOrderNo, EditedDO.DeliveryOrderNo)
            If CountData > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.AccountStatementBalance, "DO " & EditedDO.DeliveryOrderID & " tidak bisa dihapus karena terdapat di menu Retur jual", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            ' LoginUser is Nothing when passed here. A failed check returns False without an error
            ' report from this method.
            If Not CheckDeleteAuthorization(ModuleItemTypes.DOPenjualan, LoginUser) Then
                Return False
            End If
            ' This delete is queued before BeginTransaction runs. Single quotes in the number are
            ' doubled to keep the SQL literal intact, and SourceNo is compared with the byte value
            ' of EnumSource.DeliveryOrder.
            AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & Replace(EditedDO.DeliveryOrderNo, "'", "''") & "' AND " & DbColumns.SourceNo & " = " & CByte(EnumSource.DeliveryOrder))
        End If

        ' Runs whether or not IsCommit is set. A DO that has not been validated can always be
        ' deleted. A validated DO can be deleted only by the user in _LoginUser.UserName who
        ' validated it, so one validated by another user stops here.
        If Not (EditedDO.HasValidate = False OrElse EditedDO.ValidateBy = _LoginUser.UserName) Then
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.AccountStatement, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            ' OldObject is captured inside the transaction before any quantity changes, so the log
            ' keeps the DO as it stood before the delete.
            OldObject = GetOldObjectXML(EditedDO.DeliveryOrderNo, EnumSource.DeliveryOrder)

            Dim ListDeliveryOrderDetail As List(Of DeliveryOrderDetail) = SelectDeliveryOrderDetailsByDeliveryOrderNo(EditedDO.DeliveryOrderNo, Nothing)
            ' All combination rows for the DO are loaded in one query and then filtered per detail
            ' inside the loop.
            Dim listDODetailComb As List(Of DeliveryOrderDetailCombination) = SelectTable(Of DeliveryOrderDetailCombination)(DbColumns.DeliveryOrderNo & "='" & Replace(EditedDO.DeliveryOrderNo, "'", "''") & "'", -1, "")
            ' ListSODeletedStatus goes through UpdateSODetail for each detail. After the loop,
            ' each SO number it holds is passed to UpdateSOStatus with True.
            Dim ListSODeletedStatus As New List(Of String)
            Dim ListSOClosedStatus As New List(Of String)

            For Each data As DeliveryOrderDetail In ListDeliveryOrderDetail
                ' Rounding to four decimals before negating keeps every reversal below on the same
                ' precision as the stored quantity.
                data.TotalQty = RoundDecimal(data.TotalQty, 4)
                Dim Product As Product = SelectObject(Of Product)(DbColumns.ProductNo, data.ProductNo, "")
                Dim SalesOrderDetail As SalesOrderDetail = Nothing

                If Not data.SalesOrderDetailNo Is Nothing AndAlso data.SalesOrderDetailNo <> "" Then
                    SalesOrderDetail = SelectObject(Of SalesOrderDetail)(DbColumns.SalesOrderDetailNo, data.SalesOrderDetailNo, "")
                    ' The negated quantity undoes this DO's share of the sales-order line. For
                    ' example, a TotalQty of 3 is sent as -3.
                    UpdateSODetail(SalesOrderDetail, data.SalesOrderNo, data.TotalQty * -1, ListSODeletedStatus, ListSOClosedStatus)
                End If

                ' Without a linked SO detail, the first warehouse argument is Nothing. With one,
                ' the SO detail's WarehouseNo is passed alongside the DO's warehouse.
                If SalesOrderDetail Is Nothing Then
                    ' Barang products go through UpdateMasterQty. Paket products update the
                    ' product and warehouse quantity columns directly. Any other product type
                    ' changes no stock in this branch.
                    If Product.ProductTypeNo = EnumProductType.Barang Then
                        UpdateMasterQty(Nothing, data.WarehouseNo, data.ProductNo, data.TotalQty * -1, EnumSource.DeliveryOrder, False, Nothing, Nothing)
                    ElseIf Product.ProductTypeNo = EnumProductType.Paket Then
                        UpdateProductQty(data.ProductNo, 0, 0, data.TotalQty * -1, 0, 0, 0, 0, 0, Nothing, Nothing)
                        UpdateWarehouseItem(data.ProductNo, data.WarehouseNo, 0, 0, data.TotalQty * -1, 0, 0, 0, 0, 0)
                    End If
                Else
                    If Product.ProductTypeNo = EnumProductType.Barang Then
                        UpdateMasterQty(SalesOrderDetail.WarehouseNo, data.WarehouseNo, data.ProductNo, data.TotalQty * -1, EnumSource.DeliveryOrder, False, Nothing, Nothing)
                    ElseIf Product.ProductTypeNo = EnumProductType.Paket Then
                        ' For a Paket with an SO link, the quantity is reversed in one column and
                        ' added back in another. For example, a TotalQty of 2 becomes -2 in the
                        ' fourth argument and +2 in the eighth.
                        UpdateProductQty(data.ProductNo, 0, 0, data.TotalQty * -1, 0, 0, 0, data.TotalQty, 0, Nothing, Nothing)
                        UpdateWarehouseItem(data.ProductNo, data.WarehouseNo, 0, 0, data.TotalQty * -1, 0, 0, 0, 0, data.TotalQty)
                    End If
                End If

                Dim ListDOSN As List(Of DeliveryOrderSN) = SelectTable(Of DeliveryOrderSN)(DbColumns.DeliveryOrderDetailNo & "='" & Replace(data.DeliveryOrderDetailNo, "'", "''") & "'", -1, "")

                For Each i In ListDOSN
                    i.Qty = RoundDecimal(i.Qty, 4)
                    ' Each serial-number quantity is scaled by the detail's ConvertionValue before
                    ' being negated. For example, a Qty of 2 with a ConvertionValue of 12 becomes
                    ' 24, which is sent as -24.
                    Dim QtyInDecimalToBOM As Decimal = RoundDecimal(i.Qty * data.ConvertionValue, 4)
                    If SalesOrderDetail Is Nothing Then
                        UpdateChildQty(Nothing, data.WarehouseNo, i.ProductSerialNumberNo, QtyInDecimalToBOM * -1, EnumSource.DeliveryOrder, False, Nothing, Nothing)
                    Else
                        UpdateChildQty(SalesOrderDetail.WarehouseNo, data.WarehouseNo, i.ProductSerialNumberNo, QtyInDecimalToBOM * -1, EnumSource.DeliveryOrder, False, Nothing, Nothing)
                    End If
                Next

                ' SelectTable may return Nothing, and when it does the combination reversal is
                ' skipped for every detail.
                If Not listDODetailComb Is Nothing Then
                    For Each DODetailComb In listDODetailComb.Where(Function(p) p.DeliveryOrderDetailNo = data.DeliveryOrderDetailNo).ToList

                        ' SalesOrderDetail is read here only when SalesOrderDetailNo is non-empty,
                        ' which is the same condition under which it was loaded above.
                        If Not data.SalesOrderDetailNo Is Nothing AndAlso data.SalesOrderDetailNo <> "" Then
                            ' When the SO and DO warehouses differ, one call reverses the quantity
                            ' on the DO warehouse and a second call applies it on the SO
                            ' warehouse. When they match, a single call carries both values for
                            ' that warehouse.
                            If SalesOrderDetail.WarehouseNo <> data.WarehouseNo Then
                                UpdateCombinationQty(DODetailComb.CombinationNo, data.ProductNo, DODetailComb.Qty, Nothing, Nothing, Nothing, DODetailComb.Qty * -1, Nothing, Nothing, Nothing, data.WarehouseNo, Nothing, Nothing)
                                UpdateCombinationQty(DODetailComb.CombinationNo, data.ProductNo, Nothing, Nothing, DODetailComb.Qty, Nothing, Nothing, Nothing, Nothing, Nothing, SalesOrderDetail.WarehouseNo, Nothing, Nothing)
                            Else
                                UpdateCombinationQty(DODetailComb.CombinationNo, data.ProductNo, DODetailComb.Qty, Nothing, DODetailComb.Qty, Nothing, DODetailComb.Qty * -1, Nothing, Nothing, Nothing, data.WarehouseNo, Nothing, Nothing)
                            End If
                        Else
                            ' With no sales-order link, only the DO warehouse's combination
                            ' quantity is reversed.
                            UpdateCombinationQty(DODetailComb.CombinationNo, data.ProductNo, DODetailComb.Qty, Nothing, Nothing, Nothing, DODetailComb.Qty * -1, Nothing, Nothing, Nothing, data.WarehouseNo, Nothing, Nothing)
                        End If
                    Next
                End If
            Next
            ' This runs after every detail has been processed, so each collected SO is updated
            ' once, whatever number of its lines the DO touched.
            For Each SONo As String In ListSODeletedStatus
                UpdateSOStatus(SelectObject(Of SalesOrder)(DbColumns.SalesOrderNo, SONo, ""), True)
            Next

            ' The child rows are queued by DeliveryOrderNo before the header object, so the
            ' details, serial numbers and combinations are removed along with the header.
            AddDeleteQuery(DbTable.DeliveryOrderDetail, DbColumns.DeliveryOrderNo, EditedDO.DeliveryOrderNo)
            AddDeleteQuery(DbTable.DeliveryOrderSN, DbColumns.DeliveryOrderNo, EditedDO.DeliveryOrderNo)
            AddDeleteQuery(DbTable.DeliveryOrderDetailCombination, DbColumns.DeliveryOrderNo, EditedDO.DeliveryOrderNo)
            AddDeleteTransactionObject(EditedDO)
            ' With IsCommit False, no log entry is written and no Commit is issued, yet the method
            ' still returns True.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedDO.DeliveryOrderNo, EditedDO.DeliveryOrderID, EnumSource.DeliveryOrder, "DO", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.DeliveryOrder, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Bulk-inserts a batch of vouchers and, when present, their categories and products.
    ''' BeginTransaction runs only when IsCommit is True, while Commit is called on both paths.
    ''' </summary>
    Public Function SaveFastVoucher(ByVal NewVoucher As List(Of VoucherInherit), ByVal VoucherCategories As List(Of VoucherCategory), ByVal VoucherProducts As List(Of VoucherProduct), ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
            End If
            ' NewVoucher must not be Nothing: calling ToArray on Nothing throws, which leads to
            ' the rollback and a False result.
            BulkInsertObject(NewVoucher.ToArray)
            If Not VoucherCategories Is Nothing AndAlso VoucherCategories.Count > 0 Then
                BulkInsertObject(VoucherCategories.ToArray)
            End If
            If Not VoucherProducts Is Nothing AndAlso VoucherProducts.Count > 0 Then
                BulkInsertObject(VoucherProducts.ToArray)
            End If
            ExecuteTempQuery("", Nothing)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.DatabaseError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes a voucher and its category, product and branch rows. When IsCommit is True, a used,
    ''' referenced or already-redeemed voucher is refused first.
    ''' </summary>
    Public Function DeleteVoucher(ByVal EditedVoucher As Voucher, ByRef OldObject As System.Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Dim LoginUser As User = Nothing
        If IsCommit Then
            If EditedVoucher.IsUsed = True Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.AccountStatementBalance, "Voucher " & EditedVoucher.VoucherID & " tidak bisa dihapus karena Sudah Digunakan", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' A RefNo that is only whitespace counts as empty because of Trim, so it does not
            ' block the delete.
            If Not EditedVoucher.RefNo Is Nothing AndAlso EditedVoucher.RefNo.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.AccountStatementBalance, "Voucher " & EditedVoucher.VoucherID & " tidak bisa dihapus karena Sudah Digunakan", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            Dim CountData As Double = 0
            CountData = SelectRecord("COUNT", DbTable.FreeVoucher & _NOLOCK, DbColumns.VoucherNo, DbColumns.VoucherNo, EditedVoucher.VoucherNo)
            If CountData > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.AccountStatementBalance, "Voucher " & EditedVoucher.VoucherID & " tidak bisa dihapus karena Terdapat di Free Voucher ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' Any VoucherHistories row for the voucher blocks the delete. This check calls
            ' RollBack before the method has called BeginTransaction.
            CountData = SelectRecord("COUNT", DbTable.VoucherHistories, DbColumns.VoucherNo, DbColumns.VoucherNo, EditedVoucher.VoucherNo)
            If CountData > 0 Then
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.AccountStatementBalance, "Jumlah vocher yang digunakan sudah melebihi batas maksimum pemakaian voucher yang dibuat", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            ' LoginUser is Nothing when passed, and the check runs only after all the usage guards
            ' have passed.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Voucher, LoginUser) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' VoucherNo is converted with ToString for the lookup, while the deletes and InsertLog
            ' below use it directly.
            OldObject = GetOldObjectXML(EditedVoucher.VoucherNo.ToString, EnumSource.POSVoucher)
            ' The child tables keyed by VoucherNo are queued before the voucher object itself.
            AddDeleteQuery(DbTable.VoucherCategory, DbColumns.VoucherNo, EditedVoucher.VoucherNo)
            AddDeleteQuery(DbTable.VoucherProduct, DbColumns.VoucherNo, EditedVoucher.VoucherNo)
            AddDeleteQuery(DbTable.VoucherBranch, DbColumns.VoucherNo, EditedVoucher.VoucherNo)

            AddDeleteTransactionObject(EditedVoucher)
            ' The queue is executed before the log entry is written and before Commit, so a
            ' failure here rolls back without any log row.
            ExecuteTempQuery("", Nothing)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedVoucher.VoucherNo, EditedVoucher.VoucherID, EnumSource.POSVoucher, "Voucher", , OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.DatabaseDeleteError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Saves a voucher with its categories, products and branches. The log entry is written first,
    ''' as an Insert when IsCommit is True and as an Update otherwise.
    ''' </summary>
    Public Function SaveVoucher(ByVal NewVoucher As Voucher, ByVal VoucherCategoies As List(Of VoucherCategory), ByVal VoucherProducts As List(Of VoucherProduct), ByVal VoucherBranch As List(Of VoucherBranch), ByRef OldObject As System.Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewVoucher.VoucherNo, NewVoucher.VoucherID, EnumSource.POSVoucher, "Voucher", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewVoucher.VoucherNo, NewVoucher.VoucherID, EnumSource.POSVoucher, "Voucher", , OldObject)
            End If
            ' The usage check runs only when MaxUsage is positive, so a MaxUsage of zero or below
            ' skips it.
            If NewVoucher.MaxUsage > 0 Then
                Dim TotalUsage As Double = SelectRecord("COUNT", DbTable.VoucherHistories, DbColumns.VoucherNo, DbColumns.VoucherNo, NewVoucher.VoucherNo)
                ' The stored TotalUsage is refreshed from the history count. For example, with
                ' MaxUsage 5, a count of 6 rolls back with an error, while a count of 5 is saved
                ' as TotalUsage 5.
                If TotalUsage > NewVoucher.MaxUsage Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.DatabaseError, "Jumlah voucher yang digunakan sudah melebihi batas maksimum pemakaian voucher yang dibuat", ErrorInfo.ErrorType.Critical))
                    Return False
                Else
                    NewVoucher.TotalUsage = TotalUsage
                End If
            End If
            ' The header is queued before the bulk inserts of its child rows. Empty or Nothing
            ' lists are skipped.
            AddInsertTransactionObject(NewVoucher)
            If Not VoucherCategoies Is Nothing AndAlso VoucherCategoies.Count > 0 Then
                BulkInsertObject(VoucherCategoies.ToArray)
            End If
            If Not VoucherProducts Is Nothing AndAlso VoucherProducts.Count > 0 Then
                BulkInsertObject(VoucherProducts.ToArray)
            End If
            If Not VoucherBranch Is Nothing AndAlso VoucherBranch.Count > 0 Then
                BulkInsertObject(VoucherBranch.ToArray)
            End If
            ExecuteTempQuery("", Nothing)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.DatabaseError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Logs an Insert when IsCommit is True and an Update otherwise, queues the printer as an
    ''' insert object, and commits. The log call passes no ID argument.
    ''' </summary>
    Public Function SavePrinter(ByVal NewPrinter As Printer, ByRef OldObject As System.Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewPrinter.PrinterNo, , EnumSource.Printer, "Printer", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewPrinter.PrinterNo, , EnumSource.Printer, "Printer", , OldObject)
            End If
            AddInsertTransactionObject(NewPrinter)

            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.DatabaseError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes a printer. When IsCommit is True, it first refuses if any Category row has this
    ''' printer's number in its PrinterNo column.
    ''' </summary>
    Public Function DeletePrinter(ByVal EditedPrinter As Printer, ByRef OldObject As System.Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
            Dim CountData As Double = 0
            CountData = SelectRecord("COUNT", DbTable.Category & _NOLOCK, DbColumns.CategoryNo, DbColumns.PrinterNo, EditedPrinter.PrinterNo)
            If CountData > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.AccountStatementBalance, "Printer " & EditedPrinter.PrinterNo & " tidak bisa dihapus karena Terdapat di Category ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedPrinter.PrinterNo.ToString, EnumSource.Printer)
            AddDeleteTransactionObject(EditedPrinter)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedPrinter.PrinterNo, , EnumSource.Printer, "Printer", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.DatabaseError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same log, queue and commit sequence as SavePrinter, here for a prize logged
    ''' under the label "Hadiah".
    ''' </summary>
    Public Function SavePrize(ByVal NewPrize As Prize, ByRef OldObject As System.Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewPrize.PrizeNo, , EnumSource.Prize, "Hadiah", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewPrize.PrizeNo, , EnumSource.Prize, "Hadiah", , OldObject)
            End If
            AddInsertTransactionObject(NewPrize)

            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.DatabaseError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Follows the same log, queue and commit sequence for a lottery schedule, keyed by its No
    ''' property.
    ''' </summary>
    Public Function SaveLotterySchedule(ByVal NewLotterySchedule As LotterySchedule, ByRef Oldobject As System.Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewLotterySchedule.No, , EnumSource.LotterySchedule, "Undian", , Oldobject)
            Else
                InsertLog(EnumActionType.Update, NewLotterySchedule.No, , EnumSource.LotterySchedule, "Undian", , Oldobject)
            End If
            AddInsertTransactionObject(NewLotterySchedule)

            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.DatabaseError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Deletes a prize after checking delete authorization and the LotteryWinner rows that refer to
    ''' it.
    ''' </summary>
    Public Function DeletePrize(ByVal EditedPrize As Prize, ByRef OldObject As System.Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Dim LoginUser As User = Nothing
        If IsCommit Then
            Dim CountData As Double = 0
            CountData = SelectRecord("COUNT", DbTable.LotteryWinner & _NOLOCK, DbColumns.PrizeNo, DbColumns.PrizeNo, EditedPrize.PrizeNo)
            ' A prize that has been won returns False here without calling OnErrorOccured, so the
            ' caller gets no message from this method.
            If CountData > 0 Then
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.Hadiah, LoginUser) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedPrize.PrizeNo.ToString, EnumSource.Prize)
            AddDeleteTransactionObject(EditedPrize)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedPrize.PrizeNo, , EnumSource.Prize, "Hadiah", , OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.DatabaseDeleteError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Deletes a lottery schedule. When IsCommit is True, it first refuses if any Lottery row
    ''' refers to the schedule, and then checks delete authorization.
    ''' </summary>
    Public Function DeleteLotterySchedule(ByVal EditedLotterySchedule As LotterySchedule, ByRef OldObject As System.Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Dim LoginUser As User = Nothing
        If IsCommit Then
            Dim CountData As Double = 0
            CountData = SelectRecord("COUNT", DbTable.Lottery & _NOLOCK, DbColumns.LotteryScheduleNo, DbColumns.LotteryScheduleNo, EditedLotterySchedule.No)
            If CountData > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.AccountStatementBalance, "Jadwal Undian " & EditedLotterySchedule.No & " tidak bisa dihapus karena terdapat di menu Undian", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.JadwalUndian, LoginUser) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedLotterySchedule.No.ToString, EnumSource.LotterySchedule)
            AddDeleteTransactionObject(EditedLotterySchedule)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedLotterySchedule.No, , EnumSource.LotterySchedule, "Undian", , OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.DatabaseDeleteError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Logs, queues the sales-voucher header and bulk-inserts its details in one transaction. A
    ''' Nothing detail list throws at ToArray and ends in the catch block.
    ''' </summary>
    Public Function SaveSalesVoucher(ByVal NewSalesVoucher As SalesVoucher, ByVal NewSalesVoucherDetail As List(Of SalesVoucherDetail), ByRef OldObject As System.Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewSalesVoucher.SalesVoucherNo, NewSalesVoucher.SalesVoucherID, EnumSource.SalesVoucher, "Sales Vourcher", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewSalesVoucher.SalesVoucherNo, NewSalesVoucher.SalesVoucherID, EnumSource.SalesVoucher, "Sales Vourcher", , OldObject)
            End If
            AddInsertTransactionObject(NewSalesVoucher)
            ' The detail list is inserted even when it is empty, unlike the Count guards used by
            ' the voucher saves above.
            BulkInsertObject(NewSalesVoucherDetail.ToArray)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Sender.DatabaseError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try

    End Function
End Class
End Namespace
