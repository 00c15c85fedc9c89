' Covers the work order form's save, load and grid-editing logic. Save checks the header, collects
' the result lines from the upper grid and flattens each line's materials and costs into single
' lists. It then inserts the whole order, or deletes the stored order and saves it again. LoadData
' reads the details, materials and costs into one mixed list for LoadLogData, which rebuilds the
' result rows and stores each row's materials and costs in hidden cells. Selecting a row calls
' LoadRecord to show those lists in the two lower grids, and the delete handlers keep the lists in
' step with those grids. Typing an existing ID switches the form to Edit and loads that order.
Imports System.Data.SqlClient
Imports System.Xml.Linq
Imports DevExpress.XtraBars
Imports DevExpress.XtraReports.UI
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control
Imports IxroRel.Report
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Partial Public Class WorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' IsNext offers to clear the form for another entry after a successful save, and IsPrint
    ''' prints the saved order first. In View or None state the method does nothing.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        If _State <> StatusForm.View And _State <> StatusForm.None Then
            ' Pending cell edits in all three grids are committed first, so that the values read
            ' below include the cell still being typed in; otherwise that cell would keep its old
            ' value.
            ResultVDataGridView.EndEdit()
            ResultVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
            MaterialVDataGridView.EndEdit()
            MaterialVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
            ExpenseVDataGridView.EndEdit()
            ExpenseVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
            ' Header checks run before any database lookup. Each failure shows a warning, focuses
            ' the field and returns, so nothing is written.
            If WorkOrderNoMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowWorkOrderNoWarning()
                WorkOrderNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If WorkOrderTitleMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowWorkOrderTitleWarning()
                WorkOrderTitleMultiTypeTextBox.Focus()
                Exit Sub
            End If
            Dim WorkOrder As New WorkOrder
            Dim detWo As New List(Of WorkOrderDetail)
            Dim matWo As New List(Of WorkOrderMaterial)
            Dim preWorkOrderCost As New List(Of WorkOrderCost)
            If _State = StatusForm.Add Then
                ' If the typed ID already exists, the user can take a freshly generated ID or go
                ' back and change it.
                If SQL.CheckCode(DbTable.WorkOrder, DbColumns.WorkOrderID, WorkOrderNoMultiTypeTextBox.Text) Then
                    If MessageBox.ShowIDHasBeenUsedContinuous = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                        WorkOrderNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.WorkOrder, DbColumns.WorkOrderID, PrimaryColumns.StrWorkOrder)
                    Else
                        WorkOrderNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If

                End If

                ' The internal WorkOrderNo is always generated here for a new order, 10 wide. It
                ' is separate from the user-visible WorkOrderID taken from the text box.
                WorkOrder.WorkOrderNo = SQL.GenerateNo(DbTable.WorkOrder, DbColumns.WorkOrderNo, PrimaryColumns.StrWorkOrder, 10)
            ElseIf _State = StatusForm.Edit Then
                WorkOrder.WorkOrderNo = _EditedObject.WorkOrderNo
                ' The stored record is read again by its number so that the save works on the
                ' current database copy.
                Dim TP = SQL.SelectObject(Of WorkOrder)(DbColumns.WorkOrderNo, _EditedObject.WorkOrderNo, "")

                If TP Is Nothing Then
                    ' If the record no longer exists, answering Yes switches the form to Add
                    ' through the Status property so the order can be saved as new; No abandons
                    ' the save.
                    If MessageBox.ShowReSave() = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                        Status = StatusForm.Add

                    Else
                        Exit Sub
                    End If

                Else
                    ' Using the fresh copy as the base keeps fields the form does not edit, such
                    ' as the status and the creation info, as stored. The assignments below then
                    ' overwrite only the header fields shown on the form.
                    _EditedObject = TP
                    WorkOrder = TP

                End If

                ' The collision check runs only when the ID was changed, compared
                ' case-insensitively. Keeping the same ID skips it, since that ID belongs to this
                ' order. Unlike Add, no new ID is offered here.
                If _EditedObject.WorkOrderID.ToUpper <> WorkOrderNoMultiTypeTextBox.Text.ToUpper Then
                    If SQL.CheckCode(DbTable.WorkOrder, DbColumns.WorkOrderID, WorkOrderNoMultiTypeTextBox.Text) Then
                        MessageBox.ShowIDHasBeenUsed()
                        WorkOrderNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If

            End If
            If _State = StatusForm.Add Then
                WorkOrder.CreatedBy = SQL.LoginUser.UserName
                WorkOrder.CreatedOn = Now()
                If SQL.LoginUser.BranchNo IsNot Nothing Then
                    ' This branch default is replaced further down by the branch combo's value,
                    ' which is assigned in both Add and Edit.
                    WorkOrder.BranchNo = SQL.LoginUser.BranchNo

                End If

            End If

            WorkOrder.WorkOrderID = WorkOrderNoMultiTypeTextBox.Text
            WorkOrder.WorkOrderTitle = WorkOrderTitleMultiTypeTextBox.Text
            WorkOrder.StartDate = StartDateTimePicker.Value.Date
            WorkOrder.ExpectedDate = ExpectedDateTimePicker.Value.Date
            ' A new order waits; an edited one keeps the status its releases and results gave it.
            If _State = StatusForm.Add Then WorkOrder.WorkOrderStatusNo = WOStatus.WaitingList
            If PersonInChargeMultiTypeTextBox.Text.Trim <> "" Then
                WorkOrder.PersonInCharge = PersonInChargeMultiTypeTextBox.Text

            End If
            ' SelectedIndex -1 means no department was chosen, and that is stored as Nothing.
            If ProductionDepartmentMultiColumnComboBox.SelectedIndex <> -1 Then
                WorkOrder.ProductionDepartmentNo = CInt(ProductionDepartmentMultiColumnComboBox.SelectedValue)
            Else
                WorkOrder.ProductionDepartmentNo = Nothing
            End If
            WorkOrder.UpdateBy = SQL.LoginUser.UserName
            WorkOrder.UpdateOn = Now()
            WorkOrder.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
            ' Every result line except the grid's new-row placeholder must have a title, a product
            ' and a quantity. Nothing and blank are checked separately because calling ToString on
            ' Nothing would throw. The first failing line aborts the whole save.
            For Each row As DataGridViewRow In ResultVDataGridView.Rows
                If row.IsNewRow Then
                    Continue For
                End If

                If row.Cells(WorkOrderTitleColumn.Index).Value Is Nothing Then
                    MessageBox.ShowWorkOrderDetailTitleWarning()

                    Exit Sub
                End If
                If row.Cells(WorkOrderTitleColumn.Index).Value.ToString.Trim = "" Then
                    MessageBox.ShowWorkOrderDetailTitleWarning()

                    Exit Sub
                End If
                If row.Cells(WoDetProductNoColumn.Index).Value Is Nothing Then
                    MessageBox.ShowProductNameWarning()

                    Exit Sub
                End If
                If row.Cells(WoDetProductNoColumn.Index).Value.ToString.Trim = "" Then
                    MessageBox.ShowProductNameWarning()

                    Exit Sub
                End If

                If row.Cells(WoDetQtyColumn.Index).Value Is Nothing Then
                    MessageBox.ShowQtyWarning()

                    Exit Sub
                End If
                If row.Cells(WoDetQtyColumn.Index).Value.ToString.Trim = "" Then
                    MessageBox.ShowQtyWarning()

                    Exit Sub
                End If
                Dim WoDet As New WorkOrderDetail
                ' The detail number is the order number, a dash and the 1-based grid position
                ' padded to four digits, so the third row (index 2) gets the suffix "-0003". The
                ' zero padding keeps the string sort in LoadLogData in row order.
                WoDet.WorkOrderDetailNo = WorkOrder.WorkOrderNo & "-" & (row.Index + 1).ToString("0000")
                WoDet.WorkOrderDetailTitle = row.Cells(WorkOrderTitleColumn.Index).Value.ToString

                WoDet.WorkOrderNo = WorkOrder.WorkOrderNo
                WoDet.ProductNo = row.Cells(WoDetProductNoColumn.Index).Value.ToString

                ' CType turns a Nothing cell into False for IsClosed and 0 for TotalCost. Qty
                ' cannot be blank here because it was checked above.
                WoDet.IsClosed = CType(row.Cells(WoDetIsClosedColumn.Index).Value, Boolean)

                WoDet.Qty = CType(row.Cells(WoDetQtyColumn.Index).Value, Decimal)
                WoDet.TotalCost = CType(row.Cells(WoDetTotalCostColumnST.Index).Value, Decimal)

                If (row.Cells(WoDetUnitColumn.Index).Value IsNot Nothing) Then
                    WoDet.UnitName = CType(row.Cells(WoDetUnitColumn.Index).Value, String)
                Else
                    WoDet.UnitName = ""

                End If

                WoDet.WarehouseNo = row.Cells(WoDetWarehouseNoColumn.Index).Value

                detWo.Add(WoDet)

                ' The hidden cells hold the line's materials and costs, either as lists or as a
                ' DataRowView or DataRow that SQL.ConvertToObject turns into a list. Any other
                ' value, including Nothing, leaves the empty list, so the line is saved without
                ' materials or costs.
                Dim Material As Object = row.Cells(MaterialListColumn.Index).Value
                Dim Cost As Object = row.Cells(CostListColumn.Index).Value
                Dim preMaterials As New List(Of WorkOrderMaterial)
                Dim preCosts As New List(Of WorkOrderCost)
                If TypeOf Material Is List(Of WorkOrderMaterial) Then
                    preMaterials = CType(Material, List(Of WorkOrderMaterial))
                ElseIf TypeOf Material Is DataRowView Then
                    preMaterials = SQL.ConvertToObject(Of List(Of WorkOrderMaterial))(CType(Material, DataRowView).Row)
                ElseIf TypeOf Material Is DataRow Then
                    preMaterials = SQL.ConvertToObject(Of List(Of WorkOrderMaterial))(CType(Material, DataRow))

                End If

                If TypeOf Cost Is List(Of WorkOrderCost) Then
                    preCosts = CType(Cost, List(Of WorkOrderCost))
                ElseIf TypeOf Cost Is DataRowView Then
                    preCosts = SQL.ConvertToObject(Of List(Of WorkOrderCost))(CType(Cost, DataRowView).Row)
                ElseIf TypeOf Cost Is DataRow Then
                    preCosts = SQL.ConvertToObject(Of List(Of WorkOrderCost))(CType(Cost, DataRow))

                End If
                ' Materials and costs of all lines are collected into one flat list each, for a
                ' single save call, each under its work order and this line's number.
                For Each Mat In preMaterials
                    Mat.WorkOrderNo = WoDet.WorkOrderNo
                    Mat.WorkOrderDetailNo = WoDet.WorkOrderDetailNo
                Next
                For Each WoCost In preCosts
                    WoCost.WorkOrderNo = WoDet.WorkOrderNo
                    WoCost.WorkOrderDetailNo = WoDet.WorkOrderDetailNo
                Next
                ' The identity Select only copies the references into a new list, so the objects
                ' whose numbers were just set are the ones saved.
                matWo.AddRange(preMaterials.Select(Function(value) (value)).ToList)
                preWorkOrderCost.AddRange(preCosts.Select(Function(value) (value)).ToList)

            Next
            Dim Result As Boolean = False

            Dim LstWorkOrder As New List(Of WorkOrder)
            If _State = StatusForm.Add Then
                Dim AddLog As XElement = Nothing
                ' For a new order one stored-procedure call writes the header, the lines, the
                ' materials and the costs together.
                Result = SQL.SaveWorkOrderWithSP(WorkOrder, detWo, matWo, preWorkOrderCost, AddLog, True)
            Else
                Dim EditLog As XElement = Nothing
                ' For an edit the stored order is deleted through its record and the full set is
                ' saved again. The same EditLog variable is handed to both calls.
                LstWorkOrder.Add(_EditedObject)
                SQL.DeleteWorkOrderWithSP(LstWorkOrder, EditLog, False)
                Result = SQL.SaveWorkOrderWithSP(WorkOrder, detWo, matWo, preWorkOrderCost, EditLog, False)

            End If
            ' On success the order can be printed by its internal number. Then, if IsNext is set,
            ' the user chooses between a blank form in Add mode and closing with OK. A failed save
            ' keeps the form open with its data.
            If Result Then

                If IsPrint Then
                    PrintWO(False, WorkOrder.WorkOrderNo, Nothing)
                End If
                If IsNext Then
                    If MessageBox.ShowSaveAndContinue() = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()

                End If
            Else
                MessageBox.ShowSaveFailed()

            End If
        End If
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        ' Save and offer to continue with a new order, without printing.
        Save(True, False)

    End Sub

#Region " Result "

    Private Sub ResultVDataGridView_SelectionChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles ResultVDataGridView.SelectionChanged
        ' The lower grids always follow the selected result line. With no row, the new-row
        ' placeholder or no product, they are cleared; otherwise LoadRecord fills them from the
        ' line's hidden lists.
        If ResultVDataGridView.CurrentRow Is Nothing OrElse ResultVDataGridView.CurrentRow.IsNewRow Then
            MaterialVDataGridView.Rows.Clear()
            ExpenseVDataGridView.Rows.Clear()
        Else

            If ResultVDataGridView.CurrentRow.Cells(WoDetProductNoColumn.Index).Value IsNot Nothing Then
                LoadRecord(ResultVDataGridView.CurrentRow, Nothing, Nothing, Nothing)
            Else
                MaterialVDataGridView.Rows.Clear()
                ExpenseVDataGridView.Rows.Clear()

            End If

        End If

    End Sub

#End Region

#Region " Material Action"

    ''' <summary>
    ''' Returns False, blocking the delete, when some quantity of the material was already taken.
    ''' Otherwise the material's Tag object is removed from the selected line's list.
    ''' </summary>
    Private Function DeleteRow(ByVal row As DataGridViewRow) As Boolean
        ' A quantity cell that is Nothing or blank counts as nothing taken, so the delete goes
        ' ahead.
        If row.Cells(QtyTakenColumn.Index).Value IsNot Nothing Then
            If row.Cells(QtyTakenColumn.Index).Value.ToString.Trim <> "" Then
                If CType(row.Cells(QtyTakenColumn.Index).Value, Decimal) > 0 Then
                    Return False
                End If
            End If
        End If
        ' The row's Tag holds its WorkOrderMaterial, which is removed by reference from the
        ' currently selected result line's list. That line is the one whose materials
        ' SelectionChanged loaded into this grid.
        Dim wom As WorkOrderMaterial = CType(row.Tag, WorkOrderMaterial)
        If ResultVDataGridView.CurrentRow.Cells(MaterialListColumn.Index).Value IsNot Nothing Then
            Dim lst As List(Of WorkOrderMaterial) = CType(ResultVDataGridView.CurrentRow.Cells(MaterialListColumn.Index).Value, List(Of WorkOrderMaterial))

            lst.Remove(wom)
            ResultVDataGridView.CurrentRow.Cells(MaterialListColumn.Index).Value = lst
        End If
        Return True
    End Function

    Private Sub MaterialVDataGridView_UserDeletingRow(ByVal sender As Object, ByVal e As DataGridViewRowCancelEventArgs) Handles MaterialVDataGridView.UserDeletingRow
        ' Cancelling keeps the row in the grid without any message.
        If Not DeleteRow(e.Row) Then
            e.Cancel = True
        End If
    End Sub

#End Region

#Region " ResultAction "

    Private Sub ResultVDataGridView_UserDeletingRow(ByVal sender As Object, ByVal e As DataGridViewRowCancelEventArgs) Handles ResultVDataGridView.UserDeletingRow
        ' Only Edit mode guards line deletion; in Add mode any line can be removed. The row stays,
        ' without a message, if production details reference its detail number or if any of its
        ' materials has a quantity taken.
        If _State = StatusForm.Edit Then
            Dim x = e.Row.Cells(MaterialListColumn.Index).Value
            Dim lstMaterial As List(Of WorkOrderMaterial) = Nothing
            If TypeOf x Is List(Of WorkOrderMaterial) Then
                lstMaterial = CType(x, List(Of WorkOrderMaterial))
            ElseIf TypeOf x Is DataRowView Then
                lstMaterial = SQL.ConvertToObject(Of List(Of WorkOrderMaterial))(CType(x, DataRowView).Row)
            ElseIf TypeOf x Is DataRow Then
                lstMaterial = SQL.ConvertToObject(Of List(Of WorkOrderMaterial))(CType(x, DataRow))
            End If
            Dim WODN = e.Row.Cells(WorkOrderDetailColumn.Index).Value
            If WODN IsNot Nothing AndAlso WODN IsNot DBNull.Value AndAlso WODN.ToString.Trim <> "" Then
                Dim CountWOP As Double = 0
                ' Counts the production detail records that carry this line's detail number; any
                ' count above zero blocks the delete.
                CountWOP = SQL.SelectRecord("COUNT", DbTable.ProductionDetail, DbColumns.WorkOrderDetailNo, DbColumns.WorkOrderDetailNo, WODN)
                If CountWOP > 0 Then
                    e.Cancel = True

                    Exit Sub
                End If

            End If

            If lstMaterial IsNot Nothing Then

                For i As Integer = 0 To lstMaterial.Count - 1
                    If lstMaterial(i).QtyTaken > 0 Then
                        e.Cancel = True

                        Exit Sub

                    End If
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs after the row is already gone (UserDeletedRow), so an expense delete cannot be vetoed.
    ''' The row's Tag object is removed from the selected line's cost list.
    ''' </summary>
    Private Sub RemoveExpense(ByVal row As DataGridViewRow)
        Dim obj As WorkOrderCost = CType(row.Tag, WorkOrderCost)
        If ResultVDataGridView.CurrentRow.Cells(CostListColumn.Index).Value IsNot Nothing Then
            Dim lst As List(Of WorkOrderCost) = CType(ResultVDataGridView.CurrentRow.Cells(CostListColumn.Index).Value, List(Of WorkOrderCost))
            lst.Remove(obj)
            ResultVDataGridView.CurrentRow.Cells(CostListColumn.Index).Value = lst
        End If
    End Sub
    Private Sub ExpenseVDataGridView_UserDeletedRow(ByVal sender As Object, ByVal e As DataGridViewRowEventArgs) Handles ExpenseVDataGridView.UserDeletedRow
        RemoveExpense(e.Row)

    End Sub
#End Region

#Region " Face info "
    ''' <summary>
    ''' Loads a stored order whose ID matches the text box. In Edit the lookup is skipped while the
    ''' ID is unchanged (trimmed, case-insensitive), so unsaved edits survive. In View it is skipped
    ''' while a logged snapshot is shown. With no match the form stays as it is, so a new ID in Add
    ''' mode is simply kept.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.WorkOrderID.ToUpper.Trim = WorkOrderNoMultiTypeTextBox.Text.Trim().ToUpper Then
                Return
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                Return
            End If

        End If
        Dim TP = SQL.SelectObject(Of WorkOrder)(DbColumns.WorkOrderID, WorkOrderNoMultiTypeTextBox.Text.Trim(), "")
        If Not TP Is Nothing Then
            Status = StatusForm.Edit
            _EditedObject = TP
            LoadData(TP)

        End If

    End Sub

    Private Sub WorkOrderNoMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WorkOrderNoMultiTypeTextBox.KeyPress
        ' Enter (character 13) and leaving the field both run the lookup. After Enter has loaded
        ' an order, the second run on leaving is stopped by the unchanged-ID check.
        If e.KeyChar = Chr(13) Then
            FindData()

        End If

    End Sub

    Private Sub WorkOrderNoMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles WorkOrderNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub WorkOrderNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles WorkOrderNoMultiTypeTextBox.TextChanged
    End Sub

