' Fills and clears rows of the result and material grids, checks and totals costs, and sets up the
' form when it loads. UpdateRowResult and UpdateMaterialRow turn a DataRow, DataRowView or typed
' entity into a Product. They write its fields into a grid row and bind the row's unit combo cell
' to that product's units. Each optional list argument is an in-memory cache: Nothing sends the
' lookup to the database through SQL, otherwise the list is filtered by key. Cost totals flow from
' material rows up to the result row, and the Load handler picks what to show from _State.
Imports IxroRel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Partial Public Class WorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Builds or clears one result row. IsFromBoM decides whether obj describes a bill of material
    ''' or a product. IsGetButton appends a new row and ignores the RowIdx passed in. The product,
    ''' unit, material, cost and conversion-cost lists are optional caches, passed on to LoadRecord
    ''' at the end.
    ''' </summary>
    Private Sub UpdateRowResult(ByVal RowIdx As Integer, ByVal obj As Object, ByVal IsFromBoM As Boolean, ByVal IsGetButton As Boolean, _
                                ByVal ProductUnit As List(Of ProductUnit), ByVal DataMaterialList As List(Of BillOfMaterialDetail), _
                                ByVal DataCostList As List(Of BillOfMaterialCost), ByVal ProductList As List(Of Product), ByVal COnvertionCostList As List(Of ConvertionCost))
        Dim bom As BillOfMaterial = Nothing
        Dim Product As Product = Nothing
        If IsFromBoM Then
            If TypeOf obj Is DataRow Then
                ' In the bill-of-material path the product is not taken from obj. It is fetched by
                ' the bill's ProductNo. An obj of any other type leaves bom as Nothing, so Product
                ' stays Nothing and the row is cleared instead.
                bom = SQL.ConvertToObject(Of BillOfMaterial)(DirectCast(obj, DataRow))
            ElseIf TypeOf obj Is DataRowView Then
                bom = SQL.ConvertToObject(Of BillOfMaterial)(DirectCast(obj, DataRowView).Row)
            ElseIf TypeOf obj Is BillOfMaterial Then
                bom = DirectCast(obj, BillOfMaterial)
            End If
            If Not bom Is Nothing Then
                Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, bom.ProductNo, "")
            End If
        Else
            ' In the product path obj itself describes the product. Unrecognised types again lead
            ' to the clearing branch.
            If TypeOf obj Is DataRow Then
                Product = SQL.ConvertToObject(Of Product)(DirectCast(obj, DataRow))
            ElseIf TypeOf obj Is DataRowView Then
                Product = SQL.ConvertToObject(Of Product)(DirectCast(obj, DataRowView).Row)
            ElseIf TypeOf obj Is Product Then
                Product = DirectCast(obj, Product)
            End If
        End If
        If Not Product Is Nothing Then
            Dim ResultRow As DataGridViewRow
            ' RowIdx is overwritten with the index of the appended row. Without IsGetButton the
            ' row at RowIdx must already exist.
            If IsGetButton Then
                RowIdx = ResultVDataGridView.Rows.Add
                ResultRow = ResultVDataGridView.Rows(RowIdx)
            Else
                ResultRow = ResultVDataGridView.Rows(RowIdx)
            End If

            ResultRow.Cells(Me.WoDetProductNoColumn.Index).Value = Product.ProductNo
            ResultRow.Cells(Me.WoDetProductIDColumn.Index).Value = Product.ProductID
            ' The whole Product entity is kept in the ID cell's Tag, so other code can reach it
            ' without querying again.
            ResultRow.Cells(Me.WoDetProductIDColumn.Index).Tag = Product
            ResultRow.Cells(Me.WoDetProductNameColumn.Index).Value = Product.ProductName
            ResultRow.Cells(Me.WoDetWarehouseNoColumn.Index).Value = Product.WarehouseNo
            ' The total cost starts at 0. CalculateWodetSTTotalCost later writes the real sum into
            ' this cell.
            ResultRow.Cells(Me.WoDetTotalCostColumnST.Index).Value = 0D

            ' The unit list is the product's alternative units with an extra entry for the base
            ' unit inserted at index 0, conversion 1. For example, base unit PCS and one unit BOX
            ' with conversion 12 gives the list PCS(1), BOX(12), and PCS is selected.
            If Not Product.Unit.Trim = "" Then
                Dim ListUnit As List(Of ProductUnit) = Nothing
                If Not ProductUnit Is Nothing Then
                    ListUnit = (From d In ProductUnit Where d.ProductNo = Product.ProductNo Select d).ToList
                Else
                    ListUnit = SQL.SelectProductUnitByProductNo(Product.ProductNo, "")
                End If
                Dim UnitEmpty As New ProductUnit
                UnitEmpty.ConvertionValue = 1
                UnitEmpty.ProductNo = Product.ProductNo
                UnitEmpty.UnitName = Product.Unit
                ListUnit.Insert(0, UnitEmpty)
                Dim cbxUnit As DataGridViewComboBoxCell = ResultRow.Cells(Me.WoDetUnitColumn.Index)
                ' DataSource is cleared before the members change and is bound again afterwards.
                ' Display and value member are both UnitName, so the cell's value is the unit name
                ' text.
                cbxUnit.DataSource = Nothing
                cbxUnit.DisplayMember = DbColumns.UnitName
                cbxUnit.ValueMember = DbColumns.UnitName
                cbxUnit.DataSource = ListUnit
                cbxUnit.Value = Product.Unit
            Else
                ' A product without a base unit gets a read-only cell. It is bound to a single
                ' entry whose name is three spaces and whose conversion is 1, so the cell still
                ' has a list to draw from.
                Dim cbxUnit As DataGridViewComboBoxCell = ResultRow.Cells(Me.WoDetUnitColumn.Index)
                cbxUnit.DataSource = Nothing
                cbxUnit.Value = Nothing
                cbxUnit.ReadOnly = True
                Dim ListUnit As New List(Of ProductUnit)
                Dim Unit As New ProductUnit
                Unit.ProductNo = Product.ProductNo
                Unit.UnitName = Space(3)
                Unit.ConvertionValue = 1
                ListUnit.Add(Unit)
                cbxUnit.ValueMember = DbColumns.UnitName
                cbxUnit.DisplayMember = DbColumns.UnitName
                cbxUnit.DataSource = ListUnit
            End If
            ' Only the bill-of-material path fills the title and the material and cost list cells.
            ' The product path leaves whatever those cells already held.
            If IsFromBoM Then
                ResultRow.Cells(Me.WorkOrderTitleColumn.Index).Value = bom.BillOfMaterialTitle

                Dim ListMaterial As List(Of BillOfMaterialDetail) = Nothing
                If DataMaterialList Is Nothing Then
                    ListMaterial = SQL.SelectTable(Of BillOfMaterialDetail)(DbColumns.BillOfMaterialNo, bom.BillOfMaterialNo, "")
                Else
                    ListMaterial = (From d In DataMaterialList Where d.BillOfMaterialNo = bom.BillOfMaterialNo Select d).ToList
                End If
                Dim ListCost As List(Of BillOfMaterialCost) = Nothing
                If DataCostList Is Nothing Then
                    ListCost = SQL.SelectTable(Of BillOfMaterialCost)(DbColumns.BillOfMaterialNo, bom.BillOfMaterialNo, "")
                Else
                    ListCost = (From d In DataCostList Where d.BillOfMaterialNo = bom.BillOfMaterialNo Select d).ToList
                End If
                Dim listWoMat As New List(Of WorkOrderMaterial)
                ' Each material line starts with conversion 1, TotalQty equal to the bill's Qty,
                ' and nothing taken or costed. For example, a detail of 2.5 KG becomes Qty 2.5,
                ' TotalQty 2.5, QtyTaken 0 and TotalCost 0.
                If ListMaterial.Count > 0 Then
                    For Each item As BillOfMaterialDetail In ListMaterial
                        Dim MatItem As New WorkOrderMaterial
                        MatItem.ProductNo = item.ProductNo
                        MatItem.Qty = item.Qty
                        MatItem.UnitName = item.UnitName
                        MatItem.WarehouseNo = item.WarehouseNo
                        MatItem.ConvertionValue = 1
                        MatItem.TotalQty = item.Qty
                        MatItem.QtyTaken = 0
                        MatItem.DefaultStandardCost = 0
                        MatItem.TotalCost = 0
                        listWoMat.Add(MatItem)
                    Next
                End If
                ' The new list replaces any list the cell held before. A bill with no details
                ' stores an empty list rather than Nothing.
                ResultRow.Cells(MaterialListColumn.Index).Value = listWoMat

                Dim listwoCost As New List(Of WorkOrderCost)
                If ListCost.Count > 0 Then
                    ' Cost lines are copied field by field. TotalCost is taken from the bill as it
                    ' stands, not worked out again from Cost and Hour.
                    For Each Item As BillOfMaterialCost In ListCost
                        Dim WoCostItem As New WorkOrderCost
                        WoCostItem.ConvertionCostNo = Item.ConvertionCostNo
                        WoCostItem.Cost = Item.Cost
                        WoCostItem.Hour = Item.Hour
                        WoCostItem.TotalCost = Item.TotalCost
                        listwoCost.Add(WoCostItem)
                    Next
                End If
                ResultRow.Cells(Me.CostListColumn.Index).Value = listwoCost

            End If
            ' Runs for both the bill and the product path, with the filled row and the same caches
            ' the caller passed.
            LoadRecord(ResultRow, ProductList, ProductUnit, COnvertionCostList)
        Else
            ' No product was resolved, so the row at RowIdx is blanked. When IsGetButton is set,
            ' no row was appended and the caller's RowIdx is used as it was given.
            Dim ResultRow As DataGridViewRow
            ResultRow = ResultVDataGridView.Rows(RowIdx)
            ResultRow.Cells(Me.WoDetProductNoColumn.Index).Value = Nothing
            ResultRow.Cells(Me.WoDetProductIDColumn.Index).Value = Nothing
            ResultRow.Cells(Me.WoDetProductIDColumn.Index).Tag = Nothing
            ResultRow.Cells(Me.WoDetProductNameColumn.Index).Value = Nothing
            ResultRow.Cells(Me.WoDetWarehouseNoColumn.Index).Value = Nothing
            ResultRow.Cells(Me.WoDetTotalCostColumnST.Index).Value = Nothing
            ' The combo cell is unbound fully: its value, both members and its data source are
            ' cleared, then its value is cleared again once no list remains behind it.
            Dim cbx As DataGridViewComboBoxCell = ResultRow.Cells(Me.WoDetUnitColumn.Index)
            cbx.Value = Nothing
            cbx = ResultRow.Cells(Me.WoDetUnitColumn.Index)
            cbx.DisplayMember = Nothing
            cbx.ValueMember = Nothing
            cbx.DataSource = Nothing
            cbx.Value = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when obj resolves to a ConvertionCost whose number is not yet in any
    ''' filled expense row. A duplicate shows the cost-already-inserted message and returns False.
    ''' An obj that cannot be resolved returns False without a message.
    ''' </summary>
    Private Function CheckExpense(ByVal Obj As Object) As Boolean
        Dim Conv As ConvertionCost = Nothing
        If TypeOf Obj Is DataRow Then
            Conv = SQL.ConvertToObject(Of ConvertionCost)(DirectCast(Obj, DataRow))
        ElseIf TypeOf Obj Is DataRowView Then
            Conv = SQL.ConvertToObject(Of ConvertionCost)(DirectCast(Obj, DataRowView).Row)
        ElseIf TypeOf Obj Is ConvertionCost Then
            Conv = DirectCast(Obj, ConvertionCost)
        End If
        If Not Conv Is Nothing Then
            For RowIDX As Integer = 0 To ExpenseVDataGridView.RowCount - 1
                ' The grid's new-row placeholder and rows with a missing or empty cost number are
                ' skipped. Numbers are compared through the cell value's string form.
                If ExpenseVDataGridView.Rows(RowIDX).IsNewRow = True Then
                    Continue For
                Else
                    If ExpenseVDataGridView.Rows(RowIDX).Cells(Me.ConvertionCostNoColumn.Index).Value Is Nothing Then
                        Continue For
                    ElseIf ExpenseVDataGridView.Rows(RowIDX).Cells(Me.ConvertionCostNoColumn.Index).Value.ToString = "" Then
                        Continue For
                    End If
                    If ExpenseVDataGridView.Rows(RowIDX).Cells(Me.ConvertionCostNoColumn.Index).Value.ToString = Conv.ConvertionCostNo Then
                        MessageBox.ShowCostHasInsertedError()
                        Return False
                    End If
                End If
            Next
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Multiplies Qty by the standard cost of one material row. The product is formatted with
    ''' DecimalFormat and parsed back, which rounds it. For example, with two decimals, 2 × 1.234 =
    ''' 2.468 becomes 2.47. If either cell is Nothing, the result is 0.
    ''' </summary>
    Private Function CalculateStTotalCost(ByVal RowIdx As Integer) As Decimal
        Dim row As DataGridViewRow = MaterialVDataGridView.Rows(RowIdx)
        If Not row.Cells(QtyColumn.Index).Value Is Nothing AndAlso Not row.Cells(StandardCostColumnST.Index).Value Is Nothing Then
            Return CDec((CDbl(row.Cells(QtyColumn.Index).Value) * CDbl(row.Cells(StandardCostColumnST.Index).Value)).ToString(GlobalModule.DecimalFormat))
        End If
        Return 0

    End Function

    ''' <summary>
    ''' Adds TotalCostColumnST from every filled material row and TotalCostColumn from every filled
    ''' expense row. It skips placeholder rows and empty cells. The sum is written as formatted text
    ''' into the result row at RowIdx. For example, materials of 10 and 2.5 plus an expense of 7
    ''' write 19.5.
    ''' </summary>
    Private Sub CalculateWodetSTTotalCost(ByVal RowIdx As Integer)
        Dim resultRow As DataGridViewRow = ResultVDataGridView.Rows(RowIdx)
        Dim Total As Double = 0
        For MatRowIdx As Integer = 0 To MaterialVDataGridView.RowCount - 1
            If MaterialVDataGridView.Rows(MatRowIdx).IsNewRow = False Then
                If Not MaterialVDataGridView.Item(TotalCostColumnST.Index, MatRowIdx).Value Is Nothing Then
                    Total += CDbl(MaterialVDataGridView.Item(TotalCostColumnST.Index, MatRowIdx).Value)
                End If
            End If
        Next
        For ExpRowIdx As Integer = 0 To ExpenseVDataGridView.RowCount - 1
            If ExpenseVDataGridView.Rows(ExpRowIdx).IsNewRow = False Then
                If ExpenseVDataGridView.Item(TotalCostColumn.Index, ExpRowIdx).Value Is Nothing OrElse ExpenseVDataGridView.Item(TotalCostColumn.Index, ExpRowIdx).Value.ToString.Trim = "" Then
                Else
                    Total += CDbl(ExpenseVDataGridView.Item(TotalCostColumn.Index, ExpRowIdx).Value)
                End If

            End If
        Next
        resultRow.Cells(WoDetTotalCostColumnST.Index).Value = Total.ToString(GlobalModule.DecimalFormat)
    End Sub
    ''' <summary>
    ''' Fills one material row from a product, the same way the product path of UpdateRowResult
    ''' fills a result row. Quantity, taken, standard cost and total are all reset to 0. An obj that
    ''' cannot be resolved blanks the row instead.
    ''' </summary>
    Private Sub UpdateMaterialRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal ProductUnit As List(Of ProductUnit))
        Dim Product As Product = Nothing
        If TypeOf obj Is DataRow Then
            Product = SQL.ConvertToObject(Of Product)(DirectCast(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            Product = SQL.ConvertToObject(Of Product)(DirectCast(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            Product = DirectCast(obj, Product)
        End If
        If Not Product Is Nothing Then

            Dim row As DataGridViewRow = MaterialVDataGridView.Rows(RowIdx)
            row.Cells(Me.ProductNoColumn.Index).Value = Product.ProductNo
            row.Cells(Me.ProductIDColumn.Index).Value = Product.ProductID
            row.Cells(Me.ProductIDColumn.Index).Tag = Product
            row.Cells(Me.ProductNameColumn.Index).Value = Product.ProductName
            row.Cells(Me.WarehouseColumn.Index).Value = Product.WarehouseNo
            row.Cells(Me.QtyColumn.Index).Value = 0
            row.Cells(Me.QtyTakenColumn.Index).Value = 0
            row.Cells(Me.StandardCostColumnST.Index).Value = 0
            row.Cells(Me.TotalCostColumnST.Index).Value = 0

            If Not Product.Unit.Trim = "" Then
                Dim ListUnit As List(Of ProductUnit) = Nothing
                If Not ProductUnit Is Nothing Then
                    ListUnit = (From d In ProductUnit Where d.ProductNo = Product.ProductNo Select d).ToList
                Else
                    ListUnit = SQL.SelectProductUnitByProductNo(Product.ProductNo, "")
                End If
                Dim UnitEmpty As New ProductUnit
                UnitEmpty.ConvertionValue = 1
                UnitEmpty.ProductNo = Product.ProductNo
                UnitEmpty.UnitName = Product.Unit
                ListUnit.Insert(0, UnitEmpty)
                Dim cbxUnit As DataGridViewComboBoxCell = row.Cells(Me.UnitColumn.Index)
                cbxUnit.DataSource = Nothing
                cbxUnit.DisplayMember = DbColumns.UnitName
                cbxUnit.ValueMember = DbColumns.UnitName
                cbxUnit.DataSource = ListUnit
                ' DefaultUnit is selected here, but the assignment after both branches replaces it
                ' with Product.Unit.
                cbxUnit.Value = Product.DefaultUnit
            Else
                Dim cbxUnit As DataGridViewComboBoxCell = row.Cells(Me.UnitColumn.Index)
                cbxUnit.DataSource = Nothing
                cbxUnit.Value = Nothing
                cbxUnit.ReadOnly = True
                Dim ListUnit As New List(Of ProductUnit)
                Dim Unit As New ProductUnit
                Unit.ProductNo = Product.ProductNo
                Unit.UnitName = Space(3)
                Unit.ConvertionValue = 1
                ListUnit.Add(Unit)
                cbxUnit.ValueMember = DbColumns.UnitName
                cbxUnit.DisplayMember = DbColumns.UnitName
                cbxUnit.DataSource = ListUnit

            End If
            ' Runs after both unit branches, so the cell ends up holding the product's base unit.
            row.Cells(Me.UnitColumn.Index).Value = Product.Unit

        Else
            Dim row As DataGridViewRow = MaterialVDataGridView.Rows(RowIdx)
            row.Cells(Me.ProductNoColumn.Index).Value = Nothing
            row.Cells(Me.ProductIDColumn.Index).Value = Nothing
            row.Cells(Me.ProductIDColumn.Index).Tag = Nothing
            row.Cells(Me.ProductNameColumn.Index).Value = Nothing
            row.Cells(Me.WarehouseColumn.Index).Value = Nothing
            Dim cbx As DataGridViewComboBoxCell = row.Cells(Me.UnitColumn.Index)
            cbx.Value = Nothing
            cbx = row.Cells(Me.UnitColumn.Index)
            cbx.DisplayMember = Nothing
            cbx.ValueMember = Nothing
            cbx.DataSource = Nothing
            cbx.Value = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Appends mat to the material list stored on the grid's current row, so a current row must
    ''' exist. A list already in the cell is changed in place. An empty cell, or one holding any
    ''' other type, gets a new list and its old value is dropped.
    ''' </summary>
    Private Sub UpdateResultDgv(ByVal mat As WorkOrderMaterial)
        Dim rowresult As DataGridViewRow = ResultVDataGridView.CurrentRow


        Dim ListMat As List(Of WorkOrderMaterial) = Nothing
        If rowresult.Cells(Me.MaterialListColumn.Index).Value Is Nothing Then
            ListMat = New List(Of WorkOrderMaterial)
        ElseIf TypeOf rowresult.Cells(Me.MaterialListColumn.Index).Value Is List(Of WorkOrderMaterial) Then
            ListMat = DirectCast(rowresult.Cells(Me.MaterialListColumn.Index).Value, List(Of WorkOrderMaterial))
        Else
            ListMat = New List(Of WorkOrderMaterial)
        End If
        ListMat.Add(mat)
        rowresult.Cells(Me.MaterialListColumn.Index).Value = ListMat
    End Sub

    ''' <summary>
    ''' Disposes the form as soon as it has closed.
    ''' </summary>
    Private Sub WorkOrderForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Calls BISGlobalFunction.RefreshWorkOrder only when the form closes with DialogResult OK.
    ''' </summary>
    Private Sub WorkOrderForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult = Windows.Forms.DialogResult.OK Then
            BISGlobalFunction.RefreshWorkOrder()
        End If
    End Sub
    ''' <summary>
    ''' Shows the loading status unless IsInitializing is set. Preview, print and the slip menu
    ''' items all follow the LockPreview permission, and LockWODate locks the start date.
    ''' </summary>
    Private Sub WorkOrderForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            GlobalModule.SetStatusLoading()
        End If

        SetbuttonBackColor()
        GlobalModule.SetFormIcon(Me)
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, ObjectTypes.Permission)
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        WOToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        WOFToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        MaterialSlipToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled

        StartDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockWODate, ObjectTypes.Permission)

        ' One query returns ProductionDepartment and Warehouse objects mixed together, which
        ' OfType splits apart. Departments feed the combo box. Warehouses feed both warehouse
        ' columns, each with its own list.
        Dim ProductionDeptList As List(Of Object) = SQL.SelectTable(Of ProductionDepartment, Warehouse)("")
        Binding.BindProductionDepartmentToComboBox(Me.ProductionDepartmentMultiColumnComboBox, ProductionDeptList.OfType(Of ProductionDepartment).ToList)

        Binding.BindBranchToComboBox(Me.BranchMultiColumnComboBox, Nothing)
        ' A new work order defaults to the logged-in user's branch. Changing the branch needs the
        ' AllowChangeBranchInWorkOrder permission.
        If _State = StatusForm.Add Then
            Me.BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        End If
        Me.BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInWorkOrder, ObjectTypes.Permission)

        Me.WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        Me.WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        Me.WarehouseColumn.DataSource = ProductionDeptList.OfType(Of Warehouse).ToList

        Me.WoDetWarehouseNoColumn.DisplayMember = DbColumns.WarehouseName
        Me.WoDetWarehouseNoColumn.ValueMember = DbColumns.WarehouseNo
        Me.WoDetWarehouseNoColumn.DataSource = ProductionDeptList.OfType(Of Warehouse).ToList
        ' Typing these columns as Decimal makes edited cells parse to Decimal. Most of them also
        ' display with DecimalFormat.
        QtyColumn.ValueType = GetType(System.Decimal)
        QtyColumn.DefaultCellStyle.Format = GlobalModule.DecimalFormat
        StandardCostColumnST.ValueType = GetType(System.Decimal)
        TotalCostColumnST.ValueType = GetType(System.Decimal)
        WoDetTotalCostColumnST.ValueType = GetType(System.Decimal)
        WoDetQtyColumn.ValueType = GetType(System.Decimal)
        WoDetQtyColumn.DefaultCellStyle.Format = GlobalModule.DecimalFormat
        QtyTakenColumn.ValueType = GetType(System.Decimal)
        QtyTakenColumn.DefaultCellStyle.Format = GlobalModule.DecimalFormat
        HourColumn.ValueType = GetType(System.Decimal)
        HourColumn.DefaultCellStyle.Format = GlobalModule.DecimalFormat
        CostColumn.ValueType = GetType(System.Decimal)
        CostColumn.DefaultCellStyle.Format = GlobalModule.DecimalFormat
        TotalCostColumn.ValueType = GetType(System.Decimal)
        TotalCostColumn.DefaultCellStyle.Format = GlobalModule.DecimalFormat
        ' Edit loads _EditedObject. View deserializes the logged old object from XML, shows it,
        ' clears _EditedObject and disables saving, Next and SplitButton2. Any other state gets a
        ' freshly generated work order number.
        If _State = StatusForm.Edit Then
            If Not _EditedObject Is Nothing Then
                LoadData(_EditedObject)
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim obj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(obj)
                End If
                _EditedObject = Nothing
            End If
            Me.SaveButton.Enabled = False
            Me.NextButton.Enabled = Me.SaveButton.Enabled
            Me.SplitButton2.Enabled = False
        Else
            Me.WorkOrderNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.WorkOrder, DbColumns.WorkOrderID, PrimaryColumns.StrWorkOrder)
        End If
        ' Sets the preview file names before the status returns to ready.
        AddPriviewFileName()
        If Not IsInitializing Then
            GlobalModule.SetStatusReady()
        End If
    End Sub


End Class
