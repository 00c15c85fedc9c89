' Saves a production record entered on the form, together with its consumed items, finished
' results, expenses, result accounts and the serial numbers and combinations attached to those
' rows. Save first commits pending grid edits, then checks the production ID for the current Add
' or Edit state and fills a Production object from the header controls. It then walks the four
' grids in a fixed order (details, expenses, result accounts, results) and builds one list per
' child table. Any failed check shows a warning and leaves before anything is written. Only after
' all lists are built does it call the stored-procedure save, which on Edit is preceded by a
' delete of the old record, and then prints, resets or closes the form.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI
Imports IxroRel

Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraPrinting

Partial Public Class ProductionForm
    Inherits XtraForm

    Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Ending and committing edits on all four grids pushes a value still being typed into its
        ' cell, so the loops below read it instead of the older committed value.
        Me.VDataGridView1.EndEdit()
        Me.VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)

        Me.VDataGridView2.EndEdit()
        Me.VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)

        Me.VDataGridView3.EndEdit()
        Me.VDataGridView3.CommitEdit(DataGridViewDataErrorContexts.Commit)

        Me.ExpenseVDataGridView.EndEdit()
        Me.ExpenseVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)

        ' Save does nothing unless the form is in a writable state; in View or None it only
        ' commits the grid edits above.
        If _State <> StatusForm.View And _State <> StatusForm.None Then

            Dim _Production As Production
            ' A blank or whitespace-only production ID stops the save before any other check runs.
            If ProductionNoMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowProductionNoWarning()
                ProductionNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
            _Production = New Production
            Dim _lstPScafter As New List(Of ProductSerialNumberInherit)
            Dim _lstPScbefore As New List(Of ProductSerialNumberInherit)

            If _State = StatusForm.Add Then
                ' For a new record, an ID already present in the Production table is either
                ' swapped for a generated one (Yes) or sent back to the user for editing (No).
                If SQL.CheckCode(DbTable.Production, DbColumns.ProductionID, ProductionNoMultiTypeTextBox.Text) Then
                    If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                        ProductionNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Production, DbColumns.ProductionID, PrimaryColumns.StrProductionNo)
                    Else
                        ProductionNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                ' The internal ProductionNo comes from SQL.GenerateNo and is separate from the
                ' user-visible ProductionID. It becomes the prefix of every child row number built
                ' below.
                _Production.ProductionNo = SQL.GenerateNo(DbTable.Production, DbColumns.ProductionNo, PrimaryColumns.StrProductionNo, 10)
            ElseIf _State = StatusForm.Edit Then
                _Production.ProductionNo = _EditedObject.ProductionNo

                ' On Edit, the stored row is re-read by ProductionNo so the update starts from
                ' current database values rather than the copy loaded when the form opened.
                Dim updateProduction = SQL.SelectObject(Of ZENTAVIO.Production)(DbColumns.ProductionNo, _EditedObject.ProductionNo, "")
                If updateProduction IsNot Nothing Then
                    _EditedObject = updateProduction
                    _Production = updateProduction
                ElseIf MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                    Status = StatusForm.Add
                Else
                    Exit Sub
                End If

                ' Uniqueness is only rechecked when the ID was changed, and the comparison ignores
                ' case, so "p-1" against a stored "P-1" counts as unchanged.
                If _EditedObject.ProductionID.ToUpper <> ProductionNoMultiTypeTextBox.Text.ToUpper Then
                    If SQL.CheckCode(DbTable.Production, DbColumns.ProductionID, ProductionNoMultiTypeTextBox.Text) Then
                        MessageBox.ShowIDHasBeenUsed()
                        ProductionNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Creator and creation time are stamped only for new records, so an edit keeps the
            ' values read from the database.
            If _State = StatusForm.Add Then
                _Production.CreatedBy = SQL.LoginUser.UserName
                _Production.CreatedOn = Now()
                If SQL.LoginUser.BranchNo IsNot Nothing Then
                    _Production.BranchNo = SQL.LoginUser.BranchNo.Value
                End If
            End If

            _Production.ProductionID = ProductionNoMultiTypeTextBox.Text
            ' CDec throws on empty or non-numeric text, so the total expense box must hold a
            ' number here.
            _Production.TotalExpense = CDec(TotalExpenseMultiTypeTextBox.Text)
            _Production.ProductionDate = ProductionDateTimePicker.Value
            _Production.FinishDate = FinishedDateTimePicker.Value
            _Production.Description = DescriptionMultiTypeTextBox.Text
            _Production.UpdateOn = Now()
            _Production.UpdateBy = SQL.LoginUser.UserName
            ' The branch combo always overrides the login user's branch that was set above for new
            ' records.
            _Production.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
            ' SelectedIndex -1 means no production type is chosen, and the type is then stored as
            ' Nothing.
            If ProductionTypeMultiColumnComboBox.SelectedIndex <> -1 Then
                _Production.ProductionTypeNo = ProductionTypeMultiColumnComboBox.SelectedValue
            Else
                _Production.ProductionTypeNo = Nothing
            End If

            Dim _lstProductionDetail As New List(Of ProductionDetail)

            Dim _lstProductionDetailComb As New List(Of ProductionDetailCombination)
            Dim _lstProductionResultComb As New List(Of ProductionResultCombination)

            ' The counter rises only for rows that pass every check, so skipped rows leave no
            ' gaps. If ProductionNo is X, the third kept row becomes X-0003.
            Dim _detailNext As Integer = 0
            ' Each detail row is either skipped (the new-row placeholder, or no product) or fully
            ' validated. A missing, empty or non-positive quantity, or a missing warehouse, aborts
            ' the whole save.
            For n As Integer = 0 To Me.VDataGridView1.Rows.Count - 1

                Dim _row As DataGridViewRow = Me.VDataGridView1.Rows(n)

                Dim _productionDetail As New ProductionDetail

                If _row.IsNewRow Then
                    Continue For
                End If

                If _row.Cells(ProductNoColumn.Index).Value Is Nothing Then
                    Continue For
                End If

                If _row.Cells(QtyColumn.Index).Value Is Nothing Then
                    MessageBox.ShowQtyWarning()
                    Exit Sub
                ElseIf _row.Cells(QtyColumn.Index).Value.ToString = "" Then
                    MessageBox.ShowQtyWarning()
                    Exit Sub
                ElseIf CDec(_row.Cells(QtyColumn.Index).Value) <= 0 Then
                    MessageBox.ShowQtyNegativeWarning()
                    Exit Sub
                End If

                Dim _cbW As DataGridViewComboBoxCell
                _cbW = _row.Cells(WarehouseColumn.Index)

                If _cbW.Value Is Nothing Then
                    MessageBox.ShowSelectWarehouseWarning()
                    Exit Sub
                End If

                _detailNext += 1

                _productionDetail.ProductionDetailNo = _Production.ProductionNo & "-" & (_detailNext).ToString("0000")
                _productionDetail.ProductionNo = _Production.ProductionNo

                If _row.Cells(BOMNoColumn.Index).Value IsNot Nothing Then
                    _productionDetail.BillOfMaterialNo = _row.Cells(BOMNoColumn.Index).Value.ToString
                End If

                If _row.Cells(WODetailNoColumn.Index).Value IsNot Nothing Then
                    _productionDetail.WorkOrderDetailNo = _row.Cells(WODetailNoColumn.Index).Value.ToString
                End If

                _productionDetail.ProductNo = _row.Cells(ProductNoColumn.Index).Value.ToString

                ' Qty takes the cell value as it stands and relies on implicit conversion; it has
                ' already been shown to convert to a positive decimal.
                _productionDetail.Qty = _row.Cells(QtyColumn.Index).Value

                ' Weight is optional. Blank or missing weight leaves the property at its default
                ' instead of failing the save.
                If Not (_row.Cells(WeightColumn.Index).Value Is Nothing OrElse _row.Cells(WeightColumn.Index).Value.ToString.Trim = "") Then
                    _productionDetail.Weight = CDec(_row.Cells(WeightColumn.Index).Value)
                End If

                _productionDetail.WarehouseNo = _cbW.Value

                _cbW = _row.Cells(UnitColumn.Index)

                ' A blank product name is stored as an empty string, while a blank description
                ' below is stored as Nothing.
                If _row.Cells(ProductNameColumn.Index).Value Is Nothing Then
                    _productionDetail.ProductName = ""
                ElseIf _row.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    _productionDetail.ProductName = ""
                Else
                    _productionDetail.ProductName = _row.Cells(ProductNameColumn.Index).Value.ToString
                End If

                If _row.Cells(DescriptionColumn.Index).Value Is Nothing Then
                    _productionDetail.Description = Nothing
                ElseIf _row.Cells(DescriptionColumn.Index).Value.ToString.Trim = "" Then
                    _productionDetail.Description = Nothing
                Else
                    _productionDetail.Description = _row.Cells(DescriptionColumn.Index).Value.ToString
                End If

                Dim _cbU As DataGridViewComboBoxCell = _row.Cells(UnitColumn.Index)
                If _cbU.Value Is Nothing Then
                    _productionDetail.UnitName = ""
                Else
                    _productionDetail.UnitName = _cbU.Value.ToString
                End If

                ' The Product object travels in the Tag of the product ID cell. Its control type
                ' decides how the serial-number cell's Tag is read.
                Dim _Product As Product = CType(_row.Cells(ProductIDColumn.Index).Tag, Product)

                ' Serial or combination records are built only when the serial cell carries a Tag.
                ' Rows without one are saved as plain details.
                If Not _row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                    If _Product.ProductControlTypeNo = EnumProductControlType.Combination Then
                        If _row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                            MessageBox.ShowCombinationCantNullWarning()
                            Exit Sub
                        End If

                        ' For combination products the Tag is a DataTable. Each of its rows
                        ' becomes one combination record keyed by this detail's number, with
                        ' CombinationNo and Qty read from the same-named columns.
                        Dim _dtPSC As DataTable = CType(_row.Cells(SerialNumberColumn.Index).Tag, DataTable)

                        Dim q = From r As DataRow In _dtPSC.AsEnumerable
                                Select New ProductionDetailCombination With {
                                    .ProductionNo = _Production.ProductionNo,
                                    .ProductionDetailNo = _productionDetail.ProductionDetailNo,
                                    .CombinationNo = CLng(r.Item(DbColumns.CombinationNo)),
                                    .Qty = CDec(r.Item(DbColumns.Qty))
                        }
                        _lstProductionDetailComb.AddRange(q)
                    ElseIf _Product.ProductControlTypeNo <> EnumProductControlType.NoControl Then

                        ' For other controlled products the Tag is a list of serial numbers, and
                        ' an empty list aborts the save.
                        Dim _lstPSC = CType(_row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList()

                        If _row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                            MessageBox.ShowSNCantNullWarning()
                            Exit Sub
                        ElseIf _lstPSC.Count = 0 Then
                            MessageBox.ShowSNCantNullWarning()
                            Exit Sub
                        End If

                        ' New serial objects are created so RefNo and DetailNo can point at this
                        ' production and detail without changing the objects held in the cell's
                        ' Tag.
                        Dim q = From p In _lstPSC
                                Select New ProductSerialNumberInherit() With {
                                    .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                    .ProductSerialNumberID = p.ProductSerialNumberID,
                                    .ProductNo = p.ProductNo,
                                    .ExpiredDate = p.ExpiredDate,
                                    .Qty = p.Qty,
                                    .RefNo = _Production.ProductionNo,
                                    .DetailNo = _productionDetail.ProductionDetailNo
                                }
                        ' Serials taken from detail rows go into _lstPScafter, and those from
                        ' result rows go into _lstPScbefore; the save call receives them in that
                        ' order.
                        _lstPScafter.AddRange(q.ToList)
                    End If
                End If

                _lstProductionDetail.Add(_productionDetail)
            Next

            Dim _lstProductionExpense As New List(Of ProductionExpense)

            ' Expense rows without an account are skipped, and a missing, empty or non-positive
            ' amount aborts the save.
            For i As Integer = 0 To ExpenseVDataGridView.Rows.Count - 1
                Dim _row As DataGridViewRow = Me.ExpenseVDataGridView.Rows(i)
                If _row.IsNewRow Then
                    Continue For
                End If

                If _row.Cells(AccountNoColumn.Index).Value Is Nothing Then
                    Continue For
                ElseIf _row.Cells(ExpenseAmountColumn.Index).Value Is Nothing Then
                    MessageBox.ShowExpenseAmountNullWarning()
                    Exit Sub
                ElseIf _row.Cells(ExpenseAmountColumn.Index).Value.ToString = "" Then
                    MessageBox.ShowExpenseAmountNullWarning()
                    Exit Sub
                ElseIf CDec(_row.Cells(ExpenseAmountColumn.Index).Value) <= 0 Then
                    MessageBox.ShowExpenseAmountNegativeWarning()
                    Exit Sub
                End If

                Dim _det As New ProductionExpense
                _det.ProductionNo = _Production.ProductionNo
                ' Expense numbers use the grid row index, not a counter, so skipped rows leave
                ' gaps. With ProductionNo X, the row at index 4 becomes X-0005 even if earlier
                ' rows were skipped.
                _det.ProductionExpenseNo = _Production.ProductionNo & "-" & (_row.Index + 1).ToString("0000")
                _det.AccountNo = _row.Cells(AccountNoColumn.Index).Value.ToString
                _det.Amount = _row.Cells(ExpenseAmountColumn.Index).Value
                ' The apply-to-item flag is copied straight from the check cell's value.
                _det.IsApplyToItem = _row.Cells(IsApplyToItemColumn.Index).Value

                _lstProductionExpense.Add(_det)


            Next

            Dim _lstProductionAccount As New List(Of ProductionResultAccount)

            ' Result-account rows are read through the AccountNoColumn and ExpenseAmountColumn
            ' indexes, so this grid's column positions must line up with those of the expense
            ' grid.
            For i As Integer = 0 To VDataGridView2.Rows.Count - 1
                Dim _row As DataGridViewRow = Me.VDataGridView2.Rows(i)
                If _row.IsNewRow Then
                    Continue For
                End If

                If _row.Cells(AccountNoColumn.Index).Value Is Nothing Then
                    Continue For
                ElseIf _row.Cells(ExpenseAmountColumn.Index).Value Is Nothing Then
                    MessageBox.ShowExpenseAmountNullWarning()
                    Exit Sub
                ElseIf _row.Cells(ExpenseAmountColumn.Index).Value.ToString = "" Then
                    MessageBox.ShowExpenseAmountNullWarning()
                    Exit Sub
                ElseIf CDec(_row.Cells(ExpenseAmountColumn.Index).Value) <= 0 Then
                    MessageBox.ShowExpenseAmountNegativeWarning()
                    Exit Sub
                End If

                Dim _det As New ProductionResultAccount
                _det.ProductionNo = _Production.ProductionNo
                ' As with expenses, the number follows the row index plus one, so it may have
                ' gaps.
                _det.ProductionResultAccountNo = _Production.ProductionNo & "-" & (_row.Index + 1).ToString("0000")
                _det.AccountNo = _row.Cells(AccountNoColumn.Index).Value.ToString
                _det.Amount = _row.Cells(ExpenseAmountColumn.Index).Value

                _lstProductionAccount.Add(_det)

            Next

            Dim _lstProductionResult As New List(Of ProductionResult)

            Dim _next As Integer = 0
            ' Result rows follow the same skip and validation rules as detail rows, using the
            ' grid's own "1"-suffixed columns.
            For n As Integer = 0 To Me.VDataGridView3.Rows.Count - 1

                Dim _row As DataGridViewRow = Me.VDataGridView3.Rows(n)

                Dim _productionResult As New ProductionResult

                If _row.IsNewRow Then
                    Continue For
                End If

                If _row.Cells(ProductNoColumn1.Index).Value Is Nothing Then
                    Continue For
                End If

                If _row.Cells(QtyColumn1.Index).Value Is Nothing Then
                    MessageBox.ShowQtyWarning()
                    Exit Sub
                ElseIf _row.Cells(QtyColumn1.Index).Value.ToString = "" Then
                    MessageBox.ShowQtyWarning()
                    Exit Sub
                ElseIf CDec(_row.Cells(QtyColumn1.Index).Value) <= 0 Then
                    MessageBox.ShowQtyNegativeWarning()
                    Exit Sub
                End If

                Dim _cbW As DataGridViewComboBoxCell
                _cbW = _row.Cells(WarehouseNoColumn1.Index)

                If _cbW.Value Is Nothing Then
                    MessageBox.ShowSelectWarehouseWarning()
                    Exit Sub
                End If

                _next += 1

                ' Result numbers add the PrimaryColumns.StrProductionResultNo prefix and a
                ' three-digit counter, so the first kept result ends in 001.
                _productionResult.ProductionResultNo = _Production.ProductionNo & "-" & PrimaryColumns.StrProductionResultNo & (_next).ToString("000")
                _productionResult.ProductionNo = _Production.ProductionNo
                If _row.Cells(BOMNoColumn1.Index).Value IsNot Nothing Then
                    _productionResult.BillOfMaterialNo = _row.Cells(BOMNoColumn1.Index).Value.ToString
                End If

                'WODetailNo
                If _row.Cells(WODetailNoColumn1.Index).Value IsNot Nothing Then
                    _productionResult.WorkOrderDetailNo = _row.Cells(WODetailNoColumn1.Index).Value.ToString
                End If

                _productionResult.ProductNo = _row.Cells(ProductNoColumn1.Index).Value.ToString

                _productionResult.Qty = _row.Cells(QtyColumn1.Index).Value

                If Not (_row.Cells(WeightColumn1.Index).Value Is Nothing OrElse _row.Cells(WeightColumn1.Index).Value.ToString.Trim = "") Then
                    _productionResult.Weight = CDec(_row.Cells(WeightColumn1.Index).Value)
                End If

                _productionResult.WarehouseNo = _cbW.Value

                _cbW = _row.Cells(UnitColumn1.Index)

                If _row.Cells(ProductNameColumn1.Index).Value Is Nothing Then
                    _productionResult.ProductName = ""
                ElseIf _row.Cells(ProductNameColumn1.Index).Value.ToString.Trim = "" Then
                    _productionResult.ProductName = ""
                Else
                    _productionResult.ProductName = _row.Cells(ProductNameColumn1.Index).Value.ToString
                End If

                If _row.Cells(DescriptionColumn1.Index).Value Is Nothing Then
                    _productionResult.Description = Nothing
                ElseIf _row.Cells(DescriptionColumn1.Index).Value.ToString.Trim = "" Then
                    _productionResult.Description = Nothing
                Else
                    _productionResult.Description = _row.Cells(DescriptionColumn1.Index).Value.ToString
                End If

                Dim _cbU As DataGridViewComboBoxCell = _row.Cells(UnitColumn1.Index)
                If _cbU.Value Is Nothing Then
                    _productionResult.UnitName = ""
                Else
                    _productionResult.UnitName = _cbU.Value.ToString
                End If

                Dim _Product As Product = CType(_row.Cells(ProductIDColumn1.Index).Tag, Product)

                If Not _row.Cells(SerialNumberColumn1.Index).Tag Is Nothing Then

                    ' Combination results produce ProductionResultCombination records keyed by the
                    ' result number rather than the detail number.
                    If _Product.ProductControlTypeNo = EnumProductControlType.Combination Then
                        If _row.Cells(SerialNumberColumn1.Index).Tag Is Nothing Then
                            MessageBox.ShowCombinationCantNullWarning()
                            Exit Sub
                        End If

                        Dim _dtPSC As DataTable = CType(_row.Cells(SerialNumberColumn1.Index).Tag, DataTable)

                        Dim q = From r As DataRow In _dtPSC.AsEnumerable
                                Select New ProductionResultCombination With {
                                    .ProductionNo = _Production.ProductionNo,
                                    .ProductionResultNo = _productionResult.ProductionResultNo,
                                    .CombinationNo = CLng(r.Item(DbColumns.CombinationNo)),
                                    .Qty = CDec(r.Item(DbColumns.Qty))
                        }
                        _lstProductionResultComb.AddRange(q)
                    ElseIf _Product.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                        Dim _lstPSC = CType(_row.Cells(SerialNumberColumn1.Index).Tag, List(Of ProductSerialNumberInherit)).ToList()

                        If _row.Cells(SerialNumberColumn1.Index).Tag Is Nothing Then
                            MessageBox.ShowSNCantNullWarning()
                            Exit Sub
                        ElseIf _lstPSC.Count = 0 Then
                            MessageBox.ShowSNCantNullWarning()
                            Exit Sub
                        End If

                        ' Serials here are tagged with the result number as DetailNo, which keeps
                        ' them apart from serials tagged with detail numbers.
                        Dim q = From p In _lstPSC
                                Select New ProductSerialNumberInherit() With {
                                    .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                    .ProductSerialNumberID = p.ProductSerialNumberID,
                                    .ProductNo = p.ProductNo,
                                    .ExpiredDate = p.ExpiredDate,
                                    .Qty = p.Qty,
                                    .RefNo = _Production.ProductionNo,
                                    .DetailNo = _productionResult.ProductionResultNo
                                }
                        _lstPScbefore.AddRange(q.ToList)
                    End If
                End If

                _lstProductionResult.Add(_productionResult)
            Next

            ' These counts are taken only after every grid has been validated. A production needs
            ' at least one detail and one result, while expenses and result accounts may be empty.
            If _lstProductionDetail.Count = 0 Then
                MessageBox.ShowProductionDetailWarning()
                Exit Sub
            End If

            If _lstProductionResult.Count = 0 Then
                MessageBox.ShowProductionResultWarning()
                Exit Sub
            End If

            Dim _Finish As Boolean = False

            If _State = StatusForm.Add Then
                ' A new production is saved in a single call, with an empty process list, no XML
                ' document and True as the final argument.
                _Finish = SQL.SaveProductionWithSP(_Production, _lstProductionExpense, _lstProductionDetail, _lstProductionResult, _lstPScafter, _lstPScbefore, _lstProductionAccount, _lstProductionDetailComb, _lstProductionResultComb, New List(Of RefProcess), Nothing, True)
            Else
                ' An edit first deletes the stored production and then saves the rebuilt one. The
                ' same _lstRefProcess list instance is handed to both calls, so anything the
                ' delete adds to it reaches the save.
                Dim _ProductionDetailXMLDoc As XElement = Nothing
                Dim _lstRefProcess As New List(Of RefProcess)
                Dim lstProduction As New List(Of Production)
                lstProduction.Add(_EditedObject)
                SQL.DeleteProductionWithSP(lstProduction, _lstProductionDetail, _lstProductionResult, _lstRefProcess, _ProductionDetailXMLDoc, False)

                _Finish = SQL.SaveProductionWithSP(_Production, _lstProductionExpense, _lstProductionDetail, _lstProductionResult, _lstPScafter, _lstPScbefore, _lstProductionAccount, _lstProductionDetailComb, _lstProductionResultComb, _lstRefProcess, _ProductionDetailXMLDoc, False)
            End If

            ' Only a successful save prints, resets or closes the form; a failure leaves the form
            ' open with its data intact.
            If _Finish Then
                If IsPrint Then
                    ' Printing uses the ProductionNo just saved, which for a new record is the
                    ' number generated above.
                    Print(False, _Production.ProductionNo, Nothing)
                End If
                If IsNext Then
                    If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        ' _HasSaved records that something was saved even though the form stays
                        ' open for the next entry.
                        _HasSaved = True
                        Status = StatusForm.Add
                        ' Clearing _EditedObject and switching to Add makes the next Save create a
                        ' fresh record instead of editing the one just written.
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                ' Nothing on the form is cleared, so the user can correct the data and call Save
                ' again.
                MessageBox.ShowSaveFailed()
            End If

        End If

    End Sub
End Class