#End Region

    Private Sub WOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WOToolStripMenuItem.Click
        ' While the split drop-down is open, clicking an item that has sub-items does nothing, so
        ' only leaf items print; with the drop-down closed the click prints directly.
        If SplitExpand Then
            If Not (Not WOToolStripMenuItem.DropDownItems Is Nothing AndAlso WOToolStripMenuItem.DropDownItems.Count > 0) Then
                PrintWO(True, "", Nothing)

            End If
        Else
            PrintWO(True, "", Nothing)
        End If

    End Sub

    Private Sub WOFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WOFToolStripMenuItem.Click
        ' Same open-drop-down rule as the work order item, here for the formula printout.
        If SplitExpand Then
            If Not (Not WOFToolStripMenuItem.DropDownItems Is Nothing AndAlso WOFToolStripMenuItem.DropDownItems.Count > 0) Then
                PrintWOFormula(True, Nothing)
            End If
        Else
            PrintWOFormula(True, Nothing)
        End If


    End Sub
    Private Sub MaterialSlipToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaterialSlipToolStripMenuItem.Click
        ' Same open-drop-down rule, here for the material slip.
        If SplitExpand Then
            If Not (Not MaterialSlipToolStripMenuItem.DropDownItems Is Nothing AndAlso MaterialSlipToolStripMenuItem.DropDownItems.Count > 0) Then
                PrintMaterialSlip(True, Nothing)
            End If
        Else
            PrintMaterialSlip(True, Nothing)

        End If

    End Sub

    Private Sub SplitButton2_DropDownClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        ' SplitExpand is true only between the drop-down opening and closing, which is what the
        ' menu click handlers test.
        SplitExpand = False

    End Sub

    Private Sub SplitButton2_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True

    End Sub

    Private Sub PrintWOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintWOToolStripMenuItem.Click
        ' Prints without saving first.
        PrintWO(False, "", Nothing)

    End Sub
    Private Sub SavePrintWOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePrintWOToolStripMenuItem.Click
        ' Saves, prints the saved order and closes, with no continue prompt.
        Save(False, True)

    End Sub

