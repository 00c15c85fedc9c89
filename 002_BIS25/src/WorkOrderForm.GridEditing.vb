' Handles editing in the three grids of the work order form and a few of its buttons. The result
' grid holds one line per product or bill of material. The material and expense grids hold rows
' whose Tag carries a WorkOrderMaterial or WorkOrderCost. Each typed ID or dialog pick is resolved
' to an object and written into its row, and a changed quantity, cost or hour flows back into the
' row object and then into the totals of the result grid's current row. The
' ResultIsTextButtonClicked and MaterialIsTextButtonClicked flags coordinate the dialog handlers
' with CellEndEdit so that a pick is not also looked up from the typed text.
Imports IxroRel
Imports IxroRel.Control
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Partial Public Class WorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Variables"
#End Region

#Region "Properties"


#End Region

#Region "Results DataGridView"


    ''' <summary>
    ''' Runs only for the product ID column, and only when the cell holds text after trimming. The
    ''' typed value is upper-cased before the lookup, so "ab-01" and "AB-01" resolve to the same
    ''' product. A null or blank cell does nothing and leaves the flag as it is.
    ''' </summary>
    Private Sub ResultVDataGridView_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles ResultVDataGridView.CellEndEdit
        If e.ColumnIndex = Me.WoDetProductIDColumn.Index Then
            If Me.ResultVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                If Me.ResultVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString().Trim() <> "" Then
                    If Me.ResultIsTextButtonClicked = False Then

                        Dim tProd As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, Me.ResultVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper(), "")

                        ' The dirty notifications bracket the row rewrite so that the grid treats
                        ' the cell as changed while UpdateRowResult fills the row, then as settled
                        ' once it is done.
                        Me.ResultVDataGridView.NotifyCurrentCellDirty(True)
                        UpdateRowResult(e.RowIndex, tProd, False, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Me.ResultVDataGridView.NotifyCurrentCellDirty(False)
                    End If
                    ' The flag is cleared here when the cell holds non-blank text, and by the button
                    ' handler after EndEdit, so each dialog pick suppresses at most one lookup.
                    Me.ResultIsTextButtonClicked = False

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancelling every data error keeps bad cell values in this grid from reaching the grid's
    ''' default error handling.
    ''' </summary>
    Private Sub ResultVDataGridView_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles ResultVDataGridView.DataError
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Removing any result row empties both child grids entirely, whichever row was removed,
    ''' because their contents belong to a result line.
    ''' </summary>
    Private Sub ResultVDataGridView_RowsRemoved(ByVal sender As Object, ByVal e As DataGridViewRowsRemovedEventArgs) Handles ResultVDataGridView.RowsRemoved
        Me.MaterialVDataGridView.Rows.Clear()
        Me.ExpenseVDataGridView.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Two columns open a browse dialog, and each follows the same order. The flag is raised so
    ''' that the CellEndEdit raised by EndEdit skips its text lookup. The flag is then lowered, and
    ''' the dialog's selection is written into the row. The product column passes False as the third
    ''' UpdateRowResult argument and the title column passes True.
    ''' </summary>
    Private Sub ResultVDataGridView_TextBoxButtonClicked(ByVal sender As Object, ByVal e As VDataGridViewButtonClickedEventArgs) Handles ResultVDataGridView.TextBoxButtonClicked
        If e.ColumnIndex = Me.WoDetProductIDColumn.Index Then
            Dim formBrowse As New BrowseForm
            formBrowse.BrowseType = BrowseForm.BrowseTypes.ProductResult
            If formBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.ResultIsTextButtonClicked = True
                Me.ResultVDataGridView.EndEdit()
                Me.ResultIsTextButtonClicked = False
                Me.ResultVDataGridView.NotifyCurrentCellDirty(True)
                UpdateRowResult(e.RowIndex, formBrowse.SelectedObject, False, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                Me.ResultVDataGridView.NotifyCurrentCellDirty(False)
            End If
            ' The dialog is disposed whether or not the user confirmed.
            formBrowse.Dispose()

        ElseIf e.ColumnIndex = WorkOrderTitleColumn.Index Then
            Dim formBrowse As New BrowseForm
            formBrowse.BrowseType = BrowseForm.BrowseTypes.BillofMaterial
            If formBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.ResultIsTextButtonClicked = True
                Me.ResultVDataGridView.EndEdit()
                Me.ResultIsTextButtonClicked = False
                Me.ResultVDataGridView.NotifyCurrentCellDirty(True)
                UpdateRowResult(e.RowIndex, formBrowse.SelectedObject, True, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                Me.ResultVDataGridView.NotifyCurrentCellDirty(False)
            End If
            formBrowse.Dispose()

        End If
    End Sub

#End Region


#Region "Material DataGridView"

    ''' <summary>
    ''' Dispatches on the edited column. A product ID change replaces the row's material. Quantity
    ''' and standard cost changes recompute the row total and then the current result line's total.
    ''' Warehouse and unit changes only update the material object.
    ''' </summary>
    Private Sub MaterialVDataGridView_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles MaterialVDataGridView.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If Me.MaterialVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                If Me.MaterialVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString().Trim() <> "" Then
                    If Me.MaterialIsTextButtonClicked = False Then

                        Dim tProd As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, Me.MaterialVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper(), "")

                        Me.MaterialVDataGridView.NotifyCurrentCellDirty(True)
                        ' DeleteRow is called on the existing row before UpdateMaterialRow refills
                        ' the same index with the looked-up product.
                        Me.DeleteRow(Me.MaterialVDataGridView.Rows(e.RowIndex))
                        Me.UpdateMaterialRow(e.RowIndex, tProd, Nothing)
                        Me.MaterialVDataGridView.NotifyCurrentCellDirty(False)
                    End If
                    Me.MaterialIsTextButtonClicked = False

                End If


            End If
        ElseIf e.ColumnIndex = QtyColumn.Index Then
            ' The material object comes from the current row's Tag, while the new value is read
            ' from Rows(e.RowIndex). Both refer to the row just edited. If the Tag is empty,
            ' nothing is stored, but the result line's total is still recalculated.
            Dim m_tMaterial As WorkOrderMaterial
            m_tMaterial = Me.MaterialVDataGridView.CurrentRow.Tag

            If Not m_tMaterial Is Nothing Then
                m_tMaterial.Qty = MaterialVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                ' The total is recomputed only after Qty is assigned, so CalculateStTotalCost sees
                ' the new quantity.
                m_tMaterial.TotalCost = Me.CalculateStTotalCost(e.RowIndex)
                Me.UpdateMaterial(e.RowIndex, m_tMaterial)
            End If
            Me.CalculateWodetSTTotalCost(Me.ResultVDataGridView.CurrentRow.Index)

        ElseIf e.ColumnIndex = StandardCostColumnST.Index Then
            ' Same sequence as the quantity branch, but the edited value goes into
            ' DefaultStandardCost before the row total and result total are recomputed.
            Dim m_tMaterial As WorkOrderMaterial
            m_tMaterial = Me.MaterialVDataGridView.CurrentRow.Tag

            If Not m_tMaterial Is Nothing Then
                m_tMaterial.DefaultStandardCost = MaterialVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                m_tMaterial.TotalCost = Me.CalculateStTotalCost(e.RowIndex)
                Me.UpdateMaterial(e.RowIndex, m_tMaterial)
            End If
            Me.CalculateWodetSTTotalCost(Me.ResultVDataGridView.CurrentRow.Index)

        ElseIf e.ColumnIndex = WarehouseColumn.Index Then
            ' A null warehouse or unit cell leaves the material unchanged. Neither branch touches
            ' any total.
            If Me.MaterialVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                Dim m_tMaterial As WorkOrderMaterial
                m_tMaterial = Me.MaterialVDataGridView.CurrentRow.Tag
                If Not m_tMaterial Is Nothing Then
                    m_tMaterial.WarehouseNo = MaterialVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                    Me.UpdateMaterial(e.RowIndex, m_tMaterial)
                End If
            End If

        ElseIf e.ColumnIndex = UnitColumn.Index Then
            If Me.MaterialVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                Dim m_tMaterial As WorkOrderMaterial
                m_tMaterial = Me.MaterialVDataGridView.CurrentRow.Tag
                If Not m_tMaterial Is Nothing Then
                    ' The unit name is stored trimmed, so surrounding spaces typed in the cell are
                    ' not kept.
                    m_tMaterial.UnitName = CStr(MaterialVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value).Trim
                    Me.UpdateMaterial(e.RowIndex, m_tMaterial)
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' As with the result grid, every data error in the material grid is cancelled.
    ''' </summary>
    Private Sub MaterialVDataGridView_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles MaterialVDataGridView.DataError
        e.Cancel = True
    End Sub

    Private Sub MaterialVDataGridView_RowsRemoved(ByVal sender As Object, ByVal e As DataGridViewRowsRemovedEventArgs) Handles MaterialVDataGridView.RowsRemoved

        ' The result line's total is recalculated only while material rows remain. Emptying the
        ' grid leaves the previous total as it was.
        If MaterialVDataGridView.RowCount > 0 Then
            Me.CalculateWodetSTTotalCost(Me.ResultVDataGridView.CurrentRow.Index)
        End If

    End Sub

    ''' <summary>
    ''' A material can be browsed only when a real result line is selected: a current row exists, it
    ''' is not the new-row placeholder, and its product number cell is set. Otherwise the user is
    ''' shown the same message in all three cases and nothing else happens.
    ''' </summary>
    Private Sub MaterialVDataGridView_TextBoxButtonClicked(ByVal sender As Object, ByVal e As VDataGridViewButtonClickedEventArgs) Handles MaterialVDataGridView.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then

            If Me.ResultVDataGridView.CurrentRow Is Nothing Then
                MessageBox.ShowWorkOrderResultNull()
                Return
            End If

            If Me.ResultVDataGridView.CurrentRow.IsNewRow Then
                MessageBox.ShowWorkOrderResultNull()
                Return
            End If

            If Me.ResultVDataGridView.CurrentRow.Cells(WoDetProductNoColumn.Index).Value Is Nothing Then
                MessageBox.ShowWorkOrderResultNull()
                Return
            End If

            Dim formBrowse As New BrowseForm
            formBrowse.BrowseType = BrowseForm.BrowseTypes.ProductRelease
            If formBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' CheckMaterial must accept the picked product before the row is touched. A
                ' rejected pick leaves the grid as it was.
                If Me.CheckMaterial(formBrowse.SelectedObject) Then
                    Me.MaterialIsTextButtonClicked = True
                    Me.MaterialVDataGridView.EndEdit()
                    Me.MaterialIsTextButtonClicked = False
                    Me.MaterialVDataGridView.NotifyCurrentCellDirty(True)
                    Me.DeleteRow(Me.MaterialVDataGridView.Rows(e.RowIndex))
                    Me.UpdateMaterialRow(e.RowIndex, formBrowse.SelectedObject, Nothing)
                    ' Unlike the typed-ID path, the dialog path also calls UpdateMaterial with
                    ' Nothing after the row is refilled.
                    Me.UpdateMaterial(e.RowIndex, Nothing)
                    Me.MaterialVDataGridView.NotifyCurrentCellDirty(False)
                End If


            End If
            formBrowse.Dispose()
        End If

    End Sub

