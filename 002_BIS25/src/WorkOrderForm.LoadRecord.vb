' Loads one work-order detail's material and cost lists into the material and expense grids, then
' recalculates that detail's totals. Each list lives as the value of a cell in a result-grid row.
' Each material or expense grid row's Tag holds the list entry it shows. UpdateMaterial and
' UpdateCost either display an existing entry or, given Nothing, create a new entry and add it to
' the list of ResultVDataGridView's current row. CheckMaterial validates a product before it is
' added, and the remaining members reset the form, apply theme colors and pull in a bill of
' materials.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Partial Public Class WorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' ProductList and ConvertionCost may be Nothing; each entry's product or conversion cost is
    ''' then fetched from the database one at a time instead of searched in memory.
    ''' </summary>
    Private Sub LoadRecord(ByVal CurrentRow As DataGridViewRow,
                           ByVal ProductList As List(Of Product),
                           ByVal ProductUnit As List(Of ProductUnit),
                           ByVal ConvertionCost As List(Of ConvertionCost))
        Dim MaterialList As List(Of WorkOrderMaterial) = Nothing
        Dim CostList As List(Of WorkOrderCost) = Nothing
        ' When a list cell is empty the list stays Nothing, and the matching grid is cleared below
        ' instead of keeping rows from the previously shown detail.
        If CurrentRow.Cells(MaterialListColumn.Index).Value IsNot Nothing Then
            MaterialList = CType(CurrentRow.Cells(MaterialListColumn.Index).Value, List(Of WorkOrderMaterial))
        End If
        If CurrentRow.Cells(CostListColumn.Index).Value IsNot Nothing Then
            CostList = CType(CurrentRow.Cells(CostListColumn.Index).Value, List(Of WorkOrderCost))
        End If
        If MaterialList IsNot Nothing Then
            MaterialVDataGridView.Rows.Clear()
            For C As Integer = 0 To MaterialList.Count - 1
                ' Rows.Add returns the index of the new row, and every later fill step addresses
                ' the row by that index.
                Dim CurrentIdx As Integer = MaterialVDataGridView.Rows.Add
                Dim CurrentRowx As DataGridViewRow = MaterialVDataGridView.Rows(CurrentIdx)
                Dim Mat As WorkOrderMaterial = MaterialList(C)
                Dim Product As Product = Nothing
                If ProductList IsNot Nothing Then
                    ' FirstOrDefault yields Nothing when no product in the list has this product
                    ' number.
                    Product = (From A In ProductList Where A.ProductNo = Mat.ProductNo Select A).FirstOrDefault
                Else
                    Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, MaterialList(C).ProductNo, "")
                End If
                ' The product cells are filled first, then UpdateMaterial writes the entry's
                ' quantities and costs. Because Mat is not Nothing there, UpdateMaterial only
                ' displays the entry and leaves the stored list unchanged.
                UpdateMaterialRow(CurrentIdx, Product, ProductUnit)
                UpdateMaterial(CurrentIdx, MaterialList(C))

                If CurrentRow.Cells(MaterialListColumn.Index).Value IsNot Nothing Then
                    ' The list is matched by the product number now in the material row just
                    ' filled. Note that the read-only changes below apply to CurrentRow, the
                    ' result row, not to the material row.
                    Dim QueryWOMaterial = From A In CType(CurrentRow.Cells(MaterialListColumn.Index).Value, List(Of WorkOrderMaterial)) Where A.ProductNo = CurrentRowx.Cells(ProductNoColumn.Index).Value Select A

                    If QueryWOMaterial.Count > 0 Then
                        ' This sums TotalQty over result details recorded for this work-order
                        ' detail. For example, if results total 10 and the detail quantity is 10,
                        ' the result row is locked, and Continue For skips the remaining lock
                        ' steps for this material only.
                        Dim TotalQty As Decimal = SQL.SelectRecord("SUM", DbTable.MaterialResultDetail, DbColumns.TotalQty, DbColumns.WorkOrderDetailNo, CurrentRow.Cells(WorkOrderDetailColumn.Index).Value)
                        If TotalQty >= CDec(CurrentRow.Cells(WoDetQtyColumn.Index).Value) Then
                            CurrentRow.ReadOnly = True
                            Continue For
                        End If

                        ' When the recorded results are still short of the detail quantity, every
                        ' cell of the result row except the closed flag is locked.
                        For F As Integer = 0 To CurrentRow.Cells.Count - 1
                            If WoDetIsClosedColumn.Index <> F Then
                                CurrentRow.Cells(F).ReadOnly = True
                            End If
                        Next
                    Else
                        ' No stored entry matches this material row's product, so the result row
                        ' is made editable again.
                        CurrentRow.ReadOnly = False
                    End If
                End If

            Next
        Else
            MaterialVDataGridView.Rows.Clear()
        End If

        ' Expense rows follow the same pattern as materials. The conversion cost comes from the
        ' database per entry when no list is supplied.
        If CostList IsNot Nothing Then
            ExpenseVDataGridView.Rows.Clear()
            For C As Integer = 0 To CostList.Count - 1
                Dim CurrentIdx As Integer = ExpenseVDataGridView.Rows.Add
                Dim CurrentRowx As DataGridViewRow = ExpenseVDataGridView.Rows(CurrentIdx)
                Dim CAL As WorkOrderCost = CostList(C)
                Dim SelectObject As ConvertionCost = Nothing

                If ConvertionCost Is Nothing Then
                    SelectObject = SQL.SelectObject(Of ConvertionCost)(DbColumns.ConvertionCostNo, CostList(C).ConvertionCostNo, "")
                Else
                    SelectObject = (From A In ConvertionCost Where A.ConvertionCostNo = CAL.ConvertionCostNo).FirstOrDefault
                End If
                ' The conversion-cost cells and their Tag are set before UpdateCost writes the
                ' entry's hours and totals.
                UpdateExpenseRow(CurrentIdx, SelectObject)
                UpdateCost(CurrentIdx, CostList(C))
            Next
        Else
            ExpenseVDataGridView.Rows.Clear()
        End If

        ' Totals are recalculated only after both grids are filled, since the calculation works
        ' from the loaded rows.
        CalculateWodetSTTotalCost(CurrentRow.Index)
    End Sub

    ''' <summary>
    ''' Writes a material entry into row Idx of the material grid, or, when Mat is Nothing, creates
    ''' a new entry and attaches it to the current result row's material list.
    ''' </summary>
    Private Sub UpdateMaterial(ByVal Idx As Integer, ByVal Mat As WorkOrderMaterial)
        Dim RowIdx As DataGridViewRow = MaterialVDataGridView.Rows(Idx)
        If Mat IsNot Nothing Then
            RowIdx.Cells(QtyColumn.Index).Value = Mat.Qty.ToString(DecimalFormat)
            RowIdx.Cells(StandardCostColumnST.Index).Value = Mat.DefaultStandardCost.ToString(DecimalFormat)
            RowIdx.Cells(TotalCostColumnST.Index).Value = Mat.TotalCost.ToString(DecimalFormat)
            RowIdx.Cells(UnitColumn.Index).Value = Mat.UnitName
            RowIdx.Cells(WarehouseColumn.Index).Value = Mat.WarehouseNo
            RowIdx.Cells(QtyTakenColumn.Index).Value = Mat.QtyTaken.ToString(DecimalFormat)
            ' A row with any quantity already taken becomes read-only. A QtyTaken of 2 locks the
            ' row, and 0 leaves it editable.
            If Mat.QtyTaken > 0 Then
                RowIdx.ReadOnly = True
            Else
                RowIdx.ReadOnly = False
            End If
            RowIdx.Tag = Mat
        Else
            ' The new entry takes its product number, warehouse and default unit from the Product
            ' stored in the ProductID cell's Tag. If that Tag is Nothing, the entry stays blank.
            Mat = New WorkOrderMaterial
            If ResultVDataGridView.CurrentRow.Cells(MaterialListColumn.Index).Value IsNot Nothing Then
                Dim WoMaterialList As List(Of WorkOrderMaterial) = CType(ResultVDataGridView.CurrentRow.Cells(MaterialListColumn.Index).Value, List(Of WorkOrderMaterial))
                Dim idx1 As Product = CType(RowIdx.Cells(ProductIDColumn.Index).Tag, Product)
                If Not idx1 Is Nothing Then
                    Mat.ProductNo = idx1.ProductNo
                    Mat.WarehouseNo = idx1.WarehouseNo
                    Mat.UnitName = idx1.DefaultUnit
                End If
                ' The list object held in the cell is modified in place, so no reassignment to the
                ' cell is needed.
                WoMaterialList.Add(Mat)
            Else
                ' When the result row has no material list yet, a one-entry list is created and
                ' stored in its cell.
                Dim WorkOrderMaterialList As New List(Of WorkOrderMaterial)
                Dim PIDX As Product = CType(RowIdx.Cells(ProductIDColumn.Index).Tag, Product)
                If Not PIDX Is Nothing Then
                    Mat.ProductNo = PIDX.ProductNo
                    Mat.WarehouseNo = PIDX.WarehouseNo
                    Mat.UnitName = PIDX.DefaultUnit
                End If
                WorkOrderMaterialList.Add(Mat)
                ResultVDataGridView.CurrentRow.Cells(MaterialListColumn.Index).Value = WorkOrderMaterialList
            End If
            RowIdx.Tag = Mat
        End If
    End Sub

    ''' <summary>
    ''' Mirrors UpdateMaterial for the expense grid, reading the ConvertionCost that
    ''' UpdateExpenseRow placed on the ConvertionCostNo cell's Tag.
    ''' </summary>
    Private Sub UpdateCost(ByVal Idx As Integer, ByVal cost As WorkOrderCost)
        Dim RowIdx As DataGridViewRow = ExpenseVDataGridView.Rows(Idx)
        If cost IsNot Nothing Then
            RowIdx.Cells(HourColumn.Index).Value = cost.Hour.ToString(DecimalFormat)
            RowIdx.Cells(CostColumn.Index).Value = cost.Cost.ToString(DecimalFormat)
            RowIdx.Cells(TotalCostColumn.Index).Value = cost.TotalCost.ToString(DecimalFormat)
            RowIdx.Tag = cost
        Else
            cost = New WorkOrderCost
            If ResultVDataGridView.CurrentRow.Cells(CostListColumn.Index).Value IsNot Nothing Then
                Dim WoCostList As List(Of WorkOrderCost) = CType(ResultVDataGridView.CurrentRow.Cells(CostListColumn.Index).Value, List(Of WorkOrderCost))
                Dim COST_IDX As ConvertionCost = CType(RowIdx.Cells(ConvertionCostNoColumn.Index).Tag, ConvertionCost)
                If Not COST_IDX Is Nothing Then
                    cost.ConvertionCostNo = COST_IDX.ConvertionCostNo
                    cost.Cost = COST_IDX.CostValue
                    ' TotalCost is Hour times Cost. For example, 3 hours at a cost value of 50
                    ' gives 150.
                    cost.TotalCost = cost.Hour * cost.Cost
                End If
                WoCostList.Add(cost)
            Else
                Dim WorkOrderCostList As New List(Of WorkOrderCost)
                Dim COST_IDX As ConvertionCost = CType(RowIdx.Cells(ConvertionCostNoColumn.Index).Tag, ConvertionCost)
                If Not COST_IDX Is Nothing Then
                    cost.ConvertionCostNo = COST_IDX.ConvertionCostNo
                    cost.Cost = COST_IDX.CostValue
                    cost.TotalCost = cost.Hour * cost.Cost
                End If
                WorkOrderCostList.Add(cost)
                ResultVDataGridView.CurrentRow.Cells(CostListColumn.Index).Value = WorkOrderCostList
            End If
            RowIdx.Tag = cost
        End If
    End Sub

    Private Sub ClearField()
        ' A fresh work-order number is generated on each reset.
        WorkOrderNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.WorkOrder, DbColumns.WorkOrderID, PrimaryColumns.StrWorkOrder)
        WorkOrderTitleMultiTypeTextBox.Text = String.Empty
        PersonInChargeMultiTypeTextBox.Text = String.Empty
        ProductionDepartmentMultiColumnComboBox.SelectedIndex = -1
        StartDateTimePicker.Value = Now
        ExpectedDateTimePicker.Value = Now
        DescriptionMultiTypeTextBox.Text = String.Empty
        MaterialVDataGridView.Rows.Clear()
        ExpenseVDataGridView.Rows.Clear()
        ResultVDataGridView.Rows.Clear()

        ' After clearing, each grid gets one blank row so entry can start immediately.
        MaterialVDataGridView.Rows.Add()
        ExpenseVDataGridView.Rows.Add()
        ResultVDataGridView.Rows.Add()

        InfoLabel.Visible = False
        WorkOrderNoMultiTypeTextBox.Focus()
    End Sub
    Sub SetbuttonBackColor()

        GetBoMButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        AddProductionDepartmentButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        GetClipboardButton.BackColor = MainForm.ThemeColor
        GetFromCLipboard2Button.BackColor = MainForm.ThemeColor
        ' Transparancy is a percentage and VB's / is floating-point division, so a setting of 80
        ' gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100


    End Sub

    ''' <summary>
    ''' Accepts a DataRow, DataRowView or Product. For any other type, or when conversion yields
    ''' Nothing, no Return runs and the function returns False, the Boolean default.
    ''' </summary>
    Private Function CheckMaterial(Obj As Object) As Boolean

        Dim P As Product = Nothing
        If TypeOf Obj Is DataRow Then
            P = SQL.ConvertToObject(Of Product)(CType(Obj, DataRow))
        ElseIf TypeOf Obj Is DataRowView Then
            P = SQL.ConvertToObject(Of Product)(CType(Obj, DataRowView).Row)
        ElseIf TypeOf Obj Is Product Then
            P = CType(Obj, Product)
        End If

        If P IsNot Nothing Then

            ' A material may not be the same product that the work-order detail produces.
            If ResultVDataGridView.CurrentRow.Cells(WoDetProductNoColumn.Index).Value.ToString = P.ProductNo Then
                MessageBox.ShowProductConflictError()
                Return False
            Else
                For C As Integer = 0 To MaterialVDataGridView.RowCount - 1
                    ' The new-row placeholder and rows with no or empty product number are
                    ' skipped. True is returned only when no other row already holds this product.
                    If MaterialVDataGridView.Rows(C).IsNewRow Then Continue For
                    If MaterialVDataGridView.Rows(C).Cells(ProductNoColumn.Index).Value Is Nothing Then Continue For
                    If MaterialVDataGridView.Rows(C).Cells(ProductNoColumn.Index).Value.ToString = "" Then Continue For
                    If MaterialVDataGridView.Rows(C).Cells(ProductNoColumn.Index).Value.ToString = P.ProductNo Then
                        MessageBox.ShowProductHasInsertedError()
                        Return False
                    End If
                Next
                Return True
            End If
        Else


        End If
    End Function
    ''' <summary>
    ''' Fills or clears the conversion-cost cells of one expense row. The Tag on the
    ''' ConvertionCostNo cell is what UpdateCost reads later to build new entries.
    ''' </summary>
    Private Sub UpdateExpenseRow(ByVal RowIdx As Integer, ByVal obj As Object)
        Dim CC As ConvertionCost = Nothing
        If TypeOf obj Is DataRow Then
            CC = SQL.ConvertToObject(Of ConvertionCost)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            CC = SQL.ConvertToObject(Of ConvertionCost)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is ConvertionCost Then
            CC = CType(obj, ConvertionCost)
        End If
        If CC IsNot Nothing Then

            With ExpenseVDataGridView.Rows(RowIdx)
                .Cells(ConvertionCostNoColumn.Index).Value = CC.ConvertionCostNo
                .Cells(ConvertionCostIDColumn.Index).Value = CC.ConvertionCostID
                .Cells(ConvertionCostNoColumn.Index).Tag = CC
                .Cells(ConvertionCostNameColumn.Index).Value = CC.ConvertionCostName
                .Cells(CostColumn.Index).Value = CC.CostValue
            End With
        Else

            ' An unrecognized or Nothing input blanks all five cells, including the Tag, so
            ' UpdateCost then builds an entry without a conversion cost.
            With ExpenseVDataGridView.Rows(RowIdx)
                .Cells(ConvertionCostNoColumn.Index).Value = Nothing
                .Cells(ConvertionCostIDColumn.Index).Value = Nothing
                .Cells(ConvertionCostNoColumn.Index).Tag = Nothing
                .Cells(ConvertionCostNameColumn.Index).Value = Nothing
                .Cells(CostColumn.Index).Value = Nothing
            End With
        End If

    End Sub


    Private Sub GetBoMButton_Click(sender As Object, e As EventArgs) Handles GetBoMButton.Click
        Dim Fom As New BrowseForm
        Fom.BrowseType = BrowseForm.BrowseTypes.BillofMaterial

        If Fom.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The flag is set only while EndEdit runs, so its CellEndEdit skips the lookup.
            ResultIsTextButtonClicked = True
            ResultVDataGridView.EndEdit()
            ResultIsTextButtonClicked = False
            ' The current cell is marked dirty while row 0 is filled from the chosen bill of
            ' materials, and the mark is cleared afterward.
            ResultVDataGridView.NotifyCurrentCellDirty(True)
            Me.UpdateRowResult(0, Fom.SelectedObject, True, True, Nothing, Nothing, Nothing, Nothing, Nothing)
            ResultVDataGridView.NotifyCurrentCellDirty(False)
        End If

        ' The dialog is disposed whether or not a selection was made.
        Fom.Dispose()
    End Sub


End Class
