' Deletes sales vouchers and production records inside the transaction inherited from
' SQLFramework. Each delete optionally checks authorization, opens a transaction and captures the
' stored record as XML, then queues row deletions. For production it first reverses the stock,
' serial-number and combination quantities of every input and output row, and removes their COGS
' entries. Commit, logging and account rebuilding happen only when IsCommit is True; otherwise the
' open transaction is left for the caller. Any exception rolls back, is reported through
' OnErrorOccured with a numeric code, and the function returns its default False.
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
    ''' <summary>
    ''' Returns False without touching the database when a committing call fails the delete
    ''' authorization check; a non-committing call skips that check entirely.
    ''' </summary>
    Public Function DeleteSalesVoucher(ByVal EditedSalesVoucher As SalesVoucher, ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Dim Auth As User = Nothing
        If IsCommit = True Then
            If CheckDeleteAuthorization(ModuleItemTypes.SalesVoucher, Auth) = False Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The XML snapshot is read before any delete is queued, so it still holds the full
            ' record; the log entry stores it and the caller receives it through the ByRef
            ' parameter.
            OldObject = GetOldObjectXML(EditedSalesVoucher.SalesVoucherNo, EnumSource.SalesVoucher)
            ' Detail rows keyed by the voucher number are queued before the header object, so
            ' child rows go first.
            AddDeleteQuery(DbTable.SalesVoucherDetail, DbColumns.SalesVoucherNo, EditedSalesVoucher.SalesVoucherNo)
            AddDeleteTransactionObject(EditedSalesVoucher)

            ' Without IsCommit the queued deletes stay pending in the open transaction, and the
            ' method still reports True.
            If IsCommit = True Then
                InsertLog(EnumActionType.Delete, EditedSalesVoucher.SalesVoucherNo, EditedSalesVoucher.SalesVoucherID, EnumSource.SalesVoucher, "Sales Vourcher", , OldObject)
                Commit()
            End If


            Return True
        Catch ex As Exception
            ' Undoes everything queued since BeginTransaction; the function then falls through and
            ' returns False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(34, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Adds TotalWeight to the product's current Weight instead of overwriting it, and returns the
    ''' affected row count (0 when no product number matches).
    ''' </summary>
    Private Function UpdateProductWeight(ByVal ProductNo As String, ByVal TotalWeight As Decimal) As Integer
        ' Table and column names cannot be SQL parameters, so the @TableName, @ColumnName1 and
        ' @WhereColumn placeholders are swapped for identifiers by plain string replacement below,
        ' while the amount and key travel as real parameters.
        Dim Command As String = "UPDATE @TableName SET @ColumnName1=@ColumnName1+@Totalweight"
        Dim Parameters As New List(Of SqlParameter)

        Command &= " WHERE @WhereColumn=@WhereValue"
        Command = Command.Replace("@TableName", DbTable.Product) _
                        .Replace("@ColumnName1", DbColumns.Weight) _
                        .Replace("@WhereColumn", DbColumns.ProductNo)

        ' The weight is rounded to four decimal places before it is sent.
        Dim Params() As SqlParameter = {New SqlParameter("@Totalweight", RoundDecimal(TotalWeight, 4)), _
                                     New SqlParameter("@WhereValue", ProductNo)}
        Parameters.AddRange(Params)

        _SQLCmd.Parameters.AddRange(Parameters.ToArray)
        _SQLCmd.CommandText = Command
        _SQLCmd.CommandType = CommandType.Text

        Dim Eff As Integer
        Eff = _SQLCmd.ExecuteNonQuery
        ' The shared command object is reused by other calls, so its parameters are cleared after
        ' execution to keep them from leaking into the next command.
        _SQLCmd.Parameters.Clear()

        Return Eff

    End Function
    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a single-quoted SQL literal, e.g. A'B
    ''' becomes A''B; Nothing is passed through unchanged.
    ''' </summary>
    Private Shared Function QuoteSqlLiteral(ByVal Value As String) As String
        If Value Is Nothing Then Return Nothing
        Return Value.Replace("'", "''")
    End Function
    ''' <summary>
    ''' mResult gathers the processes touched by COGS deletion and is later handed to
    ''' ReCreateAccount; UpdatedDet and UpdatedResult matter only when IsCommit is False.
    ''' </summary>
    Public Function DeleteProduction(ByVal EditedProduction As Production, ByVal UpdatedDet As List(Of ProductionDetail), _
                                     ByVal UpdatedResult As List(Of ProductionResult), _
                                     ByRef mResult As List(Of RefProcess), ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Dim Auth As User = Nothing
        If IsCommit = True Then
            If CheckDeleteAuthorization(ModuleItemTypes.Production, Auth) = False Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedProduction.ProductionNo, EnumSource.Production)


            Dim lProductionDet As List(Of ProductionDetail)
            Dim lProductionComb As List(Of ProductionDetailCombination)

            ' Details and their combinations are both filtered by production number, with the
            ' number quoted through QuoteSqlLiteral.
            lProductionDet = SelectTable(Of ProductionDetail)(DbColumns.ProductionNo & "='" & QuoteSqlLiteral(EditedProduction.ProductionNo) & "'")
            lProductionComb = SelectTable(Of ProductionDetailCombination)(DbColumns.ProductionNo & "='" & QuoteSqlLiteral(EditedProduction.ProductionNo) & "'")
            For Each mProductionDet In lProductionDet
                ' Quantities are rounded to four decimals before they feed every stock update
                ' below.
                mProductionDet.TotalQty = RoundDecimal(mProductionDet.TotalQty, 4)
                Dim mProduct As Product = SelectObject(Of Product)(DbColumns.ProductNo, mProductionDet.ProductNo)
                ' Only inventory-type products carry stock, serial and COGS data; other products
                ' skip straight to the combination step.
                If mProduct.ProductTypeNo = EnumProductType.Inventory Then
                    ' Input quantities are passed positive here, while the result loop passes
                    ' negated quantities, so consumed inputs and produced outputs are reversed in
                    ' opposite directions.
                    UpdateWarehouseItem(mProductionDet.ProductNo, mProductionDet.WarehouseNo, mProductionDet.TotalQty, 0, 0, 0, 0, 0, 0, 0)
                    UpdateProductQty(mProductionDet.ProductNo, mProductionDet.TotalQty, 0, 0, 0, 0, 0, 0, 0)

                    Dim lProductionSN As List(Of ProductionSN)
                    lProductionSN = SelectTable(Of ProductionSN)(DbColumns.ProductionDetailNo & "='" & QuoteSqlLiteral(mProductionDet.ProductionDetailNo) & "'")
                    For Each mProductionSN In lProductionSN
                        UpdateSNQty(mProductionSN.ProductSerialNumberNo, mProductionSN.Qty, 0, 0, 0, 0, 0, 0, 0)
                        UpdateProductSNWarehouse(mProductionSN.ProductSerialNumberNo, mProductionDet.WarehouseNo, mProductionSN.Qty, 0, 0, 0, 0, 0, 0, 0)
                    Next
                    ' A committing delete removes COGS entries for every inventory detail. FIFO
                    ' and LIFO share DeleteFifoCOGS, and any other method removes nothing.
                    If _TransactionType = TransactionTypes.Perpetual And IsCommit = True Then
                        If _COGSMethod = EnumCOGSMethod.AVG Then
                            DeleteAvgCogs(mProductionDet.ProductionDetailNo, mResult)
                        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                            DeleteFifoCOGS(mProductionDet.ProductionDetailNo, mResult)
                        End If
                    ElseIf _TransactionType = TransactionTypes.Perpetual And IsCommit = False Then
                        If Not UpdatedDet Is Nothing Then
                            If UpdatedDet.Where(Function(x) x.ProductionNo = EditedProduction.ProductionNo And x.ProductNo = mProductionDet.ProductNo And x.WarehouseNo = mProductionDet.WarehouseNo).Select(Function(x) x).Count = 0 Then
                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                    DeleteAvgCogs(mProductionDet.ProductionDetailNo, mResult)
                                ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                                    DeleteFifoCOGS(mProductionDet.ProductionDetailNo, mResult)
                                End If
                            End If
                        End If
                    End If
                End If
                ' Combination quantities are reversed for every detail, whatever its product type.
                If Not lProductionComb Is Nothing Then
                    Dim lProductComb As List(Of ProductionDetailCombination)
                    ' Detail combinations are matched on the detail number.
                    lProductComb = lProductionComb.Where(Function(x) x.ProductionDetailNo = mProductionDet.ProductionDetailNo).Select(Function(x) x).ToList
                    For Each mComb In lProductComb
                        UpdateCombinationQty(mComb.CombinationNo, mProductionDet.ProductNo, mComb.Qty, 0, 0, 0, 0, 0, 0, 0, mProductionDet.WarehouseNo)

                    Next
                End If

            Next


            Dim lProductionResult As List(Of ProductionResult)
            Dim lProductionResultComb As List(Of ProductionResultCombination)
            lProductionResult = SelectTable(Of ProductionResult)(DbColumns.ProductionNo & "='" & QuoteSqlLiteral(EditedProduction.ProductionNo) & "'")
            lProductionResultComb = SelectTable(Of ProductionResultCombination)(DbColumns.ProductionNo & "='" & QuoteSqlLiteral(EditedProduction.ProductionNo) & "'")
            ' Mirrors the detail loop for produced outputs, negating every quantity.
            For Each mProductionResult In lProductionResult
                mProductionResult.TotalQty = RoundDecimal(mProductionResult.TotalQty, 4)
                Dim mProduct As Product = SelectObject(Of Product)(DbColumns.ProductNo, mProductionResult.ProductNo)
                If mProduct.ProductTypeNo = EnumProductType.Inventory Then
                    UpdateWarehouseItem(mProductionResult.ProductNo, mProductionResult.WarehouseNo, -mProductionResult.TotalQty, 0, 0, 0, 0, 0, 0, 0)
                    UpdateProductQty(mProductionResult.ProductNo, -mProductionResult.TotalQty, 0, 0, 0, 0, 0, 0, 0)

                    Dim lProductionResultSN As List(Of ProductionResultSN)
                    lProductionResultSN = SelectTable(Of ProductionResultSN)(DbColumns.ProductionResultNo & "='" & QuoteSqlLiteral(mProductionResult.ProductionResultNo) & "'")
                    For Each mProductionResultSN In lProductionResultSN
                        mProductionResultSN.Qty = RoundDecimal(mProductionResultSN.Qty, 4)
                        UpdateSNQty(mProductionResultSN.ProductSerialNumberNo, -mProductionResultSN.Qty, 0, 0, 0, 0, 0, 0, 0)
                        UpdateProductSNWarehouse(mProductionResultSN.ProductSerialNumberNo, mProductionResult.WarehouseNo, -mProductionResultSN.Qty, 0, 0, 0, 0, 0, 0, 0)
                    Next
                    ' Same COGS rule as for details, with UpdatedResult taking the place of
                    ' UpdatedDet.
                    If _TransactionType = TransactionTypes.Perpetual And IsCommit = True Then
                        If _COGSMethod = EnumCOGSMethod.AVG Then
                            DeleteAvgCogs(mProductionResult.ProductionResultNo, mResult)
                        ElseIf _COGSMethod = EnumCOGSMethod.LIFO Or _COGSMethod = EnumCOGSMethod.FIFO Then
                            DeleteFifoCOGS(mProductionResult.ProductionResultNo, mResult)
                        End If
                    ElseIf _TransactionType = TransactionTypes.Perpetual And IsCommit = False Then
                        If Not UpdatedResult Is Nothing Then
                            If UpdatedResult.Where(Function(x) x.ProductionNo = EditedProduction.ProductionNo And x.ProductNo = mProductionResult.ProductNo And x.WarehouseNo = mProductionResult.WarehouseNo).Select(Function(x) x).Count = 0 Then
                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                    DeleteAvgCogs(mProductionResult.ProductionResultNo, mResult)
                                ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                                    DeleteFifoCOGS(mProductionResult.ProductionResultNo, mResult)
                                End If
                            End If
                        End If
                    End If
                End If
                If Not lProductionResultComb Is Nothing Then
                    Dim lProductResultComb As List(Of ProductionResultCombination)
                    ' Result combinations are matched on the result number.
                    lProductResultComb = lProductionResultComb.Where(Function(x) x.ProductionResultNo = mProductionResult.ProductionResultNo).Select(Function(x) x).ToList
                    For Each mComb In lProductResultComb
                        UpdateCombinationQty(mComb.CombinationNo, mProductionResult.ProductNo, -mComb.Qty, 0, 0, 0, 0, 0, 0, 0, mProductionResult.WarehouseNo)
                    Next
                End If
            Next
            ' Account history for the production is removed directly, before any row delete is
            ' queued.
            DeleteAccountHistory(EditedProduction.ProductionNo)

            ' The child tables are keyed by production number, except ProductCombinationHistory,
            ' which is keyed by RefNo; the production object itself is queued after them.
            AddDeleteQuery(DbTable.ProductionDetail, DbColumns.ProductionNo, EditedProduction.ProductionNo)
            AddDeleteQuery(DbTable.ProductionSN, DbColumns.ProductionNo, EditedProduction.ProductionNo)
            AddDeleteQuery(DbTable.ProductionExpense, DbColumns.ProductionNo, EditedProduction.ProductionNo)
            AddDeleteQuery(DbTable.ProductionResult, DbColumns.ProductionNo, EditedProduction.ProductionNo)
            AddDeleteQuery(DbTable.ProductionResultSN, DbColumns.ProductionNo, EditedProduction.ProductionNo)
            AddDeleteQuery(DbTable.ProductionResultAccounts, DbColumns.ProductionNo, EditedProduction.ProductionNo)
            AddDeleteQuery(DbTable.ProductionDetailCombination, DbColumns.ProductionNo, EditedProduction.ProductionNo)
            AddDeleteQuery(DbTable.ProductionResultCombination, DbColumns.ProductionNo, EditedProduction.ProductionNo)
            AddDeleteQuery(DbTable.ProductCombinationHistory, DbColumns.RefNo, EditedProduction.ProductionNo)
            AddDeleteTransactionObject(EditedProduction)
            ' Periodic COGS data is removed whether or not the call commits.
            DeletePeriodicCOGS(EditedProduction.ProductionNo)
            If IsCommit = True Then
                ' Transaction order rows and the account rebuild from mResult run only on commit,
                ' so a non-committing caller keeps them for its own follow-up.
                AddDeleteQuery(DbTable.TransactionOrder, DbColumns.RefNo, EditedProduction.ProductionNo)
                ReCreateAccount(mResult)

                InsertLog(EnumActionType.Delete, EditedProduction.ProductionNo, EditedProduction.ProductionID, EnumSource.Production, "Production", , OldObject)
                Commit()
            End If


            ' True here only means no exception occurred; without IsCommit nothing has been
            ' committed yet.
            Return True
        Catch ex As Exception
            ' Rolls back the whole transaction, including queued deletes and stock reversals, and
            ' reports error code 54; the function then returns False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(54, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
End Class
End Namespace
