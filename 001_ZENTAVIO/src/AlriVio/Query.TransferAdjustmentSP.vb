' Saves and deletes warehouse transfers and saves stock adjustments, each ending in a stored
' procedure call keyed by the document number. Each save first logs the action and normalizes
' every detail line: quantities are rounded to four decimals, and the unit and conversion value
' are resolved against product master data fetched once in a batch. Serial-number and combination
' child rows are then gathered per detail, and all rows are bulk inserted. A posting routine runs
' next, then the stored procedure, then the commit. Failures roll back, raise OnErrorOccured with
' a numeric code and return False.
Imports System.Data.SqlClient
Imports System.Data.Common
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.Security
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports System.Transactions
Imports IxroRel.AdoNetOOP.DBConfig

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
    ''' <summary>
    ''' Returns True only after the stored procedure and Commit succeed. IsCommit picks the log
    ''' action, Insert when true and Update when false. It also decides whether a transaction is
    ''' opened here. If an exception reaches the Catch, the function ends without a Return, so VB
    ''' yields the Boolean default False.
    ''' </summary>
    Public Function SaveWarehouseTransferWithSP(ByVal NewWarehouseTransfer As WarehouseTransfer, _
                                                ByVal WarehouseTransferDetail As List(Of WarehouseTransferDetail), _
                                                ByVal ProductSN As List(Of ProductSerialNumberInherit), _
                                                ByVal Combinations As List(Of WarehouseTransferDetailCombination), _
                                                ByRef OldObject As XElement, ByVal IsCommit As Boolean) _
                                                As Boolean
        If IsCommit Then
        End If
        ' Both warehouse numbers pass through ToUpper, so "gd01" and "GD01" count as the same
        ' warehouse. This check runs before any transaction or log, so a rejection leaves nothing
        ' to roll back.
        If NewWarehouseTransfer.FromWarehouseNo.ToUpper = NewWarehouseTransfer.ToWarehouseNo.ToUpper Then
            OnErrorOccured(Me, New ErrorInfo(1, NewWarehouseTransfer.WarehouseTransferID & " tidak bisa disimpan karena mutasi tidak bisa dilakukan di gudang yang sama", ErrorInfo.ErrorType.Critical))
            Return False
        End If
        Try
            If IsCommit Then
                ' The transaction opens only when IsCommit is true. Otherwise no transaction is
                ' started in this method.
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewWarehouseTransfer.WarehouseTransferNo, NewWarehouseTransfer.WarehouseTransferID, EnumSource.WareHouseTransfer, "Mutasi", , OldObject)
            Else 'kalo save transaksi Penjualan dari modul lain, berarti action log bkan insert tapi update
                InsertLog(EnumActionType.Update, NewWarehouseTransfer.WarehouseTransferNo, NewWarehouseTransfer.WarehouseTransferID, EnumSource.WareHouseTransfer, "Mutasi", , OldObject)
            End If

            ' The header is queued with AddInsertTransactionObject, while details and child rows
            ' go through BulkInsertObject after the loop.
            AddInsertTransactionObject(NewWarehouseTransfer)
            Dim SN As New List(Of WarehouseTransferSN)
            Dim Combination As New List(Of WarehouseTransferDetailCombination)
            ' Product numbers from every detail are gathered so products and their alternate units
            ' are each fetched in one batch rather than per line. The array is cleared once both
            ' lookups are done.
            Dim ProductArr() = (From c In WarehouseTransferDetail Select c.ProductNo).ToArray
            Dim Products = SelectProductsFromSource(ProductArr)
            Dim ProductUnits = SelectProductsUnitFromSource(ProductArr)
            ProductArr = Nothing
            For i = 0 To WarehouseTransferDetail.Count - 1
                ' Qty is rounded first so TotalQty further down is derived from the stored
                ' four-decimal value.
                WarehouseTransferDetail(i).Qty = RoundDecimal(WarehouseTransferDetail(i).Qty, 4)
                ' The first product row with the same ProductNo is used, and Product stays Nothing
                ' when none matches.
                Dim ProductTemp = (From c In Products Where c.ProductNo = WarehouseTransferDetail(i).ProductNo)
                Dim Product As Product = Nothing
                If ProductTemp IsNot Nothing AndAlso ProductTemp.Count > 0 Then
                    Product = ProductTemp(0)
                End If
                Dim ProductUnitTemp = (From c In ProductUnits Where c.ProductNo = WarehouseTransferDetail(i).ProductNo).ToList
                ' Blank unit: the detail takes the product's base unit with conversion 1. A unit
                ' equal to the base unit, ignoring case, keeps its name with conversion 1. Any
                ' other name is looked up in the product's unit rows, and if none matches, the
                ' detail falls back to the base unit with conversion 1. Example: base "PCS",
                ' detail "BOX", and a BOX unit row with conversion 12 gives ConvertionValue 12.
                If WarehouseTransferDetail(i).UnitName.Trim = "" Then
                    WarehouseTransferDetail(i).UnitName = Product.Unit
                    WarehouseTransferDetail(i).ConvertionValue = 1
                Else
                    If WarehouseTransferDetail(i).UnitName.ToUpper = Product.Unit.ToUpper Then
                        WarehouseTransferDetail(i).ConvertionValue = 1
                    Else
                        ' The UnitName comparison here is case-sensitive, unlike the base-unit
                        ' check above. The ProductNo filter repeats the one already applied to
                        ' ProductUnitTemp.
                        Dim ProductUnit = (From c In ProductUnitTemp Where c.ProductNo = WarehouseTransferDetail(i).ProductNo _
                                                                                     AndAlso c.UnitName = WarehouseTransferDetail(i).UnitName)
                        If ProductUnit.Count > 0 Then
                            WarehouseTransferDetail(i).ConvertionValue = ProductUnit.ToList(0).ConvertionValue
                        Else
                            WarehouseTransferDetail(i).UnitName = Product.Unit
                            WarehouseTransferDetail(i).ConvertionValue = 1
                        End If
                    End If
                End If
                If ProductSN IsNot Nothing Then
                    Dim detailno = 1
                    ' Serial entries belong to this detail when their DetailNo equals its
                    ' WarehouseTransferDetailNo, so callers must number both consistently.
                    Dim ProductSNList = (From c In ProductSN Where c.DetailNo = WarehouseTransferDetail(i).WarehouseTransferDetailNo).ToList
                    For j = 0 To ProductSNList.Count - 1
                        Dim m = ProductSNList(j)
                        ' Every quantity field on the caller's serial objects is rounded in place,
                        ' so the passed list is modified.
                        m.Qty = RoundDecimal(m.Qty, 4)
                        m.QtyDO = RoundDecimal(m.QtyDO, 4)
                        m.QtyPO = RoundDecimal(m.QtyPO, 4)
                        m.QtyReceived = RoundDecimal(m.QtyReceived, 4)
                        m.QtyRI = RoundDecimal(m.QtyRI, 4)
                        m.QtyShipped = RoundDecimal(m.QtyShipped, 4)
                        m.QtySO = RoundDecimal(m.QtySO, 4)
                        m.QtyTransfer = RoundDecimal(m.QtyTransfer, 4)
                        Dim SSN As New WarehouseTransferSN
                        SSN.WarehouseTransferNo = NewWarehouseTransfer.WarehouseTransferNo
                        SSN.WarehouseTransferDetailNo = WarehouseTransferDetail(i).WarehouseTransferDetailNo
                        SSN.ProductSerialNumberNo = m.ProductSerialNumberNo
                        ' The serial row keeps the quantity as entered in the detail's unit and is
                        ' not multiplied by ConvertionValue.
                        SSN.Qty = m.Qty
                        Dim QtySN = RoundDecimal(m.Qty * WarehouseTransferDetail(i).ConvertionValue, 4)
                        SN.Add(SSN)
                    Next
                End If
                If Combinations IsNot Nothing Then
                    ' Matching combination objects are reused, not copied. They get Qty rounded
                    ' and the header's transfer number stamped before being queued.
                    Dim CombinationsTemp = (From c In Combinations Where c.WarehouseTransferDetailNo = WarehouseTransferDetail(i).WarehouseTransferDetailNo).ToList
                    For j = 0 To CombinationsTemp.Count - 1
                        Dim m = CombinationsTemp(j)
                        m.Qty = RoundDecimal(m.Qty, 4)
                        m.WarehouseTransferNo = NewWarehouseTransfer.WarehouseTransferNo
                        Combination.Add(m)
                    Next
                End If
                ' Example: Qty 2.5 in BOX with conversion 12 gives TotalQty 30.
                WarehouseTransferDetail(i).TotalQty = RoundDecimal(WarehouseTransferDetail(i).Qty * WarehouseTransferDetail(i).ConvertionValue, 4)
            Next
            ' Each bulk insert is skipped for an empty list. Details are written first, then
            ' serial rows, then combination rows.
            If WarehouseTransferDetail IsNot Nothing AndAlso WarehouseTransferDetail.Count > 0 Then
                BulkInsertObject(WarehouseTransferDetail.ToArray)
            End If
            If SN IsNot Nothing AndAlso SN.Count > 0 Then
                BulkInsertObject(SN.ToArray)
            End If
            If Combination IsNot Nothing AndAlso Combination.Count > 0 Then
                BulkInsertObject(Combination.ToArray)
            End If
            Dim param As New List(Of DbParameter)
            Dim p As New SqlParameter("@WareHouseTransferNo", NewWarehouseTransfer.WarehouseTransferNo)
            param.Add(p)
            ' The same posting routine is called with 1 here and with -1 in the delete method, in
            ' both cases before the stored procedure runs.
            PostWarehouseTransfer(NewWarehouseTransfer.WarehouseTransferNo, 1)
            ' The procedure receives only the transfer number, so any row data it needs comes from
            ' the tables written above.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveWarehouseTransferWithSP, param.ToArray, True)
            Commit()
            Return True

        Catch ex As Exception
            ' Any failure in the block rolls back and reports code 45 with the exception text.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(45, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' When IsCommit is true, delete authorization for the Mutasi module is checked first. A denial
    ''' returns False before any database work. A transaction is always opened here. The stored
    ''' record is captured as XML into the ByRef OldObject, so the caller receives the snapshot.
    ''' Posting runs with -1, then the delete procedure. Logging and commit happen only when
    ''' IsCommit is true, and errors report code 46.
    ''' </summary>
    Public Function DeleteWarehouseTransferWithSP(ByVal EditedWarehouseTransfer As WarehouseTransfer, _
                                                  ByRef OldObject As XElement, _
                                                  ByVal IsCommit As Boolean) As Boolean
        Dim User As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Mutasi, User) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The snapshot is taken before posting and deletion so it reflects the record as it
            ' was. It is also what the Delete log entry stores.
            OldObject = GetOldObjectXML(EditedWarehouseTransfer.WarehouseTransferNo, EnumSource.WareHouseTransfer)
            Dim param As New List(Of DbParameter)
            Dim p As New SqlParameter("@WareHouseTransferNo", EditedWarehouseTransfer.WarehouseTransferNo)
            param.Add(p)
            PostWarehouseTransfer(EditedWarehouseTransfer.WarehouseTransferNo, -1)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteWarehouseTransferWithSP, param.ToArray, True)
            ' With IsCommit false, neither the log entry nor the commit happens here, and the
            ' transaction is left open for the caller.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedWarehouseTransfer.WarehouseTransferNo, EditedWarehouseTransfer.WarehouseTransferID, EnumSource.WareHouseTransfer, "Mutasi", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(46, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a positive or negative adjustment. Lines are normalized with the same unit rules as
    ''' transfers and priced into a header total. For negative adjustments only, stock is checked at
    ''' product, serial and combination level. Unknown serial IDs get new ProductSerialNumber rows.
    ''' Header, details, serials, combinations and vouchers are inserted, then PostAdjustment fills
    ''' mResult and the stored procedure runs. CreateLog only matters when IsCommit is true, since
    ''' the other branch always logs an Update.
    ''' </summary>
    Public Function SaveAdjustmentWithSP(ByVal NewAdj As Adjustment, _
                                         ByVal AdjustmentDetails As List(Of AdjustmentDetail), _
                                         ByVal AdjustmentSN As List(Of ProductSerialNumberInherit), _
                                         ByVal AdjustmentVoucher As List(Of VoucherInherit), _
                                         ByRef mResult As List(Of RefProcess), _
                                         ByVal Combinations As List(Of AdjustmentDetailCombination), _
                                         ByRef OldObject As XElement, _
                                         ByVal IsCommit As Boolean, Optional ByVal CommitSave As Boolean = True, Optional ByVal CreateLog As Boolean = True) As Boolean
        If IsCommit Then
        End If
        Try
            Dim COGSPerProducts As List(Of COGSAverage) = Nothing
            Dim FIFOPerProducts As List(Of COGSFIFO) = Nothing
            Dim SNHistories As List(Of SNHistory) = Nothing
            ' Unlike the transfer methods, BeginTransaction is called here without an isolation
            ' level.
            If IsCommit Then
                BeginTransaction()
                If CreateLog Then
                    ' The log source is AdjPlus or AdjMin depending on IsPositive.
                    If NewAdj.IsPositive Then
                        InsertLog(EnumActionType.Insert, NewAdj.AdjustmentNo, NewAdj.AdjustmentID, EnumSource.AdjPlus, "Penyesuaian", , OldObject)
                    Else
                        InsertLog(EnumActionType.Insert, NewAdj.AdjustmentNo, NewAdj.AdjustmentID, EnumSource.AdjMin, "Penyesuaian", , OldObject)
                    End If
                End If
            Else 'kalo save transaksi lain, berarti action log bkan insert tapi update
                If NewAdj.IsPositive Then
                    InsertLog(EnumActionType.Update, NewAdj.AdjustmentNo, NewAdj.AdjustmentID, EnumSource.AdjPlus, "Penyesuaian", , OldObject)
                Else
                    InsertLog(EnumActionType.Update, NewAdj.AdjustmentNo, NewAdj.AdjustmentID, EnumSource.AdjMin, "Penyesuaian", , OldObject)
                End If
            End If
            Dim GroupIDs As New List(Of String)
            Dim i As Integer = 1
            Dim j As Integer = 1


            Dim CID As Long = GenerateCOGSNo()
            Dim AH As New List(Of AccountHistory)

            ' GenerateNo returns a prefixed key. The prefix is stripped and the rest converted to
            ' Integer, so the next free serial number is read only once. New serials in this call
            ' take consecutive values from it. Example: a result ending in "00000042" gives 42,
            ' and two new serials become 42 and 43.
            Dim SerialNoInt As Integer = GenerateNo(DbTable.ProductSerialNumber, DbColumns.ProductSerialNumberNo, PrimaryColumns.StrProductSerialNo, 10).Replace(PrimaryColumns.StrProductSerialNo, "")
            Dim TotalPrice As Decimal = 0

            Dim COGSAvgs As New List(Of COGSAverage), COGSFIFOs As New List(Of COGSFIFO)
            Dim AdjustmentSNs As New List(Of AdjustmentSN)
            Dim CombinationList As New List(Of AdjustmentDetailCombination)
            Dim ProductArr = (From c In AdjustmentDetails Select c.ProductNo).ToArray
            Dim Products = SelectProductsFromSource(ProductArr)
            Dim ProductUnits = SelectProductsUnitFromSource(ProductArr)
            ProductArr = Nothing
            For y = 0 To AdjustmentDetails.Count - 1
                Dim det = AdjustmentDetails(y)
                Dim Product = (From q In Products Where q.ProductNo = det.ProductNo).FirstOrDefault
                Dim ProductUnitTemp = (From d In ProductUnits Where d.ProductNo = det.ProductNo).ToList
                ' Same blank, base-unit and alternate-unit resolution as in the transfer save.
                If det.UnitName.Trim = "" Then
                    det.UnitName = Product.Unit
                    det.ConvertionValue = 1
                Else
                    If det.UnitName.ToUpper = Product.Unit.ToUpper Then
                        det.ConvertionValue = 1
                    Else
                        Dim ProductUnit = (From d In ProductUnitTemp Where d.ProductNo = det.ProductNo _
                                                                                     AndAlso d.UnitName = det.UnitName)
                        If ProductUnit.Count > 0 Then
                            det.ConvertionValue = ProductUnit.ToList(0).ConvertionValue
                        Else
                            det.UnitName = Product.Unit
                            det.ConvertionValue = 1
                        End If
                    End If
                End If
                det.Qty = RoundDecimal(det.Qty, 4)
                det.TotalQty = det.ConvertionValue * det.Qty
                det.TotalQty = RoundDecimal(det.TotalQty, 4)

                '*************start pengecekan minus
                Dim Qty As Decimal = (From d In AdjustmentDetails Where d.ConvertionValue = det.ConvertionValue AndAlso d.UnitName = det.UnitName AndAlso d.ProductNo = det.ProductNo).Sum(Function(x) x.Qty)
                Qty = RoundDecimal(Qty, 4)
                ' Positive adjustments skip the stock check. A failed check on a negative
                ' adjustment rolls back, reports and returns False before the header or details
                ' are queued.
                If NewAdj.IsPositive Then
                ElseIf Not PassQtyMinus(Product, Qty) Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(1, "Penyesuaian No " & NewAdj.AdjustmentID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
                '*************end pengecekan minus

                det.InventoryAccountNo = Product.InventoryAccountNo
                ' Total uses Qty in the entered unit, not TotalQty. Example: Qty 3 at price 1500.5
                ' gives 4501.5.
                det.Price = RoundDecimal(det.Price, 4)
                det.Total = RoundDecimal(det.Qty * det.Price, 4)
                ' The running sum is re-rounded after each line and becomes NewAdj.Total.
                TotalPrice += det.Total
                TotalPrice = RoundDecimal(TotalPrice, 4)

                '*** NEW SERIAL NUMBER
                If AdjustmentSN IsNot Nothing Then
                    j = 1
                    ' Serial entries are matched to this line by DetailNo against
                    ' AdjustmentDetailNo.
                    Dim AdjSN = (From c In AdjustmentSN Where c.DetailNo = det.AdjustmentDetailNo).ToList
                    For y2 = 0 To AdjSN.Count - 1
                        Dim m2 = AdjSN(y2)
                        m2.Qty = RoundDecimal(m2.Qty, 4)
                        Dim SSN As New AdjustmentSN
                        SSN.AdjustmentDetailNo = det.AdjustmentDetailNo
                        SSN.AdjustmentNo = det.AdjustmentNo
                        SSN.Qty = m2.Qty
                        Dim QtySN = RoundDecimal(m2.Qty * det.ConvertionValue, 4)
                        ' The serial is looked up by its ProductSerialNumberID. An existing one is
                        ' reused by key, and a missing one is created below.
                        Dim PSN = SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, m2.ProductSerialNumberID, "")
                        If PSN IsNot Nothing Then
                            SSN.ProductSerialNumberNo = PSN.ProductSerialNumberNo
                            If Not NewAdj.IsPositive Then
                                ' The checked quantity sums all serial entries with this ID across
                                ' the whole list, so one serial spread over several lines is
                                ' tested on its total.
                                Dim QtySNTemp = (From d In AdjustmentSN Where d.ProductSerialNumberID = m2.ProductSerialNumberID).Sum(Function(x) x.Qty)
                                QtySNTemp = RoundDecimal(QtySNTemp, 4)
                                If Not PassQtyMinus(PSN, QtySNTemp) Then
                                    RollBack()
                                    OnErrorOccured(Me, New ErrorInfo(1, "Penyesuaian No " & NewAdj.AdjustmentID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                                    Return False
                                End If
                            End If
                            ' An existing serial registered to a different product is reassigned
                            ' to this line's product and queued for update.
                            If PSN.ProductNo <> Product.ProductNo Then
                                PSN.ProductNo = Product.ProductNo
                                AddUpdateTransactionObject(PSN)
                            End If
                        Else
                            Dim NewPSN As New ProductSerialNumber
                            ' The new key is the serial prefix plus an eight-digit counter. The
                            ' serial starts with Qty 0 and RefNo set to the adjustment number. Its
                            ' ProductNo comes from the serial entry, not from the detail.
                            NewPSN.ProductSerialNumberNo = PrimaryColumns.StrProductSerialNo & SerialNoInt.ToString("00000000")
                            NewPSN.Qty = 0
                            NewPSN.ExpiredDate = m2.ExpiredDate
                            NewPSN.ProductNo = m2.ProductNo
                            NewPSN.ProductSerialNumberID = m2.ProductSerialNumberID
                            NewPSN.RefNo = NewAdj.AdjustmentNo
                            ' The caller's serial entry also receives the new key and RefNo.
                            m2.ProductSerialNumberNo = NewPSN.ProductSerialNumberNo
                            m2.RefNo = NewAdj.AdjustmentNo
                            SSN.ProductSerialNumberNo = NewPSN.ProductSerialNumberNo
                            AddInsertTransactionObject(NewPSN)
                            ' Advancing the local counter gives the next new serial in this call a
                            ' distinct key.
                            SerialNoInt += 1
                        End If
                        AdjustmentSNs.Add(SSN)
                    Next
                End If
                If Combinations IsNot Nothing Then
                    Dim CombinationsTemp = (From c In Combinations Where c.AdjustmentDetailNo = det.AdjustmentDetailNo).ToList
                    For j2 = 0 To CombinationsTemp.Count - 1
                        Dim m = CombinationsTemp(j2)
                        m.Qty = RoundDecimal(m.Qty, 4)
                        m.AdjustmentNo = NewAdj.AdjustmentNo
                        If Not NewAdj.IsPositive Then
                            ' For negative adjustments, the stock check uses the summed Qty of
                            ' every combination entry sharing this CombinationNo across all lines.
                            Dim QtyTemp = (From c In Combinations Where c.CombinationNo = m.CombinationNo).Sum(Function(x) x.Qty)
                            QtyTemp = RoundDecimal(QtyTemp, 4)
                            If Not PassQtyMinus(m.CombinationNo, QtyTemp) Then
                                RollBack()
                                OnErrorOccured(Me, New ErrorInfo(1, "Penyesuaian No " & NewAdj.AdjustmentID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                                Return False
                            End If
                        End If
                        CombinationList.Add(m)
                    Next
                End If
            Next
            ' The header is queued only after all lines pass their checks, with the total covering
            ' every line.
            NewAdj.Total = TotalPrice
            AddInsertTransactionObject(NewAdj)
            If AdjustmentDetails IsNot Nothing AndAlso AdjustmentDetails.Count > 0 Then
                BulkInsertObject(AdjustmentDetails.ToArray)
            End If
            If AdjustmentSNs IsNot Nothing AndAlso AdjustmentSNs.Count > 0 Then
                BulkInsertObject(AdjustmentSNs.ToArray)
            End If
            If CombinationList IsNot Nothing AndAlso CombinationList.Count > 0 Then
                BulkInsertObject(CombinationList.ToArray)
            End If
            ' Each voucher becomes an AdjustmentDetailVoucher row linked by DetailNo. A Nothing
            ' list inserts nothing.
            If AdjustmentVoucher IsNot Nothing Then InsertRows((From V In AdjustmentVoucher Select New AdjustmentDetailVoucher With {.AdjustmentDetailNo = V.DetailNo, .VoucherNo = V.VoucherNo, .AdjustmentNo = NewAdj.AdjustmentNo}).ToList)
            ' Posting runs with 1 before the stored procedure and returns its results through the
            ' ByRef mResult.
            PostAdjustment(NewAdj.AdjustmentNo, 1, mResult)
            Dim param As New List(Of DbParameter)
            Dim p As New SqlParameter("@AdjNo", NewAdj.AdjustmentNo)
            param.Add(p)
            ' The class-level QuickCalc value is passed alongside the adjustment number.
            p = New SqlParameter("@QuickCalc", QuickCalc)
            param.Add(p)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveAdjustmentWithSP, param.ToArray, True)
            ' With CommitSave false, the transaction stays open even when this call began it, so a
            ' caller can commit later.
            If CommitSave Then Commit()
            Return True
        Catch ex As Exception
            ' Any failure rolls back and reports code 59, and the function then yields False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(59, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
End Class
End Namespace
