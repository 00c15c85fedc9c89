' Edits one bill of material: a header (ID, title, produced product, description, suspended flag),
' a grid of material lines and a grid of conversion-cost expense lines. The Status mode decides
' what happens on load: Add generates a new ID, Edit loads the stored bill through a stored
' procedure, and View rebuilds the bill from a user-log XML snapshot with saving disabled. Browse
' dialogs, typing an ID, clipboard paste and loading all fill grid rows through UpdateRow and
' UpdateExpenseRow. Those two accept a DataRow, DataRowView or entity. Save validates the form and
' builds detail and cost lists numbered from the bill number, then inserts, or deletes and
' re-saves. Print turns the material grid into report rows for a .repx layout, and expense totals
' are kept current by CellEndEdit and CalculateExpense.
Imports IxroRel.ControlHelper
Imports IxroRel.Control
Imports IxroRel
Imports IxroRel.ControlHelper.ControlSet
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP

''' <summary>
''' The current mode lives in _state, and the bill being worked on lives in EditedObject. Most
''' handlers branch on these two values, so anything that changes one of them changes how Save,
''' Print and FindData behave.
''' </summary>
Public Class BillofMaterialForm

#Region "Property"
    ' The events we raise
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    ''' <summary>
    ''' Read only when the form loads in View mode: the XML in its OldObject is deserialized and
    ''' shown. While it is set in View mode, FindData ignores ID lookups.
    ''' </summary>
    Public Property EditedUserLog As ZENTAVIO.UserLog
    ''' <summary>
    ''' The bill being edited. The caller sets it for Edit mode, and LoadData, FindData and Save's
    ''' re-read replace it. It is cleared after save-and-continue and in View mode. Print uses its
    ''' BillOfMaterialNo when no number is passed in.
    ''' </summary>
    Public Property EditedObject As ZENTAVIO.BillOfMaterial
    ''' <summary>
    ''' Backing field for Status. Writing it directly skips the StatusFormChanged event, so the
    ''' title is not updated.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only after a save-and-continue. This makes FormClosing refresh the bill list even when
    ''' the form is later closed without an OK result.
    ''' </summary>
    Private _HasSaved As Boolean = False
    ''' <summary>
    ''' Chosen by AddPriviewFileName. Print uses its file name whenever no template file name is
    ''' passed in.
    ''' </summary>
    Private DefaultSOInvoice As ZENTAVIO.InvoiceTemplate = Nothing
    Private IsTextButtonClicked As Boolean = False
    ''' <summary>
    ''' True only between SplitButton2's DropDownOpened and DropDownClosing events.
    ''' PreviewToolStripMenuItem_Click reads it to tell a parent click from a plain preview click.
    ''' </summary>
    Private SplitExpand As Boolean = False
    ''' <summary>
    ''' None is the initial value of _state. Save does nothing in None or View mode.
    ''' </summary>
    Public Enum StatusForm
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum

    ''' <summary>
    ''' Mode switches made through this property retitle the form, for example Save switching Edit
    ''' to Add when the user re-saves a bill that was deleted meanwhile.
    ''' </summary>
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' RaiseEvent runs before _state is assigned, so a handler that reads Status during the
            ' event still sees the previous mode. The handler in this class only reads the e
            ' argument.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property