#Region " SketchVerNameColumn"
    Private Sub ResultVDataGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles ResultVDataGridView.CellContentClick

    End Sub
#End Region

    Private Sub GetClipboardButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetClipboardButton.Click
        ' The text is split on CR and on LF separately, so a CRLF line end leaves empty entries
        ' that the Trim check skips. Each line is tab-separated: title, product ID, a third field
        ' that is not read, quantity and unit name. A line whose product ID is not found is
        ' skipped entirely.
        Dim delimStr As String = vbCr & vbLf, res() As String, i As Integer
        res = Clipboard.GetText.Split(delimStr.ToCharArray)
        For i = 0 To res.Length - 1
            If res(i).Trim() <> "" Then
                Dim rowss As String() = res(i).Split(vbTab)
                Dim p As Product = Nothing
                If rowss.Length > 1 Then
                    p = SQL.SelectObject(Of Product)(DbColumns.ProductID, rowss(1).ToUpper, "")
                    If p Is Nothing Then
                        GoTo Tra
                    End If
                End If
                ' The row is added first. UpdateRowResult then fills the product's defaults, and
                ' the pasted values written afterwards override them.
                Dim rowIndex As Integer = ResultVDataGridView.Rows.Add()
                Dim row As DataGridViewRow = ResultVDataGridView.Rows(rowIndex)
                If Not p Is Nothing Then
                    UpdateRowResult(rowIndex, p, False, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                End If
                row.Cells(WorkOrderTitleColumn.Index).Value = rowss(0)
                If rowss.Length > 1 Then
                    row.Cells(ProductIDColumn.Index).Value = rowss(1)

                    If rowss.Length > 2 Then
                        If p Is Nothing Then
                        Else
                            row.Cells(ProductNameColumn.Index).Value = p.ProductName
                        End If
                        If rowss.Length > 3 Then
                            row.Cells(QtyColumn.Index).Value = rowss(3)
                            If rowss.Length > 4 Then
                                ' A unit missing from the product's list is added at the front
                                ' with conversion value 1. The data source is then set again so
                                ' the combo cell accepts the value. For example, a pasted unit
                                ' "box" that the product lacks becomes a new first entry.
                                Dim u As DataGridViewComboBoxCell = CType(row.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                                Dim lst As List(Of ProductUnit) = CType(u.DataSource, List(Of ProductUnit))
                                Dim un = From value In lst Where value.UnitName = rowss(4)
                                If un.Count = 0 Then
                                    Dim pu As New ProductUnit
                                    pu.ProductNo = p.ProductNo
                                    pu.UnitName = rowss(4)
                                    pu.ConvertionValue = 1
                                    lst.Insert(0, pu)
                                    u.Value = pu.UnitName
                                    u.DataSource = lst
                                Else
                                    u.Value = un(0).UnitName
                                    u.DataSource = lst
                                End If

                            End If
                        End If
                    End If

                End If
Tra:
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows a stored work order with its result lines; each line carries its materials and costs,
    ''' which LoadRecord shows for the selected line. Save and Next follow the update right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As WorkOrder)
        ' Save and Next are enabled only when the user may update work orders.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.WorkOrder)
        NextButton.Enabled = SaveButton.Enabled
        Dim no As Object() = {obj.WorkOrderNo}
        Dim where As String = DbColumns.WorkOrderNo & "={0}"
        ' The details, materials and costs are read with the same order-number filter. The header
        ' is put first in the list, and LoadLogData separates the parts by type.
        Dim all As New List(Of Object)(SQL.SelectTable(Of WorkOrderDetail)(where, no))
        all.AddRange(SQL.SelectTable(Of WorkOrderMaterial)(where, no))
        all.AddRange(SQL.SelectTable(Of WorkOrderCost)(where, no))
        all.Insert(0, obj)
        LoadLogData(all)
    End Sub

    ''' <summary>
    ''' Fills the form from a work order and its details, materials and costs (a logged snapshot or a
    ''' stored order). Nothing is shown if the list holds no WorkOrder.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' An empty list, or one without a WorkOrder, leaves the form untouched.
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As WorkOrder = Allobj.OfType(Of WorkOrder).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        WorkOrderNoMultiTypeTextBox.Text = obj.WorkOrderID
        WorkOrderTitleMultiTypeTextBox.Text = obj.WorkOrderTitle
        StartDateTimePicker.Value = obj.StartDate
        ExpectedDateTimePicker.Value = obj.ExpectedDate
        PersonInChargeMultiTypeTextBox.Text = obj.PersonInCharge
        ' A missing department clears the combo, while a missing branch leaves the branch combo's
        ' current value.
        If obj.ProductionDepartmentNo.HasValue Then ProductionDepartmentMultiColumnComboBox.SelectedValue = obj.ProductionDepartmentNo.Value Else ProductionDepartmentMultiColumnComboBox.SelectedIndex = -1
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value

        Dim materials As List(Of WorkOrderMaterial) = Allobj.OfType(Of WorkOrderMaterial).ToList
        Dim costs As List(Of WorkOrderCost) = Allobj.OfType(Of WorkOrderCost).ToList
        ResultVDataGridView.Rows.Clear()
        ' Rows are built in detail-number order, each with its product looked up for
        ' UpdateRowResult's defaults. The unit is set only when it is not blank, so the default
        ' unit stays otherwise.
        For Each d In Allobj.OfType(Of WorkOrderDetail).OrderBy(Function(x) x.WorkOrderDetailNo)
            Dim detail As WorkOrderDetail = d
            Dim idx As Integer = ResultVDataGridView.Rows.Add()
            UpdateRowResult(idx, SQL.SelectObject(Of Product)(DbColumns.ProductNo, detail.ProductNo, ""), False, False, Nothing, Nothing, Nothing, Nothing, Nothing)
            With ResultVDataGridView.Rows(idx)
                .Cells(WorkOrderDetailColumn.Index).Value = detail.WorkOrderDetailNo
                .Cells(WorkOrderTitleColumn.Index).Value = detail.WorkOrderDetailTitle
                .Cells(WoDetQtyColumn.Index).Value = detail.Qty
                If detail.UnitName IsNot Nothing AndAlso detail.UnitName.Trim <> "" Then .Cells(WoDetUnitColumn.Index).Value = detail.UnitName
                .Cells(WoDetWarehouseNoColumn.Index).Value = detail.WarehouseNo
                .Cells(WoDetIsClosedColumn.Index).Value = detail.IsClosed
                .Cells(WoDetTotalCostColumnST.Index).Value = detail.TotalCost
                ' Each row gets its own new lists, filtered by detail number, so editing one row's
                ' materials or costs does not change another row's.
                .Cells(MaterialListColumn.Index).Value = materials.Where(Function(m) m.WorkOrderDetailNo = detail.WorkOrderDetailNo).ToList
                .Cells(CostListColumn.Index).Value = costs.Where(Function(c) c.WorkOrderDetailNo = detail.WorkOrderDetailNo).ToList
            End With
        Next
        ' The first line's materials and costs are shown right away, as if it had been selected.
        If ResultVDataGridView.Rows.Count > 0 AndAlso Not ResultVDataGridView.Rows(0).IsNewRow Then
            LoadRecord(ResultVDataGridView.Rows(0), Nothing, Nothing, Nothing)
        End If
    End Sub
End Class
