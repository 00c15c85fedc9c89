' Keeps four grids on the production form in step with what the user types or picks: expense
' accounts, other accounts, input products and result products. Each grid has a browse-dialog
' button handler and a CellEndEdit handler, and both feed the chosen record into a row-update
' method that writes the account or product cells and keeps the record in a cell Tag. The two
' product grids share the form-level IsTextButtonClicked flag: the button handler sets it before
' ending the edit, and the CellEndEdit handler clears it. Amount edits recompute the grid totals
' into the form's total text boxes.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.DbColumns
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.BaseForm
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio.ReportDeclarationFunction

Partial Public Class ProductionForm
	Inherits DevExpress.XtraEditors.XtraForm

	''' <summary>
	''' Only the account ID column opens the account browser. EndEdit runs first so the typed text
	''' is settled before the row is overwritten. Marking the cell dirty also raises
	''' CurrentCellDirtyStateChanged, which commits the edit. The dialog is disposed whether or not
	''' the user confirmed.
	''' </summary>
	Private Sub ExpenseVDataGridView_TextBoxButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles ExpenseVDataGridView.TextBoxButtonClicked
		If (e.ColumnIndex = AccountIDColumn.Index) Then
            Dim dlg As New BrowseForm
            dlg.BrowseType = BrowseForm.BrowseTypes.Account
            If dlg.ShowDialog() = DialogResult.OK Then
                ExpenseVDataGridView.EndEdit()
				ExpenseVDataGridView.NotifyCurrentCellDirty(True)
				UpdateExpenseRow(e.RowIndex, dlg.SelectedObject)
                ExpenseVDataGridView.NotifyCurrentCellDirty(False)
            End If
            dlg.Dispose()
		End If
	End Sub
	''' <summary>
	''' Deleting expense rows changes the sum, so the total is rebuilt from the remaining rows.
	''' </summary>
	Private Sub ExpenseVDataGridView_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles ExpenseVDataGridView.RowsRemoved
		CalculateExpense()
	End Sub
	''' <summary>
	''' Commits each change as soon as the cell turns dirty, so cell values and the CellEndEdit
	''' logic see the new value without the user leaving the cell.
	''' </summary>
	Private Sub ExpenseVDataGridView_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles ExpenseVDataGridView.CurrentCellDirtyStateChanged
		If ExpenseVDataGridView.IsCurrentCellDirty Then
			ExpenseVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
		End If
	End Sub
	''' <summary>
	''' Typed account IDs are looked up upper-cased and applied to the row. A lookup that finds
	''' nothing reaches UpdateExpenseRow as Nothing, which blanks the row's account cells. Blank or
	''' empty ID cells leave the row unchanged.
	''' </summary>
	Private Sub ExpenseVDataGridView_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles ExpenseVDataGridView.CellEndEdit
		If e.ColumnIndex = AccountIDColumn.Index Then
			If ExpenseVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
				Exit Sub
			End If
			If ExpenseVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim <> "" Then
				Dim objAcc As Account = SQL.SelectObject(Of Account)(AccountID, ExpenseVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
				UpdateExpenseRow(e.RowIndex, objAcc)
			End If
		ElseIf e.ColumnIndex = ExpenseAmountColumn.Index Then
			' An amount cell that was never filled skips recalculation entirely.
			If ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
				Exit Sub
			End If
			If IsNumeric(ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
				CalculateExpense()
			Else
				' Non-numeric input is replaced by "0" before summing, because CalculateExpense
				' applies CDec to every non-blank amount and would fail on text.
				ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
				CalculateExpense()
			End If
		End If
	End Sub
	''' <summary>
	''' Accepts a DataRow, a DataRowView (its underlying row is used) or an Account, and converts
	''' the first two to an Account. Any other input, including Nothing, clears the row's account
	''' cells. The apply-to-item check box is set to True in both cases.
	''' </summary>
	Private Sub UpdateExpenseRow(RowIdx As Integer, obj As Object)
		Dim Acc As Account = Nothing
		If TypeOf obj Is DataRow Then
			Acc = SQL.ConvertToObject(Of Account)(obj)
		ElseIf TypeOf obj Is DataRowView Then
			Acc = SQL.ConvertToObject(Of Account)(CType(obj, DataRowView).Row)
		ElseIf TypeOf obj Is Account Then
			Acc = obj
		End If
		If Acc IsNot Nothing Then
			With (ExpenseVDataGridView.Rows(RowIdx))
				.Cells(AccountNoColumn.Index).Value = Acc.AccountNo
				.Cells(AccountIDColumn.Index).Value = Acc.AccountID
				' The full Account is kept in the account number cell's Tag, so later code can
				' read the whole record without another lookup.
				.Cells(AccountNoColumn.Index).Tag = Acc
				.Cells(AccountNameColumn.Index).Value = Acc.AccountName
				.Cells(IsApplyToItemColumn.Index).Value = True
			End With
		Else
			With (ExpenseVDataGridView.Rows(RowIdx))
				.Cells(AccountNoColumn.Index).Value = Nothing
				.Cells(AccountIDColumn.Index).Value = Nothing
				.Cells(AccountNoColumn.Index).Tag = Nothing
				.Cells(AccountNameColumn.Index).Value = Nothing
				.Cells(IsApplyToItemColumn.Index).Value = True
			End With
		End If
	End Sub

	''' <summary>
	''' Same conversion rules as UpdateExpenseRow, applied to a row of VDataGridView2. The column
	''' indexes come from the expense grid's account columns, and the apply-to-item cell is not
	''' touched.
	''' </summary>
	Private Sub UpdateOtherAccountRow(RowIdx As Integer, obj As Object)
		Dim Acc As Account = Nothing
		If TypeOf obj Is DataRow Then
			Acc = SQL.ConvertToObject(Of Account)(obj)
		ElseIf TypeOf obj Is DataRowView Then
			Acc = SQL.ConvertToObject(Of Account)(CType(obj, DataRowView).Row)
		ElseIf TypeOf obj Is Account Then
			Acc = obj
		End If
		If Acc IsNot Nothing Then
			With (VDataGridView2.Rows(RowIdx))
				.Cells(AccountNoColumn.Index).Value = Acc.AccountNo
				.Cells(AccountIDColumn.Index).Value = Acc.AccountID
				.Cells(AccountNoColumn.Index).Tag = Acc
				.Cells(AccountNameColumn.Index).Value = Acc.AccountName
			End With
		Else
			With (VDataGridView2.Rows(RowIdx))
				.Cells(AccountNoColumn.Index).Value = Nothing
				.Cells(AccountIDColumn.Index).Value = Nothing
				.Cells(AccountNoColumn.Index).Tag = Nothing
				.Cells(AccountNameColumn.Index).Value = Nothing
			End With
		End If
	End Sub
	''' <summary>
	''' Both branches do nothing, so editing is never cancelled here.
	''' </summary>
	Private Sub ExpenseVDataGridView_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles ExpenseVDataGridView.CellBeginEdit
		If e.ColumnIndex = AccountIDColumn.Index Then

			Exit Sub
		ElseIf e.ColumnIndex = UnitColumn.Index Then

		End If
	End Sub

	Private Sub ExpenseVDataGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles ExpenseVDataGridView.CellContentClick

	End Sub
	
	''' <summary>
	''' Sums every non-blank amount in the expense grid, skipping the new-row placeholder. Decimal's
	''' Nothing is 0, so an empty grid shows zero. Example: amounts "10", blank and "2.5" give 12.5,
	''' formatted with DecimalFormat.
	''' </summary>
	Private Sub CalculateExpense()
		Dim amt As Decimal = Nothing
		If ExpenseVDataGridView.Rows.Count > 0 Then
			For Each dgv As DataGridViewRow In ExpenseVDataGridView.Rows
				If dgv.IsNewRow Then Continue For
                If dgv.Cells(ExpenseAmountColumn.Index).Value Is Nothing OrElse dgv.Cells(ExpenseAmountColumn.Index).Value.ToString.Trim = "" Then Continue For
                amt += CDec(dgv.Cells(ExpenseAmountColumn.Index).Value)
			Next
		End If
        TotalExpenseMultiTypeTextBox.Text = amt.ToString(DecimalFormat)
	End Sub
	''' <summary>
	''' Same summing for VDataGridView2 into MultiTypeTextBox1. No handler here rewrites non-numeric
	''' text in that column, so its cells must already be blank or numeric for CDec to succeed.
	''' </summary>
	Private Sub CalculateNonExpense()
		Dim amt As Decimal = Nothing
		If VDataGridView2.Rows.Count > 0 Then
			For Each dgv As DataGridViewRow In VDataGridView2.Rows
				If dgv.IsNewRow Then Continue For
                If dgv.Cells(VDataGridViewMultiTypeTextBoxColumn1.Index).Value Is Nothing OrElse dgv.Cells(VDataGridViewMultiTypeTextBoxColumn1.Index).Value.ToString.Trim = "" Then Continue For
                amt += CDec(dgv.Cells(VDataGridViewMultiTypeTextBoxColumn1.Index).Value)
			Next
		End If
        MultiTypeTextBox1.Text = amt.ToString(DecimalFormat)
	End Sub
	''' <summary>
	''' Fills an input-product row from a DataRow, a DataRowView or a Product. When ProductUnit is
	''' Nothing, the product's units are queried one by one; a caller that passes a preloaded list
	''' avoids that query. Nothing, or an unrecognised type, clears the row including the unit
	''' combo's binding.
	''' </summary>
	Private Sub UpdateRow(RowIdx As Integer, obj As Object, ByVal ProductUnit As List(Of ProductUnit))
		Dim Pdt As Product = Nothing
		If TypeOf obj Is DataRow Then
			Pdt = SQL.ConvertToObject(Of Product)(obj)
		ElseIf TypeOf obj Is DataRowView Then
			Pdt = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
		ElseIf TypeOf obj Is Product Then
			Pdt = obj
		End If
		If Pdt IsNot Nothing Then
			With CType(VDataGridView1.Rows(RowIdx), DataGridViewRow)
				' Quantity can only be typed for products whose control type is NoControl; any
				' other control type locks the quantity cell.
				If Pdt.ProductControlTypeNo <> EnumProductControlType.NoControl Then
					.Cells(QtyColumn.Index).ReadOnly = True
				Else
					.Cells(QtyColumn.Index).ReadOnly = False
				End If
				.Cells(ProductNoColumn.Index).Value = Pdt.ProductNo
				.Cells(ProductIDColumn.Index).Value = Pdt.ProductID
				' The Product kept in the ID cell's Tag is what the serial-number button checks
				' before it proceeds.
				.Cells(ProductIDColumn.Index).Tag = Pdt
				.Cells(ProductNameColumn.Index).Value = Pdt.ProductName
				.Cells(WarehouseColumn.Index).Value = Pdt.WarehouseNo

				If Pdt.Unit.Trim <> "" Then
					Dim PdtUnit As List(Of ProductUnit) = Nothing
					If ProductUnit IsNot Nothing Then
						' Keeps only this product's units from the supplied list, sorted by unit
						' name.
						PdtUnit = (From pu As ProductUnit In ProductUnit Where pu.ProductNo = Pdt.ProductNo Order By pu.UnitName Select pu).ToList
					Else
						PdtUnit = SQL.SelectProductUnitByProductNo(Pdt.ProductNo, "")
					End If
					Dim objPdtUnit As New ProductUnit
					objPdtUnit.ConvertionValue = 1
					objPdtUnit.ProductNo = Pdt.ProductNo
					objPdtUnit.UnitName = Pdt.Unit
					' The product's own unit goes first with a conversion value of 1. Example:
					' base unit "PCS" with stored units "DOZ" and "BOX" gives the list PCS, BOX,
					' DOZ.
					PdtUnit.Insert(0, objPdtUnit)
					Dim cbm As DataGridViewComboBoxCell = CType(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
					cbm.ReadOnly = False
					' The data source is cleared before the display and value members change, so
					' the new members are never applied to the previous product's list.
					cbm.DataSource = Nothing
					cbm.DisplayMember = UnitName
					cbm.ValueMember = UnitName
					cbm.DataSource = PdtUnit
					' Set after binding so the value is matched against the new list; a default
					' unit missing from the list falls back to the product's own unit.
					Dim UnitValue As String = ShownUnit(Pdt, PdtUnit)
					cbm.Value = UnitValue
				Else
					Dim cbUnit As DataGridViewComboBoxCell = CType(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
					' Without a base unit, the cell is bound to a single placeholder entry of
					' three spaces and locked. Its value is cleared before rebinding, so a unit
					' from the previous product is not left outside the new list.
					cbUnit.DataSource = Nothing
					cbUnit.Value = Nothing
					cbUnit.ReadOnly = True
					Dim dsInventoryUnit As New List(Of ProductUnit)
					Dim newRow As ProductUnit = New ProductUnit
					newRow.ProductNo = Pdt.ProductNo
					newRow.UnitName = Space(3)
					newRow.ConvertionValue = 1
					dsInventoryUnit.Add(newRow)
					cbUnit.ValueMember = UnitName
					cbUnit.DisplayMember = UnitName
					cbUnit.DataSource = dsInventoryUnit
				End If

			End With
		Else
			With CType(VDataGridView1.Rows(RowIdx), DataGridViewRow)
				.Cells(ProductNoColumn.Index).Value = Nothing
				.Cells(ProductIDColumn.Index).Value = Nothing
				.Cells(ProductIDColumn.Index).Tag = Nothing
				.Cells(ProductNameColumn.Index).Value = Nothing
				.Cells(WarehouseColumn.Index).Value = Nothing
				Dim cbUnit As DataGridViewComboBoxCell = CType(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
				cbUnit.Value = Nothing
				' Unbinding in this order, value first and then members and source, leaves the
				' combo empty with no stale list for the next product.
				cbUnit = CType(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
				cbUnit.DisplayMember = Nothing
				cbUnit.ValueMember = Nothing
				cbUnit.DataSource = Nothing
				cbUnit.Value = Nothing
			End With
		End If
	End Sub
    ''' <summary>
    ''' Mirrors UpdateRow for the result-product grid VDataGridView3, using its own column set (the
    ''' columns ending in 1). Unit lists, the read-only quantity rule, the Tag and the clearing
    ''' behave exactly as in UpdateRow.
    ''' </summary>
    Private Sub ResultUpdateRow(RowIdx As Integer, obj As Object, ByVal ProductUnit As List(Of ProductUnit))
        Dim Pdt As Product = Nothing
        If TypeOf obj Is DataRow Then
            Pdt = SQL.ConvertToObject(Of Product)(obj)
        ElseIf TypeOf obj Is DataRowView Then
            Pdt = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            Pdt = obj
        End If
        If Pdt IsNot Nothing Then
            With CType(VDataGridView3.Rows(RowIdx), DataGridViewRow)
                If Pdt.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                    .Cells(QtyColumn1.Index).ReadOnly = True
                Else
                    .Cells(QtyColumn1.Index).ReadOnly = False
                End If
                .Cells(ProductNoColumn1.Index).Value = Pdt.ProductNo
                .Cells(ProductIDColumn1.Index).Value = Pdt.ProductID
                .Cells(ProductIDColumn1.Index).Tag = Pdt
                .Cells(ProductNameColumn1.Index).Value = Pdt.ProductName
                .Cells(WarehouseNoColumn1.Index).Value = Pdt.WarehouseNo

                If Pdt.Unit.Trim <> "" Then
                    Dim PdtUnit As List(Of ProductUnit) = Nothing
                    If ProductUnit IsNot Nothing Then
                        ' Filters the supplied list to this product and sorts it by unit name. The
                        ' base unit is then placed first.
                        PdtUnit = (From pu As ProductUnit In ProductUnit Where pu.ProductNo = Pdt.ProductNo Order By pu.UnitName Select pu).ToList
                    Else
                        PdtUnit = SQL.SelectProductUnitByProductNo(Pdt.ProductNo, "")
                    End If
                    Dim objPdtUnit As New ProductUnit
                    objPdtUnit.ConvertionValue = 1
                    objPdtUnit.ProductNo = Pdt.ProductNo
                    objPdtUnit.UnitName = Pdt.Unit
                    PdtUnit.Insert(0, objPdtUnit)
                    Dim cbm As DataGridViewComboBoxCell = CType(.Cells(UnitColumn1.Index), DataGridViewComboBoxCell)
                    cbm.ReadOnly = False
                    cbm.DataSource = Nothing
                    cbm.DisplayMember = UnitName
                    cbm.ValueMember = UnitName
                    cbm.DataSource = PdtUnit
                    ' A default unit missing from the list falls back to the product's own unit.
                    Dim UnitValue As String = ShownUnit(Pdt, PdtUnit)
                    cbm.Value = UnitValue
                Else
                    Dim cbUnit As DataGridViewComboBoxCell = CType(.Cells(UnitColumn1.Index), DataGridViewComboBoxCell)
                    ' Same three-space placeholder as in UpdateRow, used when the product has no
                    ' base unit.
                    cbUnit.DataSource = Nothing
                    cbUnit.Value = Nothing
                    cbUnit.ReadOnly = True
                    Dim dsInventoryUnit As New List(Of ProductUnit)
                    Dim newRow As ProductUnit = New ProductUnit
                    newRow.ProductNo = Pdt.ProductNo
                    newRow.UnitName = Space(3)
                    newRow.ConvertionValue = 1
                    dsInventoryUnit.Add(newRow)
                    cbUnit.ValueMember = UnitName
                    cbUnit.DisplayMember = UnitName
                    cbUnit.DataSource = dsInventoryUnit
                End If

            End With
        Else
            With CType(VDataGridView3.Rows(RowIdx), DataGridViewRow)
                .Cells(ProductNoColumn1.Index).Value = Nothing
                .Cells(ProductIDColumn1.Index).Value = Nothing
                .Cells(ProductIDColumn1.Index).Tag = Nothing
                .Cells(ProductNameColumn1.Index).Value = Nothing
                .Cells(WarehouseNoColumn1.Index).Value = Nothing
                Dim cbUnit As DataGridViewComboBoxCell = CType(.Cells(UnitColumn1.Index), DataGridViewComboBoxCell)
                cbUnit.Value = Nothing
                cbUnit = CType(.Cells(UnitColumn1.Index), DataGridViewComboBoxCell)
                cbUnit.DisplayMember = Nothing
                cbUnit.ValueMember = Nothing
                cbUnit.DataSource = Nothing
                cbUnit.Value = Nothing
            End With
        End If
    End Sub

    ''' <summary>
    ''' Neither branch cancels the edit, so every cell stays editable as far as this handler is
    ''' concerned.
    ''' </summary>
    Private Sub VDataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        If e.ColumnIndex = ProductIDColumn.Index Then

            Exit Sub
        ElseIf e.ColumnIndex = UnitColumn.Index Then

        End If
    End Sub
    Private Sub VDataGridView3_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles VDataGridView3.CellBeginEdit
        If e.ColumnIndex = ProductIDColumn1.Index Then

            Exit Sub
        ElseIf e.ColumnIndex = UnitColumn1.Index Then

        End If
    End Sub
    ''' <summary>
    ''' Switching the unit combo editor to DropDown lets the user type a unit name. The typed text
    ''' is then suggested from the bound unit list.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cb As DataGridViewComboBoxEditingControl = e.Control
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub
    ''' <summary>
    ''' Same typed-entry and suggestion setup for the result grid's combo editors.
    ''' </summary>
    Private Sub VDataGridView3_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView3.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cb As DataGridViewComboBoxEditingControl = e.Control
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub
    ''' <summary>
    ''' A confirmed product browse sets IsTextButtonClicked before EndEdit, so CellEndEdit skips its
    ''' own text lookup and the row keeps the browsed product. The serial-number button proceeds
    ''' only when the row's ID cell Tag holds a Product put there by UpdateRow; otherwise it warns
    ''' and stops.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If (e.ColumnIndex = ProductIDColumn.Index) Then
            Dim dlg As New BrowseForm
            dlg.BrowseType = BrowseForm.BrowseTypes.AllProductIncludeGroup
            If dlg.ShowDialog() = DialogResult.OK Then
                IsTextButtonClicked = True
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                ' Nothing is passed for the unit list, so UpdateRow queries the units for this one
                ' product.
                UpdateRow(e.RowIndex, dlg.SelectedObject, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            dlg.Dispose()
        ElseIf (e.ColumnIndex = SerialNumberColumn.Index) Then
            Dim objPdt As Product = Nothing
            If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag Is Product Then
                objPdt = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag
            Else
                MessageBox.ShowSelectItemsWarning()
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same browse and serial-number rules as VDataGridView1_ButtonClicked, routed to
    ''' ResultUpdateRow for the result grid.
    ''' </summary>
    Private Sub VDataGridView3_ButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles VDataGridView3.TextBoxButtonClicked
        If (e.ColumnIndex = ProductIDColumn1.Index) Then
            Dim dlg As New BrowseForm
            dlg.BrowseType = BrowseForm.BrowseTypes.AllProductIncludeGroup
            If dlg.ShowDialog() = DialogResult.OK Then
                IsTextButtonClicked = True
                VDataGridView3.EndEdit()
                VDataGridView3.NotifyCurrentCellDirty(True)
                ResultUpdateRow(e.RowIndex, dlg.SelectedObject, Nothing)
                VDataGridView3.NotifyCurrentCellDirty(False)
            End If
            dlg.Dispose()
        ElseIf (e.ColumnIndex = SerialNumberColumn1.Index) Then
            Dim objPdt As Product = Nothing
            If TypeOf VDataGridView3.Rows(e.RowIndex).Cells(ProductIDColumn1.Index).Tag Is Product Then
                objPdt = VDataGridView3.Rows(e.RowIndex).Cells(ProductIDColumn1.Index).Tag
            Else
                MessageBox.ShowSelectItemsWarning()
                Exit Sub
            End If
        End If
    End Sub
   
    ''' <summary>
    ''' A typed product ID is looked up upper-cased only when the edit did not come from the browse
    ''' button. Every path through the ID column resets IsTextButtonClicked, so the next typed edit
    ''' is looked up again.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                IsTextButtonClicked = False
                Exit Sub
            End If
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim = "" Then
                IsTextButtonClicked = False
                Exit Sub
            End If
            If Not IsTextButtonClicked Then
                Dim objPdt As Product = SQL.SelectObject(Of Product)(ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, objPdt, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
                ' The COGS price is reset to 0 only after a typed lookup. A browsed product leaves
                ' the existing price in place.
                VDataGridView1.Rows(e.RowIndex).Cells(COGSPriceColumn.Index).Value = 0
            End If
            IsTextButtonClicked = False
        End If
    End Sub
    ''' <summary>
    ''' Same typed-lookup rules for the result grid. Its COGS price cell is reset to 0 after each
    ''' typed lookup, while a browsed product leaves it unchanged.
    ''' </summary>
    Private Sub VDataGridView3_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView3.CellEndEdit
        If e.ColumnIndex = ProductIDColumn1.Index Then
            If VDataGridView3.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                IsTextButtonClicked = False
                Exit Sub
            End If
            If VDataGridView3.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim = "" Then
                IsTextButtonClicked = False
                Exit Sub
            End If
            If Not IsTextButtonClicked Then
                ' A lookup that finds nothing passes Nothing to ResultUpdateRow, which clears the
                ' row's product cells and its unit binding.
                Dim objPdt As Product = SQL.SelectObject(Of Product)(ProductID, VDataGridView3.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                VDataGridView3.NotifyCurrentCellDirty(True)
                ResultUpdateRow(e.RowIndex, objPdt, Nothing)
                VDataGridView3.NotifyCurrentCellDirty(False)
                VDataGridView3.Rows(e.RowIndex).Cells(COGSPriceColumn1.Index).Value = 0
            End If
            IsTextButtonClicked = False
        End If
    End Sub

End Class