#End Region


#Region "Expense DataGridView"

    ''' <summary>
    ''' Dispatches on the edited column of the expense grid. Unlike the other two grids, no flag
    ''' guards the conversion cost lookup here.
    ''' </summary>
    Private Sub ExpenseVDataGridView_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles ExpenseVDataGridView.CellEndEdit
        If e.ColumnIndex = Me.ConvertionCostIDColumn.Index Then

            If Me.ExpenseVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                If Me.ExpenseVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString().Trim <> "" Then

                    ' The typed ID is upper-cased before lookup. RemoveExpense clears the row's
                    ' current entry before UpdateExpenseRow refills it, and the result line's
                    ' total is recalculated afterwards.
                    Dim tExp As ConvertionCost = SQL.SelectObject(Of ConvertionCost)(DbColumns.ConvertionCostID, Me.ExpenseVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper(), "")

                    Me.RemoveExpense(Me.ExpenseVDataGridView.Rows(e.RowIndex))
                    Me.UpdateExpenseRow(e.RowIndex, tExp)
                    Me.CalculateWodetSTTotalCost(Me.ResultVDataGridView.CurrentRow.Index)

                End If
            End If
        ElseIf e.ColumnIndex = TotalCostColumn.Index Then
            ' A non-numeric total is replaced by "0". A null cell is left alone, and no other
            ' total is recalculated here.
            If ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                If Not IsNumeric(ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                    ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
                End If
            End If

        ElseIf e.ColumnIndex = HourColumn.Index Then
            ' Non-numeric hours are ignored entirely, including the result total recalculation.
            ' The row total is hour times cost, so 2.5 hours at a cost of 40000 gives 100000.
            If IsNumeric(Me.ExpenseVDataGridView(HourColumn.Index, e.RowIndex).Value) Then

                Dim m_Workordercost As WorkOrderCost
                m_Workordercost = Me.ExpenseVDataGridView.CurrentRow.Tag

                If Not m_Workordercost Is Nothing Then
                    m_Workordercost.Hour = ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                    m_Workordercost.TotalCost = m_Workordercost.Hour * m_Workordercost.Cost
                    Me.UpdateCost(e.RowIndex, m_Workordercost)
                End If

                Me.CalculateWodetSTTotalCost(Me.ResultVDataGridView.CurrentRow.Index)
            End If

        ElseIf e.ColumnIndex = CostColumn.Index Then
            ' Mirrors the hour branch: a numeric cost is stored, the row total becomes Hour *
            ' Cost, and the result line's total follows.
            If IsNumeric(Me.ExpenseVDataGridView(CostColumn.Index, e.RowIndex).Value) Then

                Dim m_Workordercost As WorkOrderCost
                m_Workordercost = Me.ExpenseVDataGridView.CurrentRow.Tag

                If Not m_Workordercost Is Nothing Then
                    m_Workordercost.Cost = ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                    m_Workordercost.TotalCost = m_Workordercost.Hour * m_Workordercost.Cost
                    Me.UpdateCost(e.RowIndex, m_Workordercost)
                End If

                Me.CalculateWodetSTTotalCost(Me.ResultVDataGridView.CurrentRow.Index)
            End If
        End If
    End Sub

    ''' <summary>
    ''' As for materials, the total is recalculated only while expense rows remain.
    ''' </summary>
    Private Sub ExpenseVDataGridView_RowsRemoved(ByVal sender As Object, ByVal e As DataGridViewRowsRemovedEventArgs) Handles ExpenseVDataGridView.RowsRemoved

        If ExpenseVDataGridView.RowCount > 0 Then
            Me.CalculateWodetSTTotalCost(Me.ResultVDataGridView.CurrentRow.Index)
        End If

    End Sub

    ''' <summary>
    ''' Applies the same three checks on the selected result line as the material dialog, then
    ''' requires CheckExpense to accept the pick.
    ''' </summary>
    Private Sub ExpenseVDataGridView_TextBoxButtonClicked(ByVal sender As Object, ByVal e As VDataGridViewButtonClickedEventArgs) Handles ExpenseVDataGridView.TextBoxButtonClicked

        If e.ColumnIndex = ConvertionCostIDColumn.Index Then

            If Me.ResultVDataGridView.CurrentRow Is Nothing Then
                MessageBox.ShowWorkOrderResultNull()
                Return
            End If

            If Me.ResultVDataGridView.CurrentRow.IsNewRow Then
                MessageBox.ShowWorkOrderResultNull()
                Return
            End If

            If Me.ResultVDataGridView.CurrentRow.Cells(WoDetProductNoColumn.Index).Value Is Nothing Then
                MessageBox.ShowWorkOrderResultNull()
                Return
            End If

            Dim formBrowse As New BrowseForm
            formBrowse.BrowseType = BrowseForm.BrowseTypes.ConvertionCost
            If formBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then

                If Me.CheckExpense(formBrowse.SelectedObject) Then

                    ' EndEdit here runs without a flag, so the CellEndEdit branch above runs first
                    ' for whatever text the cell held. The dialog's selection is then written over
                    ' that row.
                    Me.ExpenseVDataGridView.EndEdit()
                    Me.ExpenseVDataGridView.NotifyCurrentCellDirty(True)
                    Me.RemoveExpense(Me.ExpenseVDataGridView.Rows(e.RowIndex))
                    Me.UpdateExpenseRow(e.RowIndex, formBrowse.SelectedObject)
                    Me.UpdateCost(e.RowIndex, Nothing)
                    Me.ExpenseVDataGridView.NotifyCurrentCellDirty(False)
                End If

            End If
            formBrowse.Dispose()
        End If


    End Sub

#End Region

#Region "Form Bug"

    ''' <summary>
    ''' Setting DialogResult to Cancel before closing tells a caller that opened the form with
    ''' ShowDialog that nothing was confirmed.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The title shows the form's mode. Any status other than Add, View or Edit leaves the title
    ''' unchanged.
    ''' </summary>
    Private Sub WorkOrderForm_StatusFormChanged(ByVal sender As Object, ByVal e As WorkOrderForm.StatusForm) Handles Me.StatusFormChanged
        If e = WorkOrderForm.StatusForm.Add Then
            Me.Text = "Work Order [Baru]"
        ElseIf e = WorkOrderForm.StatusForm.View Then
            Me.Text = "Work Order [View]"
        ElseIf e = WorkOrderForm.StatusForm.Edit Then
            Me.Text = "Work Order [Edit]"
        End If
    End Sub

    ''' <summary>
    ''' After a department is created, the combo box is rebound and its last item is selected. This
    ''' picks the new department only if the binding lists it last.
    ''' </summary>
    Private Sub AddProductionDepartmentButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddProductionDepartmentButton.Click
        If BISGlobalFunction.CreateNewProductionDepartmentDialog = Windows.Forms.DialogResult.OK Then
            Binding.BindProductionDepartmentToComboBox(Me.ProductionDepartmentMultiColumnComboBox)
            Me.ProductionDepartmentMultiColumnComboBox.SelectedIndex = Me.ProductionDepartmentMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Saving from the button always passes False for both Save arguments.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Me.Save(False, False)
    End Sub

#End Region


End Class
