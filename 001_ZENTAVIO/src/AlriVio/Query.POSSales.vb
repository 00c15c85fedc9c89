' Deletes a POS sale and saves one, along with everything tied to it: lines, serial numbers,
' combinations, tables, split payments, guest, vouchers, free vouchers, point histories and
' cost-of-goods entries. DeletePOSSales puts back the sale's stock, voucher, table and point
' effects and queues deletes of its rows. SavePOSSales inserts a sale and applies those effects
' again. With IsCommit False, the delete begins a local transaction it does not commit and the
' save begins none but commits, so calling delete then save in that order runs as one transaction.
' Voucher-side work in the delete can go to a second Query passed as ServerSQL, which holds its
' own serializable transaction.
Imports IxroRel.AdoNetOOP
Imports CalcEngine
Imports System.Math
Imports System.Web.Script.Serialization
Imports System.Xml.Linq
Imports ZENTAVIO.AlriVio.PrintLabel
Imports Newtonsoft.Json


Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


#Region "Selection"
#Region "Delete"

#Region "POS"
    ''' <summary>
    ''' UpdatedDet is read only to decide which lines keep their cost entries when not committing.
    ''' mResult is passed through to the cost-reversal calls, and OldObject receives the sale's XML
    ''' snapshot for the log. Every failure is reported through OnErrorOccured and returns False
    ''' after undoing both transactions; True means the deletes are queued, and committed only when
    ''' IsCommit is set.
    ''' </summary>
    Public Function DeletePOSSales(ByVal EditedPOSSales As POSSales, ByVal UpdatedDet As List(Of POSSalesDetailInherit), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, ByVal IsCommit As Boolean, Optional ByVal ServerSQL As Query = Nothing) As Boolean
        Dim CurrentUser As User = Nothing
        ' Authorization is checked only for a committing delete, so the delete run with IsCommit
        ' False goes ahead without it.
        If IsCommit AndAlso Not CheckDeleteAuthorization(ModuleItemTypes.POSSales, CurrentUser) Then
            Return False
        End If

        ' Becomes True once ServerSQL's serializable transaction has begun. Each ServerSQL step
        ' begins it on first use, and every error path reads it to choose between rolling
        ' ServerSQL back and only closing it.
        Dim SqlTransaction As Boolean = False

        If ServerSQL IsNot Nothing Then
            Try
                ' ServerSQL is opened before the local transaction begins, so when it cannot open
                ' nothing local has started and returning False needs no rollback.
                ServerSQL.Open()
            Catch ex As Exception
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex.Message, ErrorInfo.ErrorType.Critical))
                Return False
            End Try
        End If
        Try
            ' The local transaction begins whatever IsCommit is; only a committing call ends it in
            ' this method.
            BeginTransaction()

            ' The snapshot is read before any row is changed, so the log and the caller see the
            ' sale as it stood.
            OldObject = GetOldObjectXML(EditedPOSSales.SalesNo.ToString, EnumSource.POSSales)
            ' A closed sale has been exported: its journal (PostPOSSales) is taken back with the balances.
            If EditedPOSSales.IsClosed Then DeleteAccountHistory(EditedPOSSales.SalesNo.ToString)

            ' Table and split-payment rows are read now because the deletes queued further down
            ' remove them, and their table numbers and vouchers are still needed to release them.
            Dim POSTable = SelectTable(Of POSTable)(DbColumns.SalesNo & "=" & EditedPOSSales.SalesNo)
            Dim POSMultiPayment = SelectTable(Of POSMultiPayment)(DbColumns.SalesNo & "=" & EditedPOSSales.SalesNo)
            ' The save moves stock, line vouchers and cost only for a non-void sale, so only such
            ' a sale gets them back here; a voided sale goes straight to releasing payment
            ' vouchers, tables and points.
            If EditedPOSSales.POSSalesStatusNo = EnumPOSSalesStatus.NoVoid Then


                ' Serial rows are read once for the whole sale and filtered per line in the loop.
                Dim DetailPOSs = SelectTable(Of POSSalesDetail)(DbColumns.SalesNo & "=" & EditedPOSSales.SalesNo)
                Dim POSSNs = SelectTable(Of POSSN)(DbColumns.SalesNo & "=" & EditedPOSSales.SalesNo)
                'KembalikanStok
                For Each i In DetailPOSs.Select(Function(x)
                                                    ' Each line is copied into an anonymous object, so
                                                    ' rounding TotalQty changes the copy and not the
                                                    ' loaded detail.
                                                    Return New With {.VoucherNo = x.VoucherNo, .WarehouseNo = x.WarehouseNo, .ProductNo = x.ProductNo,
                                                                     .TotalQty = x.TotalQty, .HargaBeli = x.HargaBeli, .SalesDetailNo = x.SalesDetailNo}
                                                End Function).ToList
                    ' Rounding here makes the quantity match the 4-place value the COGS comparison
                    ' with UpdatedDet uses below.
                    i.TotalQty = RoundDecimal(i.TotalQty, 4)

                    Dim LockQuery As String = ""
                    ' The lock hint is used only for UpdateWarehouseAndMaster, the one type that
                    ' also changes the product's quantity and cost, so the product row stays held
                    ' for the rest of the transaction.
                    If EditedPOSSales.UpdatePOSTypeNo = EnumUpdatePOSType.UpdateWarehouseAndMaster Then
                        LockQuery = _XLOCK
                    End If

                    ' A line voucher had its use counted by the save, so its TotalUsage goes down
                    ' by one and IsUsed is cleared.
                    If i.VoucherNo IsNot Nothing Then
                        ' With ServerSQL the voucher change is queued on that connection inside
                        ' its serializable transaction, begun here if nothing earlier began it;
                        ' without it, the change joins the local transaction.
                        If ServerSQL IsNot Nothing Then
                            Try
                                If Not SqlTransaction Then
                                    ServerSQL.BeginTransaction(IsolationLevel.Serializable)
                                    SqlTransaction = True
                                End If

                                ServerSQL.AddIncrementUpdate(DbTable.Voucher, DbColumns.TotalUsage, DbColumns.VoucherNo, i.VoucherNo.Value, -1)
                                ServerSQL.AddUpdateQuery(DbTable.Voucher, DbColumns.IsUsed, DbColumns.VoucherNo, i.VoucherNo.Value, False)

                            Catch ex2 As Exception
                                ' On failure both sides are undone: local rollback first, then
                                ' ServerSQL's transaction if it was begun, otherwise only its
                                ' connection is closed. If ServerSQL's rollback itself fails, that
                                ' error is reported in place of the first one. Every ServerSQL
                                ' step below unwinds the same way.
                                RollBack()
                                If SqlTransaction Then
                                    Try
                                        ServerSQL.RollBack()
                                        ServerSQL.Close()
                                    Catch ex3 As Exception
                                        SqlTransaction = False
                                        OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex3.Message, ErrorInfo.ErrorType.Critical))
                                        Return False
                                    End Try
                                    SqlTransaction = False
                                Else
                                    ServerSQL.Close()
                                End If
                                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex2.Message, ErrorInfo.ErrorType.Critical))
                                Return False
                            End Try
                        Else
                            AddIncrementUpdate(DbTable.Voucher, DbColumns.TotalUsage, DbColumns.VoucherNo, i.VoucherNo.Value, -1)
                            AddUpdateQuery(DbTable.Voucher, DbColumns.IsUsed, DbColumns.VoucherNo, i.VoucherNo.Value, False)
                        End If
                    End If

                    ' A line whose product is no longer found gets no stock, cost or serial change
                    ' back, but its rows are still deleted further down.
                    Dim Product = SelectObject(Of Product)(DbColumns.ProductNo, i.ProductNo, LockQuery)
                    If Product Is Nothing Then
                        Continue For
                    End If
                    If Product.ProductTypeNo = EnumProductType.Inventory Then
                        If EditedPOSSales.UpdatePOSTypeNo = EnumUpdatePOSType.UpdateWarehouse Then
                            ' A positive TotalQty puts stock back, mirroring the -TotalQty the
                            ' save takes out: a line of 3 in warehouse 1 adds 3 to warehouse 1.
                            UpdateWarehouseItem(i.ProductNo, i.WarehouseNo, i.TotalQty)
                        End If

                        If EditedPOSSales.UpdatePOSTypeNo = EnumUpdatePOSType.UpdateWarehouseAndMaster Then
                            UpdateWarehouseItem(i.ProductNo, i.WarehouseNo, i.TotalQty)

                            ' Type UpdateWarehouseAndMaster also returns the quantity to the
                            ' product's own total before its cost is handled.
                            UpdateProductQty(i.ProductNo, i.TotalQty)

                            ' The COGS reversal rule: when committing, every line is reversed.
                            ' Without a commit, every line is reversed when QuickCalc is set.
                            ' Otherwise a line keeps its COGS entry, keyed by its SalesDetailNo,
                            ' only while UpdatedDet holds that number with the same product,
                            ' quantity and warehouse; any other line is reversed, so the save
                            ' costs it again. If UpdatedDet is Nothing, nothing is reversed.
                            If IsCommit Then
                                If Product.ProductTypeNo = EnumProductType.Inventory Then
                                    If _COGSMethod = EnumCOGSMethod.AVG Then
                                        DeleteAvgCogs(i.SalesDetailNo, mResult)
                                    ElseIf _COGSMethod = EnumCOGSMethod.LIFO Or _COGSMethod = EnumCOGSMethod.FIFO Then
                                        DeleteFifoCOGS(i.SalesDetailNo, mResult)
                                    End If
                                End If
                            ElseIf Not IsCommit Then
                                If Product.ProductTypeNo = EnumProductType.Inventory Then
                                    If QuickCalc Then
                                        If _COGSMethod = EnumCOGSMethod.AVG Then
                                            DeleteAvgCogs(i.SalesDetailNo, mResult)
                                        ElseIf _COGSMethod = EnumCOGSMethod.LIFO Or _COGSMethod = EnumCOGSMethod.FIFO Then
                                            DeleteFifoCOGS(i.SalesDetailNo, mResult)
                                        End If

                                    Else
                                        If UpdatedDet IsNot Nothing Then
                                            Dim temp = UpdatedDet.Where(Function(x)
                                                                            Return x.SalesDetailNo = i.SalesDetailNo AndAlso x.ProductNo = i.ProductNo AndAlso RoundDecimal(x.TotalQty, 4) = i.TotalQty AndAlso x.WarehouseNo = i.WarehouseNo
                                                                        End Function).
                                                                        Select(Function(x)
                                                                                   Return x
                                                                               End Function)
                                            If temp.Count = 0 Then
                                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                                    DeleteAvgCogs(i.SalesDetailNo, mResult)
                                                ElseIf _COGSMethod = EnumCOGSMethod.LIFO Or _COGSMethod = EnumCOGSMethod.FIFO Then
                                                    DeleteFifoCOGS(i.SalesDetailNo, mResult)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' Serial rows are matched to the detail by its number and returned to that
                        ' detail's warehouse.
                        Dim SNs = (From a In POSSNs Where a.SalesDetailNo = i.SalesDetailNo).Select(Function(x)
                                                                                                Return x
                                                                                            End Function).ToList

                        For Each s In SNs
                            ' Serial quantities are rounded to the same 4 places the save used
                            ' when taking them out.
                            s.Qty = RoundDecimal(s.Qty, 4)

                            If EditedPOSSales.UpdatePOSTypeNo = EnumUpdatePOSType.UpdateWarehouse Then
                                ' Type UpdateWarehouse returns only the serial's stock in the
                                ' line's warehouse.
                                UpdateProductSNWarehouse(s.ProductSerialNumberNo, i.WarehouseNo, s.Qty)
                            End If

                            If EditedPOSSales.UpdatePOSTypeNo = EnumUpdatePOSType.UpdateWarehouseAndMaster Then
                                ' Type UpdateWarehouseAndMaster returns the warehouse stock and
                                ' also raises the serial's own Qty by the same amount.
                                UpdateProductSNWarehouse(s.ProductSerialNumberNo, i.WarehouseNo, s.Qty)
                                AddIncrementUpdate(DbTable.ProductSerialNumber, DbColumns.Qty, DbColumns.ProductSerialNumberNo, s.ProductSerialNumberNo, s.Qty)
                            End If
                        Next
                    End If
                Next
            End If
            ' For the sale's own voucher only IsUsed is cleared and TotalUsage is left alone,
            ' matching the save, which only sets IsUsed for it.
            If EditedPOSSales.PaymentMethodNo = EnumPaymentMethod.Voucher Then
                If ServerSQL IsNot Nothing Then
                    Try
                        If Not SqlTransaction Then
                            ServerSQL.BeginTransaction(IsolationLevel.Serializable)
                            SqlTransaction = True
                        End If

                        ServerSQL.AddUpdateQuery(DbTable.Voucher, DbColumns.IsUsed, DbColumns.VoucherNo, EditedPOSSales.VoucherNo.Value, False)
                    Catch ex2 As Exception
                        RollBack()
                        If SqlTransaction Then
                            Try
                                ServerSQL.RollBack()
                                ServerSQL.Close()
                            Catch ex3 As Exception
                                SqlTransaction = False
                                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex3.Message, ErrorInfo.ErrorType.Critical))
                                Return False
                            End Try
                            SqlTransaction = False
                        Else
                            ServerSQL.Close()
                        End If
                        OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex2.Message, ErrorInfo.ErrorType.Critical))
                        Return False
                    End Try
                Else
                    AddUpdateQuery(DbTable.Voucher, DbColumns.IsUsed, DbColumns.VoucherNo, EditedPOSSales.VoucherNo.Value, False)
                End If

            End If

            ' The sale's main table and every table row read above are set to status 1, whatever
            ' status they hold now.
            If EditedPOSSales.TableNo IsNot Nothing Then
                AddUpdateQuery(DbTable.Table, DbColumns.TableStatusNo, DbColumns.TableNo, EditedPOSSales.TableNo.Value, CByte(1))
            End If

            If POSTable IsNot Nothing Then
                For Each p In POSTable
                    AddUpdateQuery(DbTable.Table, DbColumns.TableStatusNo, DbColumns.TableNo, p.TableNo, CByte(1))
                Next
            End If

            If POSMultiPayment IsNot Nothing Then
                For Each p In POSMultiPayment
                    ' A split payment made by voucher had IsUsed set and TotalUsage raised by one
                    ' in the save, so both are undone here.
                    If p.PaymentMethodNo = EnumPaymentMethod.Voucher Then
                        If ServerSQL IsNot Nothing Then
                            Try
                                If Not SqlTransaction Then
                                    ServerSQL.BeginTransaction(IsolationLevel.Serializable)
                                    SqlTransaction = True
                                End If

                                ServerSQL.AddUpdateQuery(DbTable.Voucher, DbColumns.IsUsed, DbColumns.VoucherNo, p.VoucherNo.Value, False)
                                ServerSQL.AddIncrementUpdate(DbTable.Voucher, DbColumns.TotalUsage, DbColumns.VoucherNo, p.VoucherNo.Value, -1)
                            Catch ex2 As Exception
                                RollBack()
                                If SqlTransaction Then
                                    Try
                                        ServerSQL.RollBack()
                                        ServerSQL.Close()
                                    Catch ex3 As Exception
                                        SqlTransaction = False
                                        OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex3.Message, ErrorInfo.ErrorType.Critical))
                                        Return False
                                    End Try
                                    SqlTransaction = False
                                Else
                                    ServerSQL.Close()
                                End If
                                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex2.Message, ErrorInfo.ErrorType.Critical))
                                Return False
                            End Try
                        Else
                            AddUpdateQuery(DbTable.Voucher, DbColumns.IsUsed, DbColumns.VoucherNo, p.VoucherNo.Value, False)
                            AddIncrementUpdate(DbTable.Voucher, DbColumns.TotalUsage, DbColumns.VoucherNo, p.VoucherNo.Value, -1)
                        End If
                    End If
                Next
            End If

            ' Free vouchers recorded against the sale are read from ServerSQL when it is given,
            ' the same connection that deletes them below. This read always runs with ServerSQL,
            ' so it begins ServerSQL's transaction if no earlier step did.
            Dim FV As New List(Of FreeVoucher)
            If ServerSQL IsNot Nothing Then
                Try
                    If Not SqlTransaction Then
                        ServerSQL.BeginTransaction(IsolationLevel.Serializable)
                        SqlTransaction = True
                    End If

                    FV = ServerSQL.SelectTable(Of FreeVoucher)(DbColumns.POSSalesNo, EditedPOSSales.SalesNo)
                Catch ex2 As Exception
                    RollBack()
                    If SqlTransaction Then
                        Try
                            ServerSQL.RollBack()
                            ServerSQL.Close()
                        Catch ex3 As Exception
                            SqlTransaction = False
                            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex3.Message, ErrorInfo.ErrorType.Critical))
                            Return False
                        End Try
                        SqlTransaction = False
                    Else
                        ServerSQL.Close()
                    End If
                    OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex2.Message, ErrorInfo.ErrorType.Critical))
                    Return False
                End Try
            Else
                FV = SelectTable(Of FreeVoucher)(DbColumns.POSSalesNo, EditedPOSSales.SalesNo)
            End If

            ' Each free voucher given out by this sale is marked not taken again, through a
            ' condition string of the form VoucherNo=n.
            For fvAdd = 0 To FV.Count - 1
                If ServerSQL IsNot Nothing Then
                    Try
                        If Not SqlTransaction Then
                            ServerSQL.BeginTransaction(IsolationLevel.Serializable)
                            SqlTransaction = True
                        End If

                        ServerSQL.AddUpdateQuery(DbTable.Voucher, DbColumns.IsTaken, False, DbColumns.VoucherNo & "=" & FV(fvAdd).VoucherNo)
                    Catch ex2 As Exception
                        RollBack()
                        If SqlTransaction Then
                            Try
                                ServerSQL.RollBack()
                                ServerSQL.Close()
                            Catch ex3 As Exception
                                SqlTransaction = False
                                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex3.Message, ErrorInfo.ErrorType.Critical))
                                Return False
                            End Try
                            SqlTransaction = False
                        Else
                            ServerSQL.Close()
                        End If
                        OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex2.Message, ErrorInfo.ErrorType.Critical))
                        Return False
                    End Try
                Else
                    AddUpdateQuery(DbTable.Voucher, DbColumns.IsTaken, False, DbColumns.VoucherNo & "=" & FV(fvAdd).VoucherNo)
                End If
            Next

            ' Child rows are queued for deletion only after everything that needed them has been
            ' read. POSSalesGuest is matched on POSSalesNo, and the others on SalesNo.
            AddDeleteQuery(DbTable.POSTable, DbColumns.SalesNo, EditedPOSSales.SalesNo)

            AddDeleteQuery(DbTable.POSSalesDetail, DbColumns.SalesNo, EditedPOSSales.SalesNo)

            AddDeleteQuery(DbTable.POSMultiPayment, DbColumns.SalesNo, EditedPOSSales.SalesNo)

            AddDeleteQuery(DbTable.POSSN, DbColumns.SalesNo, EditedPOSSales.SalesNo)

            AddDeleteQuery(DbTable.POSSalesGuest, DbColumns.POSSalesNo, EditedPOSSales.SalesNo)

            AddDeleteQuery(DbTable.POSCombinations, DbColumns.SalesNo, EditedPOSSales.SalesNo)

            If ServerSQL IsNot Nothing Then
                Try
                    If Not SqlTransaction Then
                        ServerSQL.BeginTransaction(IsolationLevel.Serializable)
                        SqlTransaction = True
                    End If

                    ServerSQL.AddDeleteQuery(DbTable.FreeVoucher, DbColumns.POSSalesNo, EditedPOSSales.SalesNo)

                    ' Voucher histories are limited to both this sale's number and the POSSales
                    ' source, so histories from other sources that share the number remain.
                    ServerSQL.AddDeleteQuery(DbTable.VoucherHistories, DbColumns.RefNo & "=" & EditedPOSSales.SalesNo & " AND " & DbColumns.SourceNo & "=" & EnumSource.POSSales)
                Catch ex2 As Exception
                    RollBack()
                    If SqlTransaction Then
                        Try
                            ServerSQL.RollBack()
                            ServerSQL.Close()
                        Catch ex3 As Exception
                            SqlTransaction = False
                            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex3.Message, ErrorInfo.ErrorType.Critical))
                            Return False
                        End Try
                        SqlTransaction = False
                    Else
                        ServerSQL.Close()
                    End If
                    OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex2.Message, ErrorInfo.ErrorType.Critical))
                    Return False
                End Try
            Else
                AddDeleteQuery(DbTable.FreeVoucher, DbColumns.POSSalesNo, EditedPOSSales.SalesNo)

                AddDeleteQuery(DbTable.VoucherHistories, DbColumns.RefNo & "=" & EditedPOSSales.SalesNo & " AND " & DbColumns.SourceNo & "=" & EnumSource.POSSales)
            End If

            ' The sale row itself is deleted after all its children have been queued.
            AddDeleteTransactionObject(EditedPOSSales)

            ' Points paid with are removed through the sale's PaymentPoinHistoryNo, and points
            ' earned (IsCalcPoint) through the sale's own number; the two calls pass opposite
            ' Boolean flags.
            If EditedPOSSales.PaymentPoinHistoryNo IsNot Nothing Then
                If ServerSQL IsNot Nothing Then
                    Try
                        If Not SqlTransaction Then
                            ServerSQL.BeginTransaction(IsolationLevel.Serializable)
                            SqlTransaction = True
                        End If

                        ServerSQL.DeletePoinHistory(EditedPOSSales.PaymentPoinHistoryNo, True)
                    Catch ex2 As Exception
                        RollBack()
                        If SqlTransaction Then
                            Try
                                ServerSQL.RollBack()
                                ServerSQL.Close()
                            Catch ex3 As Exception
                                SqlTransaction = False
                                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex3.Message, ErrorInfo.ErrorType.Critical))
                                Return False
                            End Try
                            SqlTransaction = False
                        Else
                            ServerSQL.Close()
                        End If
                        OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex2.Message, ErrorInfo.ErrorType.Critical))
                        Return False
                    End Try
                Else
                    DeletePoinHistory(EditedPOSSales.PaymentPoinHistoryNo, True)
                End If
            End If

            If EditedPOSSales.IsCalcPoint Then
                If ServerSQL IsNot Nothing Then
                    Try
                        If Not SqlTransaction Then
                            ServerSQL.BeginTransaction(IsolationLevel.Serializable)
                            SqlTransaction = True
                        End If

                        ServerSQL.DeletePoinHistory(EditedPOSSales.SalesNo, False)
                    Catch ex2 As Exception
                        RollBack()
                        If SqlTransaction Then
                            Try
                                ServerSQL.RollBack()
                                ServerSQL.Close()
                            Catch ex3 As Exception
                                SqlTransaction = False
                                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex3.Message, ErrorInfo.ErrorType.Critical))
                                Return False
                            End Try
                            SqlTransaction = False
                        Else
                            ServerSQL.Close()
                        End If
                        OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex2.Message, ErrorInfo.ErrorType.Critical))
                        Return False
                    End Try
                Else
                    DeletePoinHistory(EditedPOSSales.SalesNo, False)
                End If

            End If

            ' Only a committing delete clears TempCOGS, deletes Lottery rows, logs and commits.
            ' With IsCommit False the method returns True with the local transaction still open,
            ' for SavePOSSales to commit.
            If IsCommit Then
                If EditedPOSSales.UpdatePOSTypeNo = EnumUpdatePOSType.UpdateWarehouseAndMaster Then
                    ' This clears every TempCOGS row, not only this sale's, and only for type
                    ' UpdateWarehouseAndMaster.
                    AddQuery("DELETE FROM " & DbTable.TempCOGS)
                End If

                AddDeleteQuery(DbTable.Lottery, DbColumns.POSSalesNo, EditedPOSSales.SalesNo)

                InsertLog(EnumActionType.DELETE, EditedPOSSales.SalesNo.ToString, Nothing, EnumSource.POSSales, "POS Sales", Nothing, OldObject)

                ' ServerSQL is committed and closed before the local commit. By this point its
                ' transaction has always been begun, at the latest by the free-voucher read.
                If ServerSQL IsNot Nothing Then
                    Try
                        If SqlTransaction Then
                            ServerSQL.Commit()
                        End If
                        ServerSQL.Close()

                        Commit()
                    Catch ex2 As Exception
                        RollBack()
                        If SqlTransaction Then
                            Try
                                ServerSQL.RollBack()
                                ServerSQL.Close()
                            Catch ex3 As Exception
                                SqlTransaction = False
                                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex3.Message, ErrorInfo.ErrorType.Critical))
                                Return False
                            End Try
                            SqlTransaction = False
                        Else
                            ServerSQL.Close()
                        End If
                        OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex2.Message, ErrorInfo.ErrorType.Critical))
                        Return False
                    End Try
                Else
                    Commit()
                End If
            Else

            End If

            ' Reaching here means every step was queued; with IsCommit it was also committed.
            Return True

        Catch ex As Exception
            ' Any other failure, including errors queuing local work, rolls back ServerSQL's
            ' transaction or only closes it, then rolls back the local one and reports
            ' POSCouldNotBeDeleted.
            If SqlTransaction Then
                Try
                    ServerSQL.RollBack()
                    ServerSQL.Close()
                Catch ex2 As Exception
                    SqlTransaction = False
                    OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DbConnectionErr, ex2.Message, ErrorInfo.ErrorType.Critical))
                    RollBack()
                    Return False
                End Try
                SqlTransaction = False
            Else
                If ServerSQL IsNot Nothing Then
                    ServerSQL.Close()
                End If
            End If
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.POSCouldNotBeDeleted, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Saves a POS sale, doing in reverse what DeletePOSSales undoes: the sale, its lines, serials,
    ''' combinations, tables, payments and guest are inserted; for POSSalesStatusNo 1 the lines'
    ''' vouchers are used and stock leaves the warehouse (UpdatePOSTypeNo 2) or also the product
    ''' and its cost (3), a line's cost being made unless an edit's delete kept one for it. A
    ''' SalesNo above 0 is kept through identity insert, otherwise the database gives it; the lines
    ''' are numbered after it in their order, and their serials (by DetailNo) and combinations
    ''' follow the number each line came with. IsCommit begins the transaction and logs an Insert;
    ''' without it the caller's transaction (the edit's delete) goes on and an Update is logged.
    ''' Commit runs in both cases. Kept holds rows the edit's delete removed, to be put back.
    ''' </summary>
    Public Function SavePOSSales(ByVal NewPOSSales As POSSales, ByVal Details As List(Of POSSalesDetail), ByVal ProductSN As List(Of ProductSerialNumberInherit), ByVal Combinations As List(Of POSCombination),
                                 ByVal Tables As List(Of POSTable), ByVal MultiPayments As List(Of POSMultiPayment), ByVal Guest As POSSalesGuest, ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, ByVal IsCommit As Boolean, Optional ByVal Kept As List(Of Object) = Nothing) As Boolean
        Try
            ' Only a committing save opens a transaction. A save after a non-committing delete
            ' queues into the transaction the delete left open, and the Commit at the end closes
            ' it in both cases.
            If IsCommit Then BeginTransaction()
            ' A positive SalesNo keeps the number the sale already had, for example 120 after its
            ' delete, by switching identity insert on only around this one insert. With 0 the
            ' database assigns the number, read back at once because every child row needs it.
            If NewPOSSales.SalesNo > 0 Then
                ExecuteNonQuery(CommandType.Text, "Set Identity_Insert " & DbTable.POSSales & " On", Nothing, True)
                IdentityOn = True
                AddInsertTransactionObject(NewPOSSales)
                IdentityOn = False
                ExecuteNonQuery(CommandType.Text, "Set Identity_Insert " & DbTable.POSSales & " Off", Nothing, True)
            Else
                AddInsertTransactionObject(NewPOSSales)
                NewPOSSales.SalesNo = GetIdentityNo()
            End If
            ' The log is written with the final SalesNo. A committing save logs an Insert, and a
            ' save after a delete logs an Update carrying the delete's OldObject.
            InsertLog(If(IsCommit, EnumActionType.Insert, EnumActionType.Update), NewPOSSales.SalesNo.ToString, Nothing, EnumSource.POSSales, "POS Sales", Nothing, OldObject)

            ' One cost number is generated for the sale and raised by one for each cost entry
            ' made, so the entries of one sale get consecutive numbers.
            Dim COGSNo As Long = GenerateCOGSNo()
            ' Combinations are grouped by the number their line came with before any line is renumbered.
            Dim CombinationsOf = If(Combinations, New List(Of POSCombination)).ToLookup(Function(x) x.SalesDetailNo)
            For n = 0 To Details.Count - 1
                Dim d = Details(n)
                ' The incoming number is kept because SalesDetailNo is overwritten next, while
                ' serials and combinations still refer to the old value.
                Dim CameNo = d.SalesDetailNo
                d.SalesNo = NewPOSSales.SalesNo
                ' Lines are renumbered in list order whatever numbers they came with: for sale 120
                ' the first becomes 120-1 and the third 120-3.
                d.SalesDetailNo = NewPOSSales.SalesNo & "-" & (n + 1)
                d.TotalQty = RoundDecimal(d.TotalQty, 4)
                ' Serials link to their line through DetailNo equal to the incoming number; a
                ' ProductSN of Nothing gives no serials.
                Dim SNs = If(ProductSN, New List(Of ProductSerialNumberInherit)).Where(Function(x) x.DetailNo = CameNo).ToList
                If NewPOSSales.POSSalesStatusNo = EnumPOSSalesStatus.NoVoid Then
                    ' The product is read with the lock hint only for UpdateWarehouseAndMaster,
                    ' the type that changes its quantity and cost.
                    Dim Product = SelectObject(Of Product)(DbColumns.ProductNo, d.ProductNo, If(NewPOSSales.UpdatePOSTypeNo = EnumUpdatePOSType.UpdateWarehouseAndMaster, _XLOCK, ""))
                    ' The line's voucher is used once more.
                    If d.VoucherNo IsNot Nothing Then
                        AddIncrementUpdate(DbTable.Voucher, DbColumns.TotalUsage, DbColumns.VoucherNo, d.VoucherNo.Value, 1)
                        AddUpdateQuery(DbTable.Voucher, DbColumns.IsUsed, DbColumns.VoucherNo, d.VoucherNo.Value, True)
                    End If
                    ' A line whose product is missing or not inventory is still inserted below,
                    ' together with its serial rows, but without stock, cost or serial stock
                    ' changes.
                    If Product IsNot Nothing AndAlso Product.ProductTypeNo = EnumProductType.Inventory AndAlso (NewPOSSales.UpdatePOSTypeNo = EnumUpdatePOSType.UpdateWarehouse Or NewPOSSales.UpdatePOSTypeNo = EnumUpdatePOSType.UpdateWarehouseAndMaster) Then
                        ' A negative quantity takes stock out: a line of 3 lowers its warehouse by
                        ' 3, and with type UpdateWarehouseAndMaster the product's total by 3 as
                        ' well.
                        UpdateWarehouseItem(d.ProductNo, d.WarehouseNo, -d.TotalQty)
                        If NewPOSSales.UpdatePOSTypeNo = EnumUpdatePOSType.UpdateWarehouseAndMaster Then
                            UpdateProductQty(d.ProductNo, -d.TotalQty)
                            ' An edit's delete keeps the cost of the lines the sale still holds unchanged under their number; only the others get one.
                            If _COGSMethod = EnumCOGSMethod.AVG AndAlso (IsCommit OrElse SelectObject(Of COGSAverage)(DbColumns.RefDetailNo, d.SalesDetailNo, "") Is Nothing) Then
                                ' HargaBeli takes the AVG cost rounded to 4 places. When the cost
                                ' is skipped, HargaBeli keeps the value the line came with. The
                                ' kept-cost check looks up the renumbered SalesDetailNo, so a kept
                                ' entry is found only when the line lands on the number it had
                                ' before.
                                d.HargaBeli = RoundDecimal(CreateAVGCogs(COGSNo, -d.TotalQty, d.Total, d.ProductNo, NewPOSSales.SalesDate, NewPOSSales.SalesNo.ToString, NewPOSSales.SalesNo.ToString, d.SalesDetailNo, EnumSource.POSSales, Nothing, d.WarehouseNo, mResult, NewPOSSales.CustomerName, NewPOSSales.Description, NewPOSSales.CurrencyConvertion).COGS, 4)
                                COGSNo += 1
                            ElseIf (_COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO) AndAlso (IsCommit OrElse SelectObject(Of COGSFIFO)(DbColumns.RefDetailNo, d.SalesDetailNo, "") Is Nothing) Then
                                ' For FIFO and LIFO, HargaBeli takes the BasePrice returned by the
                                ' cost entry, without rounding here.
                                d.HargaBeli = CreateCOGSFifo(COGSNo, -d.TotalQty, d.Total, d.ProductNo, NewPOSSales.SalesDate, NewPOSSales.SalesNo.ToString, NewPOSSales.SalesNo.ToString, d.SalesDetailNo, d.WarehouseNo, Nothing, EnumSource.POSSales, mResult, NewPOSSales.CustomerName, NewPOSSales.Description, NewPOSSales.CurrencyConvertion).BasePrice
                                COGSNo += 1
                            End If
                        End If
                        ' Serials leave the line's warehouse; type 3 also lowers the serial's own Qty.
                        For Each s In SNs
                            ' Serial quantities are rounded to 4 places before being taken out,
                            ' the same way DeletePOSSales rounds them when putting them back.
                            UpdateProductSNWarehouse(s.ProductSerialNumberNo, d.WarehouseNo, -RoundDecimal(s.Qty, 4))
                            If NewPOSSales.UpdatePOSTypeNo = EnumUpdatePOSType.UpdateWarehouseAndMaster Then AddIncrementUpdate(DbTable.ProductSerialNumber, DbColumns.Qty, DbColumns.ProductSerialNumberNo, s.ProductSerialNumberNo, -RoundDecimal(s.Qty, 4))
                        Next
                    End If
                End If
                ' The line is inserted after its stock and cost are queued, so HargaBeli already
                ' holds the cost set above.
                AddInsertTransactionObject(d)
                For Each s In SNs
                    ' Each serial becomes a POSSN row under the line's new number with its rounded
                    ' Qty; this happens for every line, whatever its status or product type.
                    AddInsertTransactionObject(New POSSN With {.SalesDetailNo = d.SalesDetailNo, .ProductSerialNumberNo = s.ProductSerialNumberNo, .SalesNo = d.SalesNo, .Qty = RoundDecimal(s.Qty, 4)})
                Next
                ' The lookup returns an empty sequence for a line with no combinations. Each
                ' combination object passed in is renumbered in place before it is inserted.
                For Each c In CombinationsOf(CameNo)
                    c.SalesDetailNo = d.SalesDetailNo
                    c.SalesNo = d.SalesNo
                    AddInsertTransactionObject(c)
                Next
            Next

            ' The sale's own voucher is used, and a voucher paying a split payment is used once more.
            If NewPOSSales.PaymentMethodNo = EnumPaymentMethod.Voucher Then AddUpdateQuery(DbTable.Voucher, DbColumns.IsUsed, DbColumns.VoucherNo, NewPOSSales.VoucherNo.Value, True)
            For Each p In If(MultiPayments, New List(Of POSMultiPayment))
                p.SalesNo = NewPOSSales.SalesNo
                ' Payments are numbered like lines, so the second payment of sale 120 becomes
                ' 120-2. IndexOf returns the first equal item, so the same object listed twice
                ' gets the same number.
                p.POSPaymentNo = NewPOSSales.SalesNo & "-" & (MultiPayments.IndexOf(p) + 1)
                AddInsertTransactionObject(p)
                If p.PaymentMethodNo = EnumPaymentMethod.Voucher Then
                    AddUpdateQuery(DbTable.Voucher, DbColumns.IsUsed, DbColumns.VoucherNo, p.VoucherNo.Value, True)
                    AddIncrementUpdate(DbTable.Voucher, DbColumns.TotalUsage, DbColumns.VoucherNo, p.VoucherNo.Value, 1)
                End If
            Next

            ' The sale's tables are taken while it is open and unpaid, as the table status reads them.
            Dim Status = CByte(If(NewPOSSales.POSSalesStatusNo = EnumPOSSalesStatus.NoVoid AndAlso NewPOSSales.PaymentMethodNo Is Nothing, EnumTableStatus.InOrder, EnumTableStatus.Available))
            ' Example: an open sale with no payment method puts its tables InOrder; once it has a
            ' payment method, or is voided, they are set Available.
            If NewPOSSales.TableNo IsNot Nothing Then AddUpdateQuery(DbTable.Table, DbColumns.TableStatusNo, DbColumns.TableNo, NewPOSSales.TableNo.Value, Status)
            For Each t In If(Tables, New List(Of POSTable))
                t.SalesNo = NewPOSSales.SalesNo
                AddInsertTransactionObject(t)
                AddUpdateQuery(DbTable.Table, DbColumns.TableStatusNo, DbColumns.TableNo, t.TableNo, Status)
            Next

            ' The guest row takes the sale's final number in POSSalesNo, the column DeletePOSSales
            ' deletes it by.
            If Guest IsNot Nothing Then
                Guest.POSSalesNo = NewPOSSales.SalesNo
                AddInsertTransactionObject(Guest)
            End If
            ' The point histories, free vouchers and voucher histories an edit's delete took away
            ' are put back as they were, with the customer's points and the vouchers taken again.
            For Each k In If(Kept, New List(Of Object))
                ' Kept objects are inserted as they were read. A point history adds its Point back
                ' to the customer's TotalPoint, and a free voucher is marked taken again.
                AddInsertTransactionObject(k)
                If TypeOf k Is HistoryPoint Then AddIncrementUpdate(DbTable.Customer, DbColumns.TotalPoint, DbColumns.CustomerNo, CType(k, HistoryPoint).CustomerNo, CType(k, HistoryPoint).Point)
                If TypeOf k Is FreeVoucher Then AddUpdateQuery(DbTable.Voucher, DbColumns.IsTaken, DbColumns.VoucherNo, CType(k, FreeVoucher).VoucherNo, True)
            Next
            ' An exported (closed) sale keeps its place in the books: its journal, which the edit's delete took back, is posted again.
            If Not IsCommit AndAlso NewPOSSales.IsClosed AndAlso NewPOSSales.POSSalesStatusNo = EnumPOSSalesStatus.NoVoid Then PostPOSSales(NewPOSSales, mResult)
            ' Commit runs on both paths, ending either this save's own transaction or the one the
            ' delete began.
            Commit()
            Return True
        Catch ex As Exception
            ' Any failure rolls back everything queued since the transaction began, including a
            ' preceding delete's work on the local connection, and the method returns False below.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.RecordUpdateFailedWhileNothingChanged, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function
#End Region
#End Region
#End Region
End Class
End Namespace