#End Region
#Region "Other Function"
    ''' <summary>
    ''' Prepares the form for the next entry after save-and-continue: a new generated ID, a blank
    ''' title, no header product, and one fresh row in each grid. The description and the suspended
    ''' checkbox keep their values.
    ''' </summary>
    Private Sub ClearField()
        BoMIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.BillOfMaterial, DbColumns.BillOfMaterialID, PrimaryColumns.StrBillOfMaterial)
        BoMTitleMultiTypeTextBox.Clear()
        ProductNoMultiColumnComboBox.SelectedIndex = -1
        AddProductButton.Enabled = True
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()
        ExpenseVDataGridView.Rows.Clear()
        ExpenseVDataGridView.Rows.Add()
    End Sub

    ''' <summary>
    ''' Opacity is the transparency setting read as a percentage. For example, a setting of 85 gives
    ''' an opacity of 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        AddProductButton.BackColor = MainForm.ThemeColor
        ProductBrowseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        GetClipboardButton.BackColor = MainForm.ThemeColor
        Me.Opacity = BISFramework.MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' Gate for adding a material line. It rejects the header product itself, any product while no
    ''' header product is chosen, and a product already in the grid. Products are compared by
    ''' ProductNo text. A DataRow or DataRowView is first converted to a Product. Any other type
    ''' leaves prod as Nothing and falls through to the Boolean default of False.
    ''' </summary>
    Private Function CheckMaterial(ByVal Obj As Object) As Boolean
        Dim prod As ZENTAVIO.Product = Nothing
        If TypeOf Obj Is DataRow Then
            prod = SQL.ConvertToObject(Of ZENTAVIO.Product)(Obj)
        ElseIf TypeOf Obj Is DataRowView Then
            prod = SQL.ConvertToObject(Of ZENTAVIO.Product)(DirectCast(Obj, DataRowView).Row)
        ElseIf TypeOf Obj Is ZENTAVIO.Product Then
            prod = Obj
        End If

        If prod IsNot Nothing Then
            ' The header product must be chosen first, because the self-reference check compares
            ' against it.
            If Not ProductNoMultiColumnComboBox.SelectedIndex < 0 Then
                If ProductNoMultiColumnComboBox.SelectedValue.ToString = prod.ProductNo.ToString Then
                    MessageBox.ShowProductConflictError()
                    Return False
                End If
            Else
                MessageBox.ShowProductNameWarning()
                Return False
            End If
            ' Rows with no product number are skipped, so blank rows never count as duplicates.
            For i As Integer = 0 To VDataGridView1.RowCount - 1 Step 1
                If VDataGridView1.Rows(i).IsNewRow Then
                    Continue For
                End If
                If VDataGridView1.Rows(i).Cells(ProductNoColumn.Index).Value Is Nothing Then
                    Continue For
                End If
                If VDataGridView1.Rows(i).Cells(ProductNoColumn.Index).Value.ToString = "" Then
                    Continue For
                End If
                If VDataGridView1.Rows(i).Cells(ProductNoColumn.Index).Value.ToString = prod.ProductNo Then
                    MessageBox.ShowProductHasInsertedError()
                    Return False
                End If
            Next i

            Return True
        Else
        End If
    End Function

    ''' <summary>
    ''' The form is disposed once it is closed, so each opening needs a new instance.
    ''' </summary>
    Private Sub BillofMaterialForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()

    End Sub

    Private Sub BillofMaterialForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The bill list is refreshed after a successful save, which is the only place that sets
        ' OK, or when bills were saved earlier with save-and-continue and the form is then closed.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshBillOfMaterial()
        End If
    End Sub

    ''' <summary>
    ''' Fills or clears the conversion-cost cells of one expense row. The entity is kept in the Tag
    ''' of the number cell. Nothing, or an unrecognized type, clears the number, ID, name and cost
    ''' cells. Hour and TotalCost are never touched, so callers recompute the total afterwards.
    ''' </summary>
    Private Sub UpdateExpenseRow(RowIdx As Integer, obj As Object)
        Dim cost As ZENTAVIO.ConvertionCost = Nothing
        If obj IsNot Nothing Then
            If TypeOf obj Is DataRow Then
                cost = SQL.ConvertToObject(Of ZENTAVIO.ConvertionCost)(obj)
            ElseIf TypeOf obj Is DataRowView Then
                cost = SQL.ConvertToObject(Of ZENTAVIO.ConvertionCost)(DirectCast(obj, DataRowView).Row)
            ElseIf TypeOf obj Is ZENTAVIO.ConvertionCost Then
                cost = obj
            End If
        Else

        End If
        If cost IsNot Nothing Then
            With ExpenseVDataGridView.Rows(RowIdx)
                .Cells(ConvertionCostNoColumn.Index).Value = cost.ConvertionCostNo
                .Cells(ConvertionCostIDColumn.Index).Value = cost.ConvertionCostID
                .Cells(ConvertionCostNoColumn.Index).Tag = cost
                .Cells(ConvertionCostNameColumn.Index).Value = cost.ConvertionCostName
                .Cells(CostColumn.Index).Value = cost.CostValue

            End With
        Else
            With ExpenseVDataGridView.Rows(RowIdx)
                .Cells(ConvertionCostNoColumn.Index).Value = Nothing
                .Cells(ConvertionCostIDColumn.Index).Value = Nothing
                .Cells(ConvertionCostNoColumn.Index).Tag = Nothing
                .Cells(ConvertionCostNameColumn.Index).Value = Nothing
                .Cells(CostColumn.Index).Value = Nothing
            End With
        End If
    End Sub

    ''' <summary>
    ''' IsNext asks whether to continue with a new bill after a successful save. IsPrint prints the
    ''' saved bill before that step. Every validation failure shows a message and returns without
    ''' saving anything.
    ''' </summary>
    Private Sub Save(IsNext As Boolean, IsPrint As Boolean)
        ' Pending cell edits are committed first, so a value still being typed in either grid is
        ' included in the save.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ExpenseVDataGridView.EndEdit()
        ExpenseVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)

        ' Nothing is saved in View or None mode.
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            If BoMIDMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowBoMIDWarning()
                BoMIDMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If BoMTitleMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowBoMTitleWarning()
                BoMTitleMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If ProductNoMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowProductNameWarning()
                ProductNoMultiColumnComboBox.Focus()
                Exit Sub
            End If

            Dim BillOfMaterialObj As New ZENTAVIO.BillOfMaterial
            If _state = StatusForm.Add Then
                ' In Add mode, an ID that is already taken can be swapped for a freshly generated
                ' one, or the user can return to the ID box.
                If SQL.CheckCode(DbTable.BillOfMaterial, DbColumns.BillOfMaterialID, BoMIDMultiTypeTextBox.Text) Then
                    If MessageBox.ShowIDHasBeenUsedContinuous = MsgBoxResult.Yes Then
                        BoMIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.BillOfMaterial, DbColumns.BillOfMaterialID, PrimaryColumns.StrBillOfMaterial)
                    Else
                        BoMIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                ' BillOfMaterialNo is the internal key. It is generated separately from the
                ' user-visible ID, and the detail and cost numbers are built from it.
                BillOfMaterialObj.BillOfMaterialNo = SQL.GenerateNo(DbTable.BillOfMaterial, DbColumns.BillOfMaterialNo, PrimaryColumns.StrBillOfMaterial, 10)
            ElseIf _state = StatusForm.Edit Then
                ' In Edit mode the stored bill is re-read by number. When it is found, that fresh
                ' copy is the object filled in below, so its creation fields and branch survive.
                ' When it is gone, the user may save it as a new bill under the old number: Status
                ' switches to Add, which also sets the creation fields and takes the insert
                ' branch.
                BillOfMaterialObj.BillOfMaterialNo = _EditedObject.BillOfMaterialNo
                Dim exc = SQL.SelectObject(Of ZENTAVIO.BillOfMaterial)(DbColumns.BillOfMaterialNo, _EditedObject.BillOfMaterialNo, "")
                If exc IsNot Nothing Then
                    _EditedObject = exc
                    BillOfMaterialObj = exc
                Else
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If

                ' The uniqueness check runs only when the ID changed, compared without regard to
                ' case. An unchanged ID would otherwise find the bill itself.
                If _EditedObject.BillOfMaterialID.ToUpper <> BoMIDMultiTypeTextBox.Text.ToUpper Then
                    If SQL.CheckCode(DbTable.BillOfMaterial, DbColumns.BillOfMaterialID, BoMIDMultiTypeTextBox.Text) Then
                        MessageBox.ShowIDHasBeenUsed()
                        BoMIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' Creation user, creation time and branch are set only for an insert. That includes an
            ' Edit that was switched to Add above.
            If _state = StatusForm.Add Then
                BillOfMaterialObj.CreatedBy = SQL.LoginUser.UserName
                BillOfMaterialObj.CreatedOn = Now()
                If SQL.LoginUser.BranchNo.HasValue Then
                    BillOfMaterialObj.BranchNo = SQL.LoginUser.BranchNo.Value
                End If
            End If

            BillOfMaterialObj.BillOfMaterialID = BoMIDMultiTypeTextBox.Text
            BillOfMaterialObj.BillOfMaterialTitle = BoMTitleMultiTypeTextBox.Text
            BillOfMaterialObj.ProductNo = ProductNoMultiColumnComboBox.SelectedValue
            ' An empty description is stored as Nothing rather than as an empty string.
            If Not DescriptionMultiTypeTextBox.Text Is Nothing AndAlso DescriptionMultiTypeTextBox.Text <> "" Then
                BillOfMaterialObj.Description = DescriptionMultiTypeTextBox.Text
            Else
                BillOfMaterialObj.Description = Nothing
            End If
            BillOfMaterialObj.IsSuspended = IsSuspendedCheckBox.Checked

            BillOfMaterialObj.UpdateBy = SQL.LoginUser.UserName
            BillOfMaterialObj.UpdateOn = Now()

            Dim BOMDetailList As New List(Of ZENTAVIO.BillOfMaterialDetail)
            Dim ColIdx As Integer = 0

            ' Each counted material row becomes one detail. Rows without a product are skipped
            ' without a message.
            For Each row As DataGridViewRow In VDataGridView1.Rows
                Dim bomDetail As New ZENTAVIO.BillOfMaterialDetail
                If row.IsNewRow Then
                    ' The placeholder new row comes last, so ColIdx still being 0 when it is
                    ' reached means no valid material line was found. The save is then aborted
                    ' with a critical message.
                    If ColIdx = 0 Then
                        MsgBox("Produk material produksi harap diisi", MsgBoxStyle.Critical, MessageboxTitle)
                        Exit Sub
                    End If
                Else
                    If row.Cells(ProductNoColumn.Index).Value Is Nothing Then Continue For
                    If row.Cells(QtyColumn.Index).Value Is Nothing Then
                        MessageBox.ShowQtyWarning()
                        Exit Sub
                    End If
                    If row.Cells(QtyColumn.Index).Value.ToString = "" Then
                        MessageBox.ShowQtyWarning()
                        Exit Sub
                    End If
                    ' Quantity must be greater than zero. The column's ValueType is Decimal (set
                    ' on load), which CDec relies on here.
                    If CDec(row.Cells(QtyColumn.Index).Value) <= 0 Then
                        MessageBox.ShowQtyNegativeWarning()
                        Exit Sub
                    End If
                    ColIdx += 1
                    ' Detail numbers are the bill number plus a four-digit counter. For bill
                    ' number N, the first counted row is N-0001 and the third is N-0003. Skipped
                    ' rows do not use up a number.
                    bomDetail.BillOfMaterialDetailNo = BillOfMaterialObj.BillOfMaterialNo & "-" & ColIdx.ToString("0000")
                    bomDetail.BillOfMaterialNo = BillOfMaterialObj.BillOfMaterialNo
                    bomDetail.ProductNo = CStr(row.Cells(ProductNoColumn.Index).Value)
                    bomDetail.Qty = CDec(row.Cells(QtyColumn.Index).Value)
                    If Not row.Cells(UnitColumn.Index).Value Is Nothing Then
                        bomDetail.UnitName = CStr(row.Cells(UnitColumn.Index).Value)
                    Else
                        bomDetail.UnitName = ""
                    End If
                    ' The warehouse is taken from the cell as it is and can be Nothing.
                    bomDetail.WarehouseNo = CStr(row.Cells(WarehouseColumn.Index).Value)
                    BOMDetailList.Add(bomDetail)
                End If
            Next

            'expenses
            ColIdx = 0
            ' Expense lines restart the counter at 0001 under the same scheme, so a detail and a
            ' cost line can share a suffix. Expenses are optional, unlike material lines.
            Dim BoMCostList As New List(Of ZENTAVIO.BillOfMaterialCost)
            For Each row As DataGridViewRow In ExpenseVDataGridView.Rows
                Dim expenseobj As New ZENTAVIO.BillOfMaterialCost
                If row.IsNewRow Then
                Else
                    ' Rows without a conversion cost are skipped. Hour and cost must then be
                    ' present and greater than zero.
                    If row.Cells(ConvertionCostNoColumn.Index).Value Is Nothing Then Continue For
                    If row.Cells(HourColumn.Index).Value Is Nothing Then
                        MessageBox.ShowHourNullWarning()
                        Exit Sub
                    End If
                    If row.Cells(HourColumn.Index).Value.ToString = "" Then
                        MessageBox.ShowHourNullWarning()
                        Exit Sub
                    End If
                    If CDec(row.Cells(HourColumn.Index).Value) <= 0 Then
                        MessageBox.ShowHourNegativeWarning()
                        Exit Sub
                    End If
                    If row.Cells(CostColumn.Index).Value Is Nothing Then
                        MessageBox.ShowPriceNullWarning()
                        Exit Sub
                    End If
                    If row.Cells(CostColumn.Index).Value.ToString = "" Then
                        MessageBox.ShowPriceNullWarning()
                        Exit Sub
                    End If
                    If CDec(row.Cells(CostColumn.Index).Value) <= 0 Then
                        MessageBox.ShowPriceNegativeWarning()
                        Exit Sub
                    End If
                    ColIdx += 1
                    expenseobj.BillOfMaterialCostDetailNo = BillOfMaterialObj.BillOfMaterialNo & "-" & ColIdx.ToString("0000")
                    expenseobj.BillOfMaterialNo = BillOfMaterialObj.BillOfMaterialNo
                    expenseobj.ConvertionCostNo = CStr(row.Cells(ConvertionCostNoColumn.Index).Value)
                    expenseobj.Cost = CDec(row.Cells(CostColumn.Index).Value)
                    expenseobj.Hour = CDec(row.Cells(HourColumn.Index).Value)
                    ' TotalCost is read from the grid, not recomputed here, so it is whatever
                    ' CellEndEdit or a paste last put there. An empty cell converts to 0.
                    expenseobj.TotalCost = CDec(row.Cells(TotalCostColumn.Index).Value)
                    BoMCostList.Add(expenseobj)
                End If
            Next

            Dim IsSaveSuccess As Boolean = False
            Dim DeleteObj As New List(Of ZENTAVIO.BillOfMaterial)
            ' An insert passes True to SaveBillOfMaterial. Otherwise the stored bill is first
            ' deleted through the stored procedure, and the same xmlold variable is passed to the
            ' delete and then to the save call.
            If _state = StatusForm.Add Then
                IsSaveSuccess = SQL.SaveBillOfMaterial(BillOfMaterialObj, BoMCostList, BOMDetailList, Nothing, True)
            Else
                Dim xmlold As XElement = Nothing
                DeleteObj.Add(_EditedObject)
                SQL.DeleteBillOfMaterialWithSP(DeleteObj, xmlold, False)
                IsSaveSuccess = SQL.SaveBillOfMaterial(BillOfMaterialObj, BoMCostList, BOMDetailList, xmlold, False)
            End If
            ' Printing uses the saved bill number, so it runs before the form is cleared or
            ' closed.
            If IsSaveSuccess Then
                If IsPrint Then
                    Print(False, BillOfMaterialObj.BillOfMaterialNo)
                End If
                If IsNext Then
                    ' Yes keeps the form open in Add mode with cleared fields. No closes it with
                    ' OK, which triggers the list refresh in FormClosing.
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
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
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sums every TotalCost cell, skipping the new row and blank or empty cells, and writes the
    ''' result with the shared decimal format. An empty grid shows 0.
    ''' </summary>
    Private Sub CalculateExpense()
        Dim total As Decimal = 0D
        If ExpenseVDataGridView.Rows.Count > 0 Then
            For Each row As DataGridViewRow In ExpenseVDataGridView.Rows
                If row.IsNewRow Then
                    Continue For
                End If
                If row.Cells(TotalCostColumn.Index).Value Is Nothing Then Continue For
                If Not row.Cells(TotalCostColumn.Index).Value.ToString.Trim = "" Then
                    total += CDec(row.Cells(TotalCostColumn.Index).Value)
                End If
            Next
        End If
        TotalExpenseMultiTypeTextBox.Text = total.ToString(GlobalModule.DecimalFormat)
    End Sub

    ''' <summary>
    ''' Update the current row data with new product value.
    ''' </summary>
    ''' <param name="RowIdx">Row idx we want to update</param>
    ''' <param name="obj">Input Product Object</param>
    ''' <param name="ProductUnit">Unit of product</param>

    Private Sub UpdateRow(RowIdx As Integer, obj As Object, ProductUnit As List(Of ZENTAVIO.ProductUnit))
        ' Group-type products are treated as no product, so choosing one clears the row instead of
        ' filling it.
        Dim prod As ZENTAVIO.Product = Nothing
        If TypeOf obj Is DataRow Then
            prod = SQL.ConvertToObject(Of ZENTAVIO.Product)(obj)
        ElseIf TypeOf obj Is DataRowView Then
            prod = SQL.ConvertToObject(Of ZENTAVIO.Product)(DirectCast(obj, DataRowView).Row)
        ElseIf TypeOf obj Is ZENTAVIO.Product Then
            prod = obj
        End If
        If prod IsNot Nothing Then
            If prod.ProductTypeNo = EnumProductType.Group Then
                prod = Nothing
            End If
        End If
        If prod IsNot Nothing Then
            With VDataGridView1.Rows(RowIdx)
                .Cells(ProductNoColumn.Index).Value = prod.ProductNo
                .Cells(ProductIDColumn.Index).Value = prod.ProductID
                .Cells(ProductIDColumn.Index).Tag = prod
                .Cells(ProductNameColumn.Index).Value = prod.ProductName
                .Cells(WarehouseColumn.Index).Value = prod.WarehouseNo
                ' When the product has a base unit, the combo offers it first with a conversion
                ' value of 1, followed by its extra units. For example, a base unit PCS with an
                ' extra unit BOX gives PCS, BOX. A unit list passed in is filtered by ProductNo.
                ' Nothing makes the code query the units for that product.
                If Not prod.Unit.Trim = "" Then
                    Dim listUnit As List(Of ZENTAVIO.ProductUnit) = Nothing
                    If Not ProductUnit Is Nothing Then
                        listUnit = ProductUnit.Where(Function(p) p.ProductNo = prod.ProductNo).Select(Function(p) p).ToList
                    Else
                        listUnit = SQL.SelectProductUnitByProductNo(prod.ProductNo, "")
                    End If
                    Dim unitTmp As New ZENTAVIO.ProductUnit
                    unitTmp.ConvertionValue = 1
                    unitTmp.ProductNo = prod.ProductNo
                    unitTmp.UnitName = prod.Unit
                    listUnit.Insert(0, unitTmp)
                    Dim DataGridViewCell As DataGridViewComboBoxCell = DirectCast(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                    DataGridViewCell.ReadOnly = False
                    DataGridViewCell.DisplayMember = DbColumns.UnitName
                    DataGridViewCell.ValueMember = DbColumns.UnitName
                    DataGridViewCell.DataSource = listUnit
                    ' A default unit missing from the list falls back to the product's own unit.
                    Dim UnitValue As String = ShownUnit(prod, listUnit)
                    DataGridViewCell.Value = UnitValue
                Else
                    ' A product without a base unit gets a read-only combo bound to a single entry
                    ' with an empty name, so the empty value stays valid for the bound cell.
                    Dim DataGridViewCell As DataGridViewComboBoxCell = DirectCast(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                    DataGridViewCell.DataSource = Nothing
                    DataGridViewCell.Value = Nothing
                    DataGridViewCell.ReadOnly = True
                    Dim listUnit As New List(Of ZENTAVIO.ProductUnit)
                    Dim objtemp As New ZENTAVIO.ProductUnit
                    objtemp.ProductNo = prod.ProductNo
                    objtemp.UnitName = ""
                    objtemp.ConvertionValue = 1
                    listUnit.Add(objtemp)
                    DataGridViewCell.ValueMember = DbColumns.UnitName
                    DataGridViewCell.DisplayMember = DbColumns.UnitName
                    DataGridViewCell.DataSource = listUnit
                End If
            End With
        Else
            ' An unknown or group product clears the row's product cells and unbinds the unit
            ' combo.
            With VDataGridView1.Rows(RowIdx)
                .Cells(ProductNoColumn.Index).Value = Nothing
                .Cells(ProductIDColumn.Index).Value = Nothing
                .Cells(ProductIDColumn.Index).Tag = Nothing
                .Cells(ProductNameColumn.Index).Value = Nothing
                .Cells(WarehouseColumn.Index).Value = Nothing
                Dim DataGridViewCell As DataGridViewComboBoxCell = DirectCast(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                DataGridViewCell.Value = Nothing
                DataGridViewCell = DirectCast(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                DataGridViewCell.DisplayMember = Nothing
                DataGridViewCell.ValueMember = Nothing
                DataGridViewCell.DataSource = Nothing
                DataGridViewCell.Value = Nothing
            End With
        End If
    End Sub

    ''' <summary>
    ''' Load data from Bill of material Object
    ''' </summary>
    ''' <param name="Obj">Bill of material Object</param>

    Private Sub LoadData(ByVal Obj As ZENTAVIO.BillOfMaterial)
        ' The stored procedure returns one mixed list holding the bill, its details, products,
        ' units, costs and conversion costs, which OfType splits apart. If no bill comes back, the
        ' form is left unchanged.
        Dim LoadAllObj As List(Of Object) = SQL.SelectLoadDetailUsingSP(Query.EnumSelectStoreProcedure.SpGetBillOfMaterialDetail, Obj.BillOfMaterialNo, "")
        Obj = LoadAllObj.OfType(Of ZENTAVIO.BillOfMaterial).FirstOrDefault
        If Obj Is Nothing Then
            Exit Sub
        End If
        _EditedObject = Obj
        ' The three save commands follow the user's update permission. Changing the produced
        ' product through AddProductButton is blocked for a loaded bill.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.BillOfMaterial)
        NextButton.Enabled = SaveButton.Enabled
        SavePrintToolStripMenuItem.Enabled = SaveButton.Enabled
        AddProductButton.Enabled = False

        InfoLabel.Visible = True
        ' Times are shown as day-month-year and 24-hour time, for example 05-03-24 14:07:09.
        InfoLabel.Text = "Created By: " & Obj.CreatedBy & " On " & Obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & Obj.UpdateBy & " On " & Obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        BoMIDMultiTypeTextBox.Text = Obj.BillOfMaterialID
        BoMTitleMultiTypeTextBox.Text = Obj.BillOfMaterialTitle
        DescriptionMultiTypeTextBox.Text = Obj.Description
        ProductNoMultiColumnComboBox.SelectedValue = Obj.ProductNo

        IsSuspendedCheckBox.Checked = Obj.IsSuspended

        VDataGridView1.Rows.Clear()
        Dim BoMList As List(Of ZENTAVIO.BillOfMaterialDetail) = LoadAllObj.OfType(Of ZENTAVIO.BillOfMaterialDetail).ToList
        Dim ProdList As List(Of ZENTAVIO.Product) = LoadAllObj.OfType(Of ZENTAVIO.Product).ToList
        Dim UnitList As List(Of ZENTAVIO.ProductUnit) = LoadAllObj.OfType(Of ZENTAVIO.ProductUnit).ToList
        Dim IDx As Integer
        If BoMList.Count > 0 Then
            For idx = 0 To BoMList.Count - 1
                Dim BoMObj = BoMList(idx)
                Dim RowIdx As Integer = VDataGridView1.Rows.Add()
                Dim Rowx As DataGridViewRow = VDataGridView1.Rows(RowIdx)
                ' Each detail is matched to a product by ProductNo. A missing product makes
                ' UpdateRow clear the row, but quantity and warehouse are still written.
                Dim Prx As ZENTAVIO.Product = ProdList.Where(Function(p) p.ProductNo = BoMObj.ProductNo).Select(Function(p) p).FirstOrDefault
                UpdateRow(RowIdx, Prx, UnitList)
                ' A saved unit replaces the default unit that UpdateRow chose, but only when the
                ' saved unit is not blank.
                If Not BoMObj.UnitName Is Nothing AndAlso Not BoMObj.UnitName.Trim = "" Then
                    Rowx.Cells(UnitColumn.Index).Value = BoMObj.UnitName
                End If
                Rowx.Cells(QtyColumn.Index).Value = BoMObj.Qty
                ' The stored warehouse overrides the product's default warehouse that UpdateRow
                ' wrote.
                Rowx.Cells(WarehouseColumn.Index).Value = BoMObj.WarehouseNo
            Next
        End If


        ExpenseVDataGridView.Rows.Clear()
        Dim ExpenseList As List(Of ZENTAVIO.BillOfMaterialCost) = LoadAllObj.OfType(Of ZENTAVIO.BillOfMaterialCost).ToList
        Dim CostList As List(Of ZENTAVIO.ConvertionCost) = LoadAllObj.OfType(Of ZENTAVIO.ConvertionCost).ToList
        If ExpenseList.Count > 0 Then
            For idx = 0 To ExpenseList.Count - 1
                Dim ExpenseObj = ExpenseList(idx)
                Dim RowIdx As Integer = ExpenseVDataGridView.Rows.Add()
                Dim Rowx As DataGridViewRow = ExpenseVDataGridView.Rows(RowIdx)
                Dim Prx As ZENTAVIO.ConvertionCost = CostList.Where(Function(p) p.ConvertionCostNo = ExpenseObj.ConvertionCostNo).Select(Function(p) p).FirstOrDefault
                ' UpdateExpenseRow writes the catalogue cost first. The stored hour, cost and
                ' total then overwrite it, so the saved figures are the ones shown.
                UpdateExpenseRow(RowIdx, Prx)
                Rowx.Cells(HourColumn.Index).Value = ExpenseObj.Hour
                Rowx.Cells(CostColumn.Index).Value = ExpenseObj.Cost
                Rowx.Cells(TotalCostColumn.Index).Value = ExpenseObj.TotalCost
            Next

        End If
        CalculateExpense()

    End Sub

    ''' <summary>
    ''' Shows a bill from a user-log snapshot. Only the bill, details and costs come from the
    ''' snapshot. Products, their units and all conversion costs are queried live, so names and
    ''' units reflect the current data. Button state is handled by the caller.
    ''' </summary>
    Private Sub LoadLogData(Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim BoMObj = Allobj.OfType(Of ZENTAVIO.BillOfMaterial).FirstOrDefault
            If BoMObj Is Nothing Then Exit Sub
            AddProductButton.Enabled = False

            InfoLabel.Visible = True
            InfoLabel.Text = "Created By: " & BoMObj.CreatedBy & " On " & BoMObj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & BoMObj.UpdateBy & " On " & BoMObj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

            BoMIDMultiTypeTextBox.Text = BoMObj.BillOfMaterialID
            BoMTitleMultiTypeTextBox.Text = BoMObj.BillOfMaterialTitle
            DescriptionMultiTypeTextBox.Text = BoMObj.Description
            ProductNoMultiColumnComboBox.SelectedValue = BoMObj.ProductNo

            IsSuspendedCheckBox.Checked = BoMObj.IsSuspended

            VDataGridView1.Rows.Clear()
            Dim BoMDetailList As List(Of ZENTAVIO.BillOfMaterialDetail) = Allobj.OfType(Of ZENTAVIO.BillOfMaterialDetail).ToList
            Dim ExpenseList As List(Of ZENTAVIO.BillOfMaterialCost) = Allobj.OfType(Of ZENTAVIO.BillOfMaterialCost).ToList
            Dim strBoMDetail As String = ""
            If Not BoMDetailList Is Nothing AndAlso BoMDetailList.Count > 0 Then
                ' Product numbers have single quotes doubled and are joined with
                ' quote-comma-quote. For example, P1 and O'K become P1','O''K inside IN ('...').
                ' With no details the condition becomes IN ('').
                Dim x = From a In BoMDetailList Select Replace(a.ProductNo, "'", "''")
                strBoMDetail = String.Join("','", x.ToArray)
            End If
            Dim strPrd As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.Product, DbColumns.ProductNo, strBoMDetail)
            Dim strUnit As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductUnit, DbColumns.ProductNo, strBoMDetail)
            Dim strConvCost As String = String.Format("Select * from {0} ; ", DbTable.ConvertionCost)
            ' The three SELECT statements are sent as one batch and come back as one mixed list.
            Dim LoadAllObj = SQL.SelectTable(Of ZENTAVIO.Product, ZENTAVIO.ProductUnit, ZENTAVIO.ConvertionCost)(strPrd & strUnit & strConvCost)
            Dim ConvCostList As List(Of ZENTAVIO.ConvertionCost) = LoadAllObj.OfType(Of ZENTAVIO.ConvertionCost).ToList
            Dim ProdList As List(Of ZENTAVIO.Product) = LoadAllObj.OfType(Of ZENTAVIO.Product).ToList
            Dim UnitList As List(Of ZENTAVIO.ProductUnit) = LoadAllObj.OfType(Of ZENTAVIO.ProductUnit).ToList
            Dim IDx As Integer
            If BoMDetailList.Count > 0 Then

                For idx = 0 To BoMDetailList.Count - 1
                    Dim BoMObjDetail = BoMDetailList(idx)
                    Dim RowIdx As Integer = VDataGridView1.Rows.Add()
                    Dim Rowx As DataGridViewRow = VDataGridView1.Rows(RowIdx)

                    Dim Prx As ZENTAVIO.Product = ProdList.Where(Function(p) p.ProductNo = BoMObjDetail.ProductNo).Select(Function(p) p).FirstOrDefault
                    UpdateRow(RowIdx, Prx, UnitList)
                    If Not BoMObjDetail.UnitName Is Nothing AndAlso Not BoMObjDetail.UnitName.Trim = "" Then
                        Rowx.Cells(UnitColumn.Index).Value = BoMObjDetail.UnitName
                    End If
                    Rowx.Cells(QtyColumn.Index).Value = BoMObjDetail.Qty
                    Rowx.Cells(WarehouseColumn.Index).Value = BoMObjDetail.WarehouseNo
                Next
            End If


            ExpenseVDataGridView.Rows.Clear()
            If ExpenseList.Count > 0 Then
                For idx = 0 To ExpenseList.Count - 1
                    Dim ExpenseObj = ExpenseList(idx)
                    Dim RowIdx As Integer = ExpenseVDataGridView.Rows.Add()
                    Dim Rowx As DataGridViewRow = ExpenseVDataGridView.Rows(RowIdx)
                    Dim Prx As ZENTAVIO.ConvertionCost = ConvCostList.Where(Function(p) p.ConvertionCostNo = ExpenseObj.ConvertionCostNo).Select(Function(p) p).FirstOrDefault
                    UpdateExpenseRow(RowIdx, Prx)
                    Rowx.Cells(HourColumn.Index).Value = ExpenseObj.Hour
                    Rowx.Cells(CostColumn.Index).Value = ExpenseObj.Cost
                    Rowx.Cells(TotalCostColumn.Index).Value = ExpenseObj.TotalCost
                Next
            End If
            CalculateExpense()
        End If
    End Sub


    ''' <summary>
    ''' Loading status is shown only when the form is not part of an initialization pass.
    ''' </summary>
    Private Sub BillofMaterialForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()

        SetbuttonBackColor()
        SetFormIcon(Me)
        ' Preview and print are disabled together when the lock-preview module is active.
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockPreview)
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled

        Dim LoadAllObj As List(Of Object) = SQL.SelectTable(Of ZENTAVIO.Product, ZENTAVIO.Warehouse)("")
        ' Products feed the header combo, and warehouses become the data source of the warehouse
        ' column, which shows the name and stores the number.
        Binding.BindProductToComboBox(ProductNoMultiColumnComboBox, LoadAllObj.OfType(Of ZENTAVIO.Product).ToList(), "", True)
        WarehouseColumn.DisplayMember = BISFramework.DbColumns.WarehouseName
        WarehouseColumn.ValueMember = BISFramework.DbColumns.WarehouseNo
        WarehouseColumn.DataSource = LoadAllObj.OfType(Of ZENTAVIO.Warehouse).ToList

        ' Decimal value types make typed values parse as Decimal, which the CDec calls in Save and
        ' CellEndEdit read back. They are also displayed in the shared decimal format.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        CostColumn.ValueType = GetType(Decimal)
        CostColumn.DefaultCellStyle.Format = DecimalFormat
        HourColumn.ValueType = GetType(Decimal)
        HourColumn.DefaultCellStyle.Format = DecimalFormat
        TotalCostColumn.ValueType = GetType(Decimal)
        TotalCostColumn.DefaultCellStyle.Format = DecimalFormat

        ' Add mode gets a fresh ID. Edit mode loads the given bill when there is one. View mode
        ' shows the log snapshot and disables every save path here except the save-and-print menu
        ' item.
        If _state = StatusForm.Add Then
            BoMIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.BillOfMaterial, DbColumns.BillOfMaterialID, PrimaryColumns.StrBillOfMaterial)
        ElseIf _state = StatusForm.Edit Then
            If Not _EditedObject Is Nothing Then
                LoadData(_EditedObject)
            End If
        ElseIf _state = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim ResultOrder As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(ResultOrder)
                End If
                ' With no edited bill in View mode, Print finds open reports by the ID text and
                ' passes an empty bill number.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        End If

        ' The preview sub-menu is built last, after the mode setup.
        AddPriviewFileName()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Considers only templates whose type number is 28. The default is the one flagged IsDefault,
    ''' otherwise the first of them. Sub-menu entries are added only when there is more than one
    ''' such template. With exactly one, Print uses it through DefaultSOInvoice.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim InvoiceList As List(Of ZENTAVIO.InvoiceTemplate) = SQL.AllInvoiceTemplate
        If InvoiceList IsNot Nothing AndAlso InvoiceList.Count > 0 Then
            Dim FilterInvoiceList As List(Of ZENTAVIO.InvoiceTemplate) = (From q As ZENTAVIO.InvoiceTemplate In InvoiceList Where q.InvoiceTemplateTypeNo = 28 Select q).ToList
            If FilterInvoiceList IsNot Nothing AndAlso FilterInvoiceList.Count > 0 Then
                DefaultSOInvoice = (From q As ZENTAVIO.InvoiceTemplate In FilterInvoiceList Where q.IsDefault Select q).FirstOrDefault
                If DefaultSOInvoice Is Nothing Then
                    DefaultSOInvoice = FilterInvoiceList(0)
                End If
                If FilterInvoiceList.Count > 1 OrElse DefaultSOInvoice Is Nothing Then
                    For Each m As ZENTAVIO.InvoiceTemplate In FilterInvoiceList
                        Dim PreviewInvoiceListItem As ToolStripMenuItem = New ToolStripMenuItem(m.ReportName, Nothing, New EventHandler(AddressOf PreviewPurchaseFileNameClick))
                        ' The menu item's Name carries the template file name that
                        ' PreviewPurchaseFileNameClick passes to Print.
                        PreviewInvoiceListItem.Name = m.FileName
                        PreviewInvoiceListItem.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(PreviewInvoiceListItem)
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub PreviewPurchaseFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim ToolStripItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        ' Previews the bill currently on the form with the chosen template.
        Print(True, Nothing, ToolStripItem.Name)
    End Sub
#End Region

#Region "DataGridView Method"
    ''' <summary>
    ''' Only the product ID column opens the browser. The chosen product is added only if
    ''' CheckMaterial accepts it. The edit is ended and the cell marked dirty around UpdateRow, then
    ''' marked clean again.
    ''' </summary>
    Private Sub VDataGridView1_TextBoxButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim MyBrowseForm As New BrowseForm()
            MyBrowseForm.BrowseType = BrowseForm.BrowseTypes.ProductRelease
            If MyBrowseForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                If CheckMaterial(MyBrowseForm.SelectedObject) Then
                    IsTextButtonClicked = True
                    VDataGridView1.EndEdit()
                    VDataGridView1.NotifyCurrentCellDirty(True)
                    UpdateRow(e.RowIndex, MyBrowseForm.SelectedObject, Nothing)
                    VDataGridView1.NotifyCurrentCellDirty(False)
                End If
            End If
            MyBrowseForm.Dispose()
        End If

    End Sub
    Private Sub AddProductButton_Click(sender As Object, e As EventArgs) Handles AddProductButton.Click
        ' After a new inventory product is created, the combo is rebound and its last item is
        ' selected.
        If CreateNewProductDialog(ProductForm.ProductTypes.Inventory, True) = Windows.Forms.DialogResult.OK Then
            Binding.BindProductToComboBox(ProductNoMultiColumnComboBox, "", True, "")
            ProductNoMultiColumnComboBox.SelectedIndex = ProductNoMultiColumnComboBox.Items.Count - 1
        End If
    End Sub
    ''' <summary>
    ''' After a conversion cost is chosen, CellEndEdit is replayed for the Cost column, so TotalCost
    ''' becomes cost times hour and the expense total is recounted.
    ''' </summary>
    Private Sub ExpenseVDataGridView_TextBoxButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles ExpenseVDataGridView.TextBoxButtonClicked
        If e.ColumnIndex = ConvertionCostIDColumn.Index Then
            Dim MyBrowseForm As New BrowseForm()
            MyBrowseForm.BrowseType = BrowseForm.BrowseTypes.ConvertionCost
            If MyBrowseForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ExpenseVDataGridView.EndEdit()
                ExpenseVDataGridView.NotifyCurrentCellDirty(True)
                UpdateExpenseRow(e.RowIndex, MyBrowseForm.SelectedObject)
                ExpenseVDataGridView_CellEndEdit(ExpenseVDataGridView, New DataGridViewCellEventArgs(CostColumn.Index, e.RowIndex))
                ExpenseVDataGridView.NotifyCurrentCellDirty(False)
            End If
            MyBrowseForm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Deleting expense rows recounts the total.
    ''' </summary>
    Private Sub ExpenseVDataGridView_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles ExpenseVDataGridView.RowsRemoved
        CalculateExpense()
    End Sub

    ''' <summary>
    ''' Edits are committed as soon as the cell is dirty, so CellEndEdit reads the new value.
    ''' </summary>
    Private Sub ExpenseVDataGridView_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles ExpenseVDataGridView.CurrentCellDirtyStateChanged
        If ExpenseVDataGridView.IsCurrentCellDirty Then
            ExpenseVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Keeps each expense row consistent with TotalCost = Hour × Cost. Non-numeric input in the
    ''' hour, cost or total column is reset to "0".
    ''' </summary>
    Private Sub ExpenseVDataGridView_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles ExpenseVDataGridView.CellEndEdit
        Dim ConverionCost As ZENTAVIO.ConvertionCost

        If e.ColumnIndex = ConvertionCostIDColumn.Index Then
            'expense id
            If Not ExpenseVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                If Not ExpenseVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim = "" Then
                    ConverionCost = SQL.SelectObject(Of ZENTAVIO.ConvertionCost)(DbColumns.ConvertionCostID, ExpenseVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                    UpdateExpenseRow(e.RowIndex, ConverionCost)
                    ExpenseVDataGridView_CellEndEdit(ExpenseVDataGridView, New DataGridViewCellEventArgs(CostColumn.Index, e.RowIndex))
                End If
            End If

        ElseIf e.ColumnIndex = TotalCostColumn.Index Then
            ' A directly typed total is accepted and recounted without being checked against hour
            ' and cost.
            If Not ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                If IsNumeric(ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                    CalculateExpense()
                Else
                    ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
                End If
            End If
        ElseIf e.ColumnIndex = HourColumn.Index Then
            ' A blank cost counts as 0. For example, hour 2.5 with cost 40000 gives a total of
            ' 100000.
            If Not ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                If IsNumeric(ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                    Dim Price As Decimal
                    If Not ExpenseVDataGridView(CostColumn.Index, e.RowIndex).Value Is Nothing AndAlso Not ExpenseVDataGridView(CostColumn.Index, e.RowIndex).Value.ToString = "" Then
                        Price = CDec(ExpenseVDataGridView(CostColumn.Index, e.RowIndex).Value)
                    Else
                        Price = 0
                    End If
                    Dim TotalPrice As Decimal = CDec(ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) * Price
                    ExpenseVDataGridView(TotalCostColumn.Index, e.RowIndex).Value = TotalPrice

                    CalculateExpense()
                Else
                    ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
                End If

            End If
        ElseIf e.ColumnIndex = CostColumn.Index Then
            ' Same calculation started from the cost side. A blank hour counts as 0, which gives a
            ' total of 0.
            If Not ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                If IsNumeric(ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                    Dim Unit As Decimal = CDec(ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                    Dim Qty As Decimal
                    If Not ExpenseVDataGridView(HourColumn.Index, e.RowIndex).Value Is Nothing AndAlso Not ExpenseVDataGridView(HourColumn.Index, e.RowIndex).Value.ToString = "" Then
                        Qty = CDec(ExpenseVDataGridView(HourColumn.Index, e.RowIndex).Value)
                    Else
                        Qty = 0
                    End If

                    Dim TotalPrice As Decimal = Unit * Qty
                    ExpenseVDataGridView(TotalCostColumn.Index, e.RowIndex).Value = TotalPrice

                    CalculateExpense()
                Else
                    ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
                End If

            End If
        End If

    End Sub

#End Region

#Region "Close and Save"

    ''' <summary>
    ''' Saves and then asks whether to start another bill.
    ''' </summary>
    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True, False)

    End Sub

    ''' <summary>
    ''' Saves and closes on success.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

#End Region

#Region "Find Data"
    ''' <summary>
    ''' Add and View have their own titles. Edit and None share the same title.
    ''' </summary>
    Private Sub BillofMaterialForm_StatusFormChanged(sender As Object, e As BillofMaterialForm.StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Bill Of Material [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Bill Of Material [View]"
        Else
            Me.Text = "Bill Of Material [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Typing the ID of an existing bill switches the form to Edit and loads that bill, even from
    ''' Add mode. The lookup is skipped in Edit mode when the ID is unchanged (ignoring case and
    ''' spaces), and in View mode when a log entry is shown. An unknown ID changes nothing.
    ''' </summary>
    Private Sub FindData()
        If _state = StatusForm.Edit Then
            If _EditedObject.BillOfMaterialID.ToUpper.Trim = BoMIDMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _state = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                Exit Sub
            End If
        End If
        Dim bom = SQL.SelectObject(Of ZENTAVIO.BillOfMaterial)(DbColumns.BillOfMaterialID, BoMIDMultiTypeTextBox.Text, "")
        If bom IsNot Nothing Then
            Status = StatusForm.Edit
            _EditedObject = bom
            LoadData(bom)
        End If
    End Sub

    Private Sub BoMIDMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles BoMIDMultiTypeTextBox.KeyPress
        ' Enter triggers the lookup right away. Otherwise it happens when the box loses focus.
        If e.KeyChar = Chr(Keys.Enter) Then
            FindData()
        End If

    End Sub

    Private Sub BoMIDMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles BoMIDMultiTypeTextBox.LostFocus
        FindData()
    End Sub
#End Region
#Region "Print"
    ''' <summary>
    ''' The bill number comes from the argument, otherwise from the edited bill. When the reprint
    ''' module is active, a real print of a bill that was already printed is refused. Previews are
    ''' always allowed.
    ''' </summary>
    Public Sub Print(isPreview As Boolean, Optional ByVal BillofMaterial As String = Nothing, Optional ByVal InvoiceFileName As String = Nothing)
        Dim Item As Query.OtherModuleItemTypes = Query.OtherModuleItemTypes.BillOfMaterial
        Dim InvoiceNo As String = ""
        If Not BillofMaterial Is Nothing Then
            InvoiceNo = BillofMaterial
        ElseIf Not _EditedObject Is Nothing Then
            InvoiceNo = _EditedObject.BillOfMaterialNo
        End If
        Dim BoM = SQL.SelectObject(Of ZENTAVIO.BillOfMaterial)(DbColumns.BillOfMaterialNo, InvoiceNo, "")
        If isPreview = False Then
            If SQL.HasOtherModule(Item) Then
                If BoM IsNot Nothing Then
                    If BoM.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(BoM.BillOfMaterialID)
                        Exit Sub
                    End If
                End If
            End If
        End If



        ' One report row per material line. Header fields such as ID, title, description and
        ' product text are repeated on every row.
        Dim ObjList As New List(Of ZENTAVIO.PrintBillOfMaterialInvoice)
        For Each row As DataGridViewRow In VDataGridView1.Rows
            If row.IsNewRow Then
                Continue For
            End If
            Dim ObjSales As New ZENTAVIO.PrintBillOfMaterialInvoice
            ' A row without a product leaves ProductNo at its default.
            If row.Cells(ProductNoColumn.Index).Value Is Nothing Then
            Else
                If row.Cells(ProductNoColumn.Index).Value.ToString.Trim = "" Then
                    ObjSales.ProductNo = Nothing
                Else
                    ObjSales.ProductNo = CStr(row.Cells(ProductNoColumn.Index).Value)
                End If
            End If

            If row.Cells(ProductNameColumn.Index).Value Is Nothing Then
                ObjSales.ProductName = ""
            Else
                If row.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    ObjSales.ProductName = ""
                Else
                    ObjSales.ProductName = row.Cells(ProductNameColumn.Index).Value.ToString
                End If
            End If
            If row.Cells(QtyColumn.Index).Value Is Nothing Then
                ObjSales.Qty = 0
            Else
                ObjSales.Qty = CDec(row.Cells(QtyColumn.Index).Value)
            End If
            If row.Cells(UnitColumn.Index).Value Is Nothing Then
                ObjSales.Unit = ""
            Else
                If row.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    ObjSales.Unit = ""
                Else
                    ObjSales.Unit = row.Cells(UnitColumn.Index).Value.ToString
                End If
            End If
            If row.Cells(WarehouseColumn.Index).Value Is Nothing Then
                ObjSales.Warehouse = ""
            Else
                If row.Cells(WarehouseColumn.Index).Value.ToString.Trim = "" Then
                    ObjSales.Warehouse = ""
                Else
                    ObjSales.Warehouse = row.Cells(WarehouseColumn.Index).Value.ToString
                End If
            End If


            ObjSales.Description = DescriptionMultiTypeTextBox.Text

            ObjSales.BillOfMaterialNo = BoMIDMultiTypeTextBox.Text
            ObjSales.BillOfMaterialName = BoMTitleMultiTypeTextBox.Text
            ObjSales.ProductNameResult = ProductNoMultiColumnComboBox.Text

            ObjList.Add(ObjSales)
        Next


        ' The default template file is used unless a file name is passed in. ".repx" is appended
        ' when it is missing, compared without regard to case, and the name is resolved against
        ' the report folder. For example, BoM becomes ReportFolder\BoM.repx.
        Dim FileName As String = ""
        If Not DefaultSOInvoice Is Nothing Then
            FileName = DefaultSOInvoice.FileName
        End If
        If Not InvoiceFileName Is Nothing Then
            FileName = InvoiceFileName
        End If
        If InStr(FileName, ".repx", CompareMethod.Text) <= 0 Then
            FileName = FileName & ".repx"
        End If
        FileName = MySettings.ReportFolder & "\" & FileName
        If My.Computer.FileSystem.FileExists(FileName) = False Then
            MessageBox.ShowReportNotFindWarning()
        Else


            ' Open report forms are matched by this number: the edited bill's internal number, or
            ' the ID text when there is no edited bill.
            Dim PrintNo As String = BoMIDMultiTypeTextBox.Text
            If Not _EditedObject Is Nothing Then
                PrintNo = _EditedObject.BillOfMaterialNo
            End If
            Dim FindingReportList = From F In My.Application.OpenForms.OfType(Of ReportForm)() Where F.IsInvoice AndAlso F.InvoiceType = ReportForm.InvoiceTypes.BillofMaterial AndAlso F.InvoiceNo = PrintNo
            ' A preview of a bill whose report is already open only brings that tab forward. A
            ' print builds a new report and prints it.
            If FindingReportList.Count > 0 Then
                If isPreview Then
                    Dim ShowRpt As ReportForm = FindingReportList.ToList(0)
                    MainForm.TabControl1.SelectForm(ShowRpt)
                    Exit Sub
                Else
                    Dim Report As New ReportForm()
                    Report.InvoiceType = ReportForm.InvoiceTypes.BillofMaterial
                    Report.ReportPath = FileName
                    Report.IsInvoice = True
                    Report.InvoiceNo = InvoiceNo
                    Report.ReportPath = FileName
                    Dim rpt As DevExpress.XtraReports.UI.XtraReport = New DevExpress.XtraReports.UI.XtraReport()
                    rpt.LoadLayout(FileName)
                    rpt.DataSource = ObjList

                    Report.DocumentViewer1.DocumentSource = rpt

                    If isPreview Then
                        ShowForm(Report, Nothing)
                        SelectForm(Report)
                    Else
                        Report.PrintReport()
                        Report.Dispose()

                    End If

                End If
            Else

                ' No matching report is open: the layout is loaded, bound to the grid rows, then
                ' shown as a tab for preview, or printed and disposed.
                Dim Report As New ReportForm()
                Report.InvoiceType = ReportForm.InvoiceTypes.BillofMaterial
                Report.IsInvoice = True
                Report.InvoiceNo = InvoiceNo
                Report.ReportPath = FileName

                Dim rpt As DevExpress.XtraReports.UI.XtraReport = New DevExpress.XtraReports.UI.XtraReport()
                rpt.LoadLayout(FileName)
                rpt.DataSource = ObjList
                Report.DocumentViewer1.DocumentSource = rpt

                If isPreview Then
                    ShowForm(Report, Nothing)
                    SelectForm(Report)
                Else
                    Report.PrintReport()
                    Report.Dispose()
                End If

            End If
        End If
    End Sub
    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        ' While the drop-down is open and holds template entries, a click on the parent item does
        ' nothing, so the user picks an entry. Otherwise it previews with the default template.
        If SplitExpand Then

            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True)
            End If
        Else
            Print(True)
        End If
    End Sub

    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        ' Prints directly with the default template, subject to the reprint check.
        Print(False)
    End Sub

    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        ' Saves, then prints on success, then closes the form without the continue prompt.
        Save(False, True)
    End Sub
#End Region

    ''' <summary>
    ''' Picks the produced product from inventory finished or WIP items. The combo is rebound so
    ''' that the item exists before it is selected by ProductNo.
    ''' </summary>
    Private Sub ProductBrowseButtonButton_Click(sender As Object, e As EventArgs) Handles ProductBrowseButton.Click
        Dim MyBrowseForm As New BrowseForm()

        MyBrowseForm.BrowseType = BrowseForm.BrowseTypes.AllInventoryFinishedOrWIPMaterial
        If MyBrowseForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not MyBrowseForm.SelectedObject Is Nothing Then
                Binding.RebindingProductComboBox(MyBrowseForm.SelectedObject, ProductNoMultiColumnComboBox)
                ProductNoMultiColumnComboBox.SelectedValue = DirectCast(MyBrowseForm.SelectedObject, ZENTAVIO.Product).ProductNo
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pastes tab-separated lines. Splitting on CR and LF separately leaves empty entries for CRLF,
    ''' which the blank check skips. The material grid takes the paste whenever it can be selected,
    ''' and the expense grid only when the material grid cannot.
    ''' </summary>
    Private Sub GetClipboardButton_Click(sender As Object, e As EventArgs) Handles GetClipboardButton.Click
        Dim delimiters As Char() = {vbCr, vbLf}
        Dim Customers As String() = Clipboard.GetText.Split(delimiters)
        For x As Integer = 0 To Customers.Length - 1 Step 1
            If Not Customers(x).Trim = "" Then
                Dim arr As String() = Customers(x).Split(Chr(Keys.Tab))
                If VDataGridView1.CanSelect Then
                    ' Material columns are ID, name, quantity and unit. For example,
                    ' "P-01<tab>Bolt<tab>4<tab>BOX" adds P-01 with quantity 4 in BOX. The name
                    ' column only triggers the catalogue name. Unknown or rejected products are
                    ' skipped.
                    Dim Prd As ZENTAVIO.Product = SQL.SelectObject(Of ZENTAVIO.Product)(DbColumns.ProductID, arr(0).ToUpper, "")
                    If Prd Is Nothing OrElse Not CheckMaterial(Prd) Then
                        Continue For
                    End If
                    Dim rowid As Integer = VDataGridView1.Rows.Add()
                    Dim row As DataGridViewRow = VDataGridView1.Rows(rowid)
                    row.Cells(ProductIDColumn.Index).Value = arr(0)
                    UpdateRow(rowid, Prd, Nothing)

                    If arr.Length > 1 Then
                        row.Cells(ProductNameColumn.Index).Value = Prd.ProductName
                        If arr.Length > 2 Then
                            row.Cells(QtyColumn.Index).Value = arr(2)
                            If arr.Length > 3 AndAlso DirectCast(row.Cells(UnitColumn.Index), DataGridViewComboBoxCell).DataSource IsNot Nothing Then
                                Dim DataGridViewCell As DataGridViewComboBoxCell = DirectCast(row.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                                Dim DataGridViewCellType As List(Of ZENTAVIO.ProductUnit) = DataGridViewCell.DataSource
                                ' The pasted unit is matched without regard to case. An unknown
                                ' unit is added to the top of the row's list with a conversion
                                ' value of 1 and selected.
                                Dim bomResult = From p In DataGridViewCellType Where p.UnitName.ToUpper = arr(3).ToUpper Select p
                                If bomResult.Count = 0 Then
                                    Dim Pur As New ZENTAVIO.ProductUnit
                                    Pur.ProductNo = Prd.ProductNo
                                    Pur.UnitName = arr(3)
                                    Pur.ConvertionValue = 1

                                    DataGridViewCellType.Insert(0, Pur)
                                    DataGridViewCell.Value = Pur.UnitName

                                    DataGridViewCell.DataSource = DataGridViewCellType
                                Else
                                    DataGridViewCell.Value = bomResult(0).UnitName

                                    DataGridViewCell.DataSource = DataGridViewCellType
                                End If
                            End If
                        End If
                    End If
                ElseIf ExpenseVDataGridView.CanSelect Then
                    ' Expense columns are ID, name, hour, cost and total, and a blank hour, cost
                    ' or total becomes 0. TotalCost comes only from the fifth column. Nothing here
                    ' recomputes it or the expense total.
                    Dim Prd As ZENTAVIO.ConvertionCost = SQL.SelectObject(Of ZENTAVIO.ConvertionCost)(DbColumns.ConvertionCostID, arr(0).ToUpper, "")
                    If Prd Is Nothing Then
                        Continue For
                    End If
                    Dim rowid As Integer = ExpenseVDataGridView.Rows.Add()
                    Dim row As DataGridViewRow = ExpenseVDataGridView.Rows(rowid)
                    UpdateExpenseRow(rowid, Prd)
                    row.Cells(ConvertionCostIDColumn.Index).Value = arr(0)
                    If arr.Length > 1 Then
                        row.Cells(ConvertionCostNameColumn.Index).Value = Prd.ConvertionCostName
                        If arr.Length > 2 Then
                            If Not arr(2).Trim = "" Then
                                row.Cells(HourColumn.Index).Value = arr(2)
                            Else
                                row.Cells(HourColumn.Index).Value = 0
                            End If
                            If arr.Length > 3 Then
                                If Not arr(3).Trim = "" Then
                                    row.Cells(CostColumn.Index).Value = arr(3)
                                Else
                                    row.Cells(CostColumn.Index).Value = 0
                                End If
                                If arr.Length > 4 Then
                                    If Not arr(4).Trim = "" Then
                                        row.Cells(TotalCostColumn.Index).Value = arr(4)
                                    Else
                                        row.Cells(TotalCostColumn.Index).Value = 0

                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                arr = Nothing
            End If
        Next
        Customers = Nothing
    End Sub

    Private Sub SplitButton2_Click(sender As Object, e As EventArgs) Handles SplitButton2.Click

    End Sub
End Class
