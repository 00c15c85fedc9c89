' Drives a data-entry screen for material results: a header with result ID, date, title, work
' order, branch and description, plus a grid of produced products with quantity, unit, portion,
' warehouse, work order detail and serial or combination data. The Status property picks the mode:
' Load binds the lookups first, then loads a saved result (Edit), rebuilds a logged snapshot
' (View) or generates a fresh ID (Add). Grid rows are filled through UpdateRow, whether they come
' from a typed product ID, a browse, work order details, clipboard text or saved details. Serial
' and combination data stay in the serial cell's Tag until Save validates everything and writes it
' through the SQL stored-procedure helpers. When editing, Save deletes the old record before
' writing the new one.
Imports ZENTAVIO.AlriVio

Public Class MaterialResultForm
    ''' <summary>
    ''' Raised only by the Status setter, and only when the new value differs. It fires before the
    ''' field is updated, so a handler that reads Status still sees the old mode; the new mode
    ''' arrives in e.
    ''' </summary>
    Public Event StatusFormChanged(sender As Object, e As StatusForm)
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Used only in View mode. Load reads it through the auto-property's backing field
    ''' _EditedUserLog and deserializes its OldObject into the snapshot that is shown.
    ''' </summary>
    Public Property EditedUserLog As UserLog

    ''' <summary>
    ''' The saved result being edited. In Edit mode, Save replaces it with a fresh copy read from
    ''' the database. After save-and-continue it is reset to Nothing. When it is set, Print uses its
    ''' MaterialResultNo instead of the number passed in.
    ''' </summary>
    Private _EditedObject As MaterialResult
    Public Property EditedObject As MaterialResult
        Get
            Return _EditedObject
        End Get
        Set(value As MaterialResult)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as None. Save does nothing in None or View, so a caller must set Add or Edit before
    ''' Load for the form to save anything.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only after a save-and-continue. It makes FormClosing refresh the result list even when
    ''' the final close is not an OK.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Property Status As StatusForm
        Get
            Return _state
        End Get
        Set(value As StatusForm)
            ' Assigning the current mode again raises no event. The event is raised before _state
            ' changes, which is why the handler works from e rather than Status.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    ''' <summary>
    ''' Prepares the form for the next entry after save-and-continue: a newly generated ID, the
    ''' current time, and an emptied grid with one blank row. Title, work order, branch and
    ''' description keep their values.
    ''' </summary>
    Private Sub ClearField()
        ResultNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.MaterialResult, DbColumns.MaterialResultID, PrimaryColumns.StrMaterialResult)
        ResultDateTimePicker.Value = Now
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()
    End Sub

    ''' <summary>
    ''' Opacity comes from the transparency setting as a percentage, so a setting of 85 gives 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        GetMaterialButton.BackColor = MainForm.ThemeColor
        BrowseWorkOrderButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        GetFromCLipboard2Button.BackColor = MainForm.ThemeColor
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' Fills or clears one grid row. When IsFromGetMaterial is True, obj is a work order detail
    ''' (DataRow, DataRowView or object), its product is looked up by ProductNo, and a new row is
    ''' always appended. Otherwise obj is a product and the row at RowIdx is overwritten.
    ''' ProductUnit and WorkOrderDetailList are optional caches; when they are Nothing the database
    ''' is queried, and every caller here passes Nothing.
    ''' </summary>
    Private Sub UpdateRow(RowIdx As Integer, obj As Object, IsFromGetMaterial As Boolean, ProductUnit As List(Of ProductUnit), WorkOrderDetailList As List(Of WorkOrderDetail))
        Dim ResultProduct As Product = Nothing
        Dim WorkOrderDetailResult As WorkOrderDetail = Nothing
        If IsFromGetMaterial Then
            If TypeOf obj Is DataRow Then
                WorkOrderDetailResult = SQL.ConvertToObject(Of WorkOrderDetail)(CType(obj, DataRow))
            ElseIf TypeOf obj Is DataRowView Then
                WorkOrderDetailResult = SQL.ConvertToObject(Of WorkOrderDetail)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is WorkOrderDetail Then
                WorkOrderDetailResult = CType(obj, WorkOrderDetail)
            End If
            ' The product comes from the detail's ProductNo, so the row shows the product the work
            ' order detail refers to.
            ResultProduct = SQL.SelectObject(Of Product)(DbColumns.ProductNo, WorkOrderDetailResult.ProductNo)
        Else
            If TypeOf obj Is DataRow Then
                ResultProduct = SQL.ConvertToObject(Of Product)(CType(obj, DataRow))
            ElseIf TypeOf obj Is DataRowView Then
                ResultProduct = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is Product Then
                ResultProduct = CType(obj, Product)
            End If
            If ResultProduct IsNot Nothing Then
                ' Group products are rejected as result lines. They fall through to the branch
                ' below that clears the row, exactly like an unknown product.
                If ResultProduct.ProductTypeNo = EnumProductType.Group Then
                    ResultProduct = Nothing
                End If
            End If
        End If

        If ResultProduct IsNot Nothing Then
            Dim RowResult As DataGridViewRow = Nothing
            If IsFromGetMaterial Then
                ' In work-order mode the passed RowIdx is replaced by the index of the newly added
                ' row, so every selected detail gets its own row.
                RowIdx = VDataGridView1.Rows.Add()
                RowResult = VDataGridView1.Rows.Item(RowIdx)
            Else
                RowResult = VDataGridView1.Rows.Item(RowIdx)
            End If
            'now set isi baru
            RowResult.Cells(ProductNoColumn.Index).Value = ResultProduct.ProductNo
            RowResult.Cells(ProductIDColumn.Index).Value = ResultProduct.ProductID
            ' The Product object stored in the Tag is what Save, CellContentClick and LoadDetails
            ' later read to learn the control type.
            RowResult.Cells(ProductIDColumn.Index).Tag = ResultProduct
            RowResult.Cells(ProductNameColumn.Index).Value = ResultProduct.ProductName
            RowResult.Cells(WarehouseColumn.Index).Value = ResultProduct.WarehouseNo

            ' For serial- or combination-controlled products, quantity is read-only because it is
            ' set from the total the serial or combination dialog returns.
            If ResultProduct.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                RowResult.Cells(QtyColumn.Index).ReadOnly = True
            Else
                RowResult.Cells(QtyColumn.Index).ReadOnly = False
            End If
            ' The unit list always starts with the product's base unit at conversion 1, followed
            ' by its extra units. For example, base PCS plus an extra BOX gives PCS, BOX. Both
            ' display and value use UnitName, so the cell value is a unit name.
            If ResultProduct.Unit.Trim() <> "" Then
                Dim ProductUnitList As List(Of ZENTAVIO.ProductUnit) = Nothing
                If ProductUnit Is Nothing Then
                    ProductUnitList = SQL.SelectProductUnitByProductNo(ResultProduct.ProductNo)
                Else
                    ProductUnitList = (From p In ProductUnit Where p.ProductNo = ResultProduct.ProductNo Select p).ToList
                End If
                Dim DT As New ProductUnit
                DT.ConvertionValue = 1
                DT.ProductNo = ResultProduct.ProductNo
                DT.UnitName = ResultProduct.Unit
                ProductUnitList.Insert(0, DT)
                Dim CB As DataGridViewComboBoxCell = RowResult.Cells(UnitColumn.Index)
                CB.ReadOnly = False
                CB.DisplayMember = DbColumns.UnitName
                CB.ValueMember = DbColumns.UnitName
                CB.DataSource = ProductUnitList
                ' A default unit missing from the list falls back to the product's own unit.
                Dim UnitValue As String = ShownUnit(ResultProduct, ProductUnitList)
                CB.Value = UnitValue
            Else
                ' A product without a base unit gets a read-only unit cell. Its list holds one
                ' entry whose name is three spaces, and the value is cleared before the list is
                ' attached.
                Dim CB As DataGridViewComboBoxCell = RowResult.Cells(UnitColumn.Index)
                CB.Value = Nothing
                CB.ReadOnly = True
                Dim BL As New List(Of ProductUnit)
                Dim DT As New ProductUnit
                DT.ProductNo = ResultProduct.ProductNo
                DT.UnitName = Microsoft.VisualBasic.Space(3)
                DT.ConvertionValue = 1
                BL.Add(DT)
                CB.ValueMember = DbColumns.UnitName
                CB.DisplayMember = DbColumns.UnitName
                CB.DataSource = BL
            End If
            'fill work order detail
            If WorkOrderMultiColumnComboBox.SelectedIndex >= 0 Then
                Dim WorkOrderDetailSource As New List(Of WorkOrderDetail)
                If WorkOrderDetailList Is Nothing Then
                    WorkOrderDetailSource = SQL.SelectTable(Of WorkOrderDetail)(DbColumns.WorkOrderNo, WorkOrderMultiColumnComboBox.SelectedValue)
                Else
                    WorkOrderDetailSource = (From p In WorkOrderDetailList Where p.WorkOrderNo = CStr(WorkOrderMultiColumnComboBox.SelectedValue) Select p).ToList
                End If
                ' If the order has no details, the list is detached but the member names are kept,
                ' so the cell shows nothing to pick.
                If WorkOrderDetailSource.Count > 0 Then
                    Dim CB As DataGridViewComboBoxCell = RowResult.Cells(WoDetailTitleColumn.Index)
                    CB.DataSource = WorkOrderDetailSource
                    CB.DisplayMember = DbColumns.WorkOrderDetailTitle
                    CB.ValueMember = DbColumns.WorkOrderDetailNo
                    CB.Value = Nothing
                Else
                    Dim CB As DataGridViewComboBoxCell = RowResult.Cells(WoDetailTitleColumn.Index)
                    CB.DataSource = Nothing
                    CB.DisplayMember = DbColumns.WorkOrderDetailTitle
                    CB.ValueMember = DbColumns.WorkOrderDetailNo
                End If
            End If
            'end of wo detail
            If WorkOrderDetailResult IsNot Nothing Then
                RowResult.Cells(WoDetailTitleColumn.Index).ReadOnly = True
                RowResult.Cells(WarehouseColumn.Index).Value = WorkOrderDetailResult.WarehouseNo
                RowResult.Cells(UnitColumn.Index).Value = WorkOrderDetailResult.UnitName
                RowResult.Cells(QtyColumn.Index).Value = WorkOrderDetailResult.Qty
                RowResult.Cells(WoDetailTitleColumn.Index).Value = WorkOrderDetailResult.WorkOrderDetailNo
            End If
        Else
            ' No usable product: the row is still picked (appended in work-order mode), and its
            ' product, name, warehouse and unit are blanked. Quantity, portion, detail and the
            ' serial Tag are not touched here.
            Dim RowResult As DataGridViewRow = Nothing
            If IsFromGetMaterial Then
                RowIdx = VDataGridView1.Rows.Add()
                RowResult = VDataGridView1.Rows.Item(RowIdx)
            Else
                RowResult = VDataGridView1.Rows.Item(RowIdx)
            End If

            RowResult.Cells(ProductNoColumn.Index).Value = Nothing
            RowResult.Cells(ProductIDColumn.Index).Value = Nothing
            RowResult.Cells(ProductIDColumn.Index).Tag = Nothing
            RowResult.Cells(ProductNameColumn.Index).Value = Nothing
            RowResult.Cells(WarehouseColumn.Index).Value = Nothing
            Dim CB As DataGridViewComboBoxCell = RowResult.Cells(UnitColumn.Index)
            CB.Value = Nothing
            CB = RowResult.Cells(UnitColumn.Index)
            CB.DisplayMember = Nothing
            CB.ValueMember = Nothing
            CB.DataSource = Nothing
            CB.Value = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Shared by Save, Next and Save-and-Print. IsNext offers to continue with a new entry after a
    ''' successful save. IsPrint prints the saved result before the form closes or resets.
    ''' </summary>
    Private Sub Save(IsNext As Boolean, IsPrint As Boolean)
        ' Ends and commits any cell still being edited, so the row loop below reads the value the
        ' user just typed.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' Save is a silent no-op in View and None modes.
        If Status <> StatusForm.View And Status <> StatusForm.None Then
            With Me
                Dim MR As MaterialResult
                ' Header checks run in this order: ID, then work order, then title. The first one
                ' that fails ends the save with nothing written.
                If ResultNoMultiTypeTextBox.Text.Trim() = "" Then
                    MessageBox.ShowMaterialReleaseIDWarning()
                    .ResultNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
                If WorkOrderMultiColumnComboBox.SelectedIndex < 0 Then
                    MessageBox.ShowWorkOrderWarning()
                    WorkOrderMultiColumnComboBox.Focus()
                    Exit Sub
                End If
                If ResultTitleMultiTypeTextBox.Text.Trim() = "" Then
                    MessageBox.ShowMaterialResultTitleWarning()
                    Exit Sub
                End If
                MR = New MaterialResult
                Dim ApprovalList As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
                ' In Add mode, if the typed ID is already taken, answering Yes swaps in a newly
                ' generated ID and the save carries on; any other answer returns to the ID box.
                ' The internal MaterialResultNo is always generated separately from the visible
                ' ID.
                If _state = StatusForm.Add Then
                    If SQL.CheckCode(DbTable.MaterialResult, DbColumns.MaterialResultID, ResultNoMultiTypeTextBox.Text) Then
                        If MessageBox.ShowIDHasBeenUsedContinuous = MsgBoxResult.Yes Then
                            ResultNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.MaterialResult, DbColumns.MaterialResultID, PrimaryColumns.StrMaterialResult)
                        Else
                            ResultNoMultiTypeTextBox.Focus()
                            Exit Sub
                        End If
                    End If
                    MR.MaterialResultNo = SQL.GenerateNo(DbTable.MaterialResult, DbColumns.MaterialResultNo, PrimaryColumns.StrMaterialResult, 10)
                ElseIf _state = StatusForm.Edit Then
                    ' In Edit mode the record is read again by number. If it no longer exists, the
                    ' user can re-save it as new: Status becomes Add, and the Add-only steps below
                    ' then run with the old number kept. If it exists, MR becomes that database
                    ' copy, so fields the form does not set carry over.
                    MR.MaterialResultNo = _EditedObject.MaterialResultNo
                    Dim CheckExits As MaterialResult = SQL.SelectObject(Of MaterialResult)(DbColumns.MaterialResultNo, _EditedObject.MaterialResultNo)
                    If CheckExits Is Nothing Then
                        If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                            Status = StatusForm.Add
                        Else
                            Exit Sub
                        End If
                    Else
                        _EditedObject = CheckExits
                        MR = CheckExits
                    End If
                    ' The ID check is case-insensitive and runs only when the user changed the ID.
                    ' This lets an edit keep its own ID without being reported as a duplicate.
                    If _EditedObject.MaterialResultID.ToUpper() <> ResultNoMultiTypeTextBox.Text.ToUpper() Then
                        If SQL.CheckCode(DbTable.MaterialResult, DbColumns.MaterialResultID, ResultNoMultiTypeTextBox.Text) Then
                            MessageBox.ShowIDHasBeenUsed()
                            .ResultNoMultiTypeTextBox.Focus()
                            Exit Sub
                        End If
                    End If
                End If
                ' Creator fields are filled only for new records. The branch set here from the
                ' login user is replaced by the branch combo selection assigned a few lines below.
                If _state = StatusForm.Add Then
                    MR.CreatedBy = SQL.LoginUser.UserName
                    MR.CreatedOn = Now
                    If SQL.LoginUser.BranchNo IsNot Nothing Then
                        MR.BranchNo = SQL.LoginUser.BranchNo.Value
                    End If
                End If
                MR.MaterialResultID = ResultNoMultiTypeTextBox.Text
                MR.ResultDate = ResultDateTimePicker.Value
                MR.MaterialResultTitle = ResultTitleMultiTypeTextBox.Text
                MR.WorkOrderNo = WorkOrderMultiColumnComboBox.SelectedValue
                MR.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
                ' Description is assigned only when non-empty. When editing, an emptied box
                ' therefore leaves the description from the database copy in place.
                If Not DescriptionMultiTypeTextBox.Text Is Nothing AndAlso DescriptionMultiTypeTextBox.Text <> "" Then
                    MR.Description = DescriptionMultiTypeTextBox.Text
                End If
                MR.UpdateBy = SQL.LoginUser.UserName
                MR.UpdateOn = Now

                ' DBList collects detail lines; DBListCombination and ApprovalList collect
                ' combination and serial data keyed by the detail numbers made below.
                Dim DBList As New List(Of MaterialResultDetail)
                'Nambahin Combination
                Dim DBListCombination As New Generic.List(Of MaterialResultDetailCombination)

                ' Counts only rows that are actually saved, and is used to number the details. For
                ' result number N the lines become N-0001, N-0002 and so on; skipped rows use no
                ' number.
                Dim RowIdx As Integer = 0
                For Each dr As DataGridViewRow In VDataGridView1.Rows
                    Dim DB As New MaterialResultDetail
                    With dr
                        ' Reaching the new-row placeholder before any row was saved means the grid
                        ' holds no product, so the save stops with a message.
                        If .IsNewRow Then
                            If RowIdx = 0 Then
                                MsgBox("Produk result harap diisi", vbCritical + vbOKOnly, MessageboxTitle)
                                Exit Sub
                            End If
                        Else
                            ' Rows without a product number are skipped silently rather than
                            ' rejected.
                            If .Cells(ProductNoColumn.Index).Value Is Nothing Then
                                Continue For
                            Else
                                ' Row checks run in this order: quantity present, non-empty and
                                ' above zero; work order detail; portion present and non-blank;
                                ' warehouse. The first failure on any row ends the whole save, so
                                ' nothing is written.
                                If .Cells(QtyColumn.Index).Value Is Nothing Then
                                    MessageBox.ShowQtyWarning()
                                    Exit Sub
                                End If
                                If .Cells(QtyColumn.Index).Value.ToString() = "" Then
                                    MessageBox.ShowQtyWarning()
                                    Exit Sub
                                End If
                                If CDec(.Cells(QtyColumn.Index).Value) <= 0 Then
                                    MessageBox.ShowQtyNegativeWarning()
                                    Exit Sub
                                End If
                                If .Cells(WoDetailTitleColumn.Index).Value Is Nothing Then
                                    MessageBox.ShowWorkOrderDetailTitleWarning()
                                    Exit Sub
                                End If
                                If .Cells(PortionColumn.Index).Value Is Nothing Then
                                    MessageBox.ShowPortionWarning()
                                    Exit Sub
                                End If
                                If .Cells(PortionColumn.Index).Value.ToString.Trim = "" Then
                                    MessageBox.ShowPortionWarning()
                                    Exit Sub
                                End If
                                Dim WarehouseCB As DataGridViewComboBoxCell = .Cells(WarehouseColumn.Index)
                                If WarehouseCB.Value Is Nothing Then
                                    MessageBox.ShowSelectWarehouseWarning()
                                    Exit Sub
                                End If
                                RowIdx += 1
                                ' Builds the detail key from the result number and the four-digit
                                ' counter described above.
                                DB.MaterialResultDetailNo = MR.MaterialResultNo + "-" + RowIdx.ToString("0000")
                                DB.MaterialResultNo = MR.MaterialResultNo
                                DB.ProductNo = .Cells(ProductNoColumn.Index).Value
                                DB.Qty = .Cells(QtyColumn.Index).Value
                                If Not .Cells(UnitColumn.Index).Value Is Nothing Then
                                    DB.UnitName = .Cells(UnitColumn.Index).Value
                                Else
                                    DB.UnitName = ""
                                End If
                                If .Cells(PortionColumn.Index).Value IsNot Nothing Then
                                    DB.Portion = CDec(.Cells(PortionColumn.Index).Value)
                                Else
                                    DB.Portion = 0
                                End If
                                DB.WarehouseNo = .Cells(WarehouseColumn.Index).Value
                                DB.WorkOrderDetailNo = .Cells(WoDetailTitleColumn.Index).Value
                                Dim ProductSelected As Product = .Cells(ProductIDColumn.Index).Tag
                                ' Serial or combination data is collected only when the row's Tag
                                ' holds something. A controlled product whose dialog was never
                                ' used adds no serial or combination entries.
                                If .Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                                    If ProductSelected.ProductControlTypeNo = EnumProductControlType.Combination Then 'IF Combinatin
                                        If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                            MessageBox.ShowCombinationCantNullWarning()
                                            Exit Sub
                                        End If
                                        Dim DT As DataTable = .Cells(SerialNumberColumn.Index).Tag
                                        ' Each row of the combination DataTable becomes one
                                        ' combination entity for this detail. A DBNull quantity
                                        ' becomes 0.
                                        Dim Q = From P As DataRow In DT Select New ZENTAVIO.MaterialResultDetailCombination With {
                                       .MaterialResultDetailNo = DB.MaterialResultDetailNo,
                                        .MaterialResultNo = DB.MaterialResultNo,
                                        .CombinationNo = P.Item(DbColumns.CombinationNo),
                                        .Qty = IIf(IsDBNull(P.Item(DbColumns.Qty)), 0, P.Item(DbColumns.Qty))
                                    }
                                        DBListCombination.AddRange(Q)
                                    ElseIf ProductSelected.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                                        Dim Source As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = CType(.Cells(SerialNumberColumn.Index).Tag, List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)).ToList()
                                        If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                            MessageBox.ShowSNCantNullWarning()
                                            Exit Sub
                                        End If
                                        If Source.Count = 0 Then
                                            MessageBox.ShowSNCantNullWarning()
                                            Exit Sub
                                        End If
                                        ' Selected serial numbers are copied with DetailNo set to
                                        ' this detail's new number. A blank or missing RefNo is
                                        ' replaced by the result number.
                                        Dim Q = From P As ZENTAVIO.AlriVio.ProductSerialNumberInherit In Source
                                        Select New ZENTAVIO.AlriVio.ProductSerialNumberInherit With {
                                        .DetailNo = DB.MaterialResultDetailNo, .ExpiredDate = P.ExpiredDate, .ProductNo = P.ProductNo, .ProductSerialNumberID = P.ProductSerialNumberID, .ProductSerialNumberNo = P.ProductSerialNumberNo,
                                        .Qty = P.Qty, .RefNo = If(P.RefNo Is Nothing OrElse P.RefNo.Trim = "", MR.MaterialResultNo, P.RefNo)}
                                        ApprovalList.AddRange(Q.ToList())
                                    End If
                                End If
                                DBList.Add(DB)
                            End If
                        End If
                    End With
                Next
                ' New records are saved with the final flag True. Edits first delete the old
                ' record through its stored procedure, then save with the same RefProcess list and
                ' log element passed to both calls and the flag False.
                Dim IsSuccessful As Boolean = False
                If _state = StatusForm.Add Then
                    IsSuccessful = SQL.SaveMaterialResultWithSP(MR, DBList, ApprovalList, DBListCombination, New List(Of RefProcess), Nothing, True)
                Else
                    Dim RefProcessList As New List(Of RefProcess)
                    Dim DBLogList As XElement = Nothing
                    Dim DL As New List(Of MaterialResult) From {_EditedObject}
                    SQL.DeleteMaterialResultWithSP(DL, DBList, RefProcessList, DBLogList, False)
                    IsSuccessful = SQL.SaveMaterialResultWithSP(MR, DBList, ApprovalList, DBListCombination, RefProcessList, DBLogList, False)
                End If

                ' Printing happens before the form closes or resets, while the grid still holds
                ' the saved lines.
                If IsSuccessful Then
                    If IsPrint Then
                        Print(False, MR.MaterialResultNo)
                    End If
                    If IsNext Then
                        ' Answering Yes keeps the form open in Add mode with cleared fields and
                        ' marks that something was saved. Answering No closes the form with OK.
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
            End With
        End If
    End Sub

    ''' <summary>
    ''' The form disposes itself on close, so a closed instance cannot be shown again.
    ''' </summary>
    Private Sub MaterialReleaseForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub MaterialReleaseForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The result list is refreshed when a save closes with OK, or when results were saved
        ' earlier through save-and-continue, even if the form is then closed with Tutup.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshMaterialResult()
        End If
    End Sub

    ''' <summary>
    ''' Load order matters. The work order and branch combos and the warehouse column are bound
    ''' before any data is loaded, so that LoadHeader and LoadDetails can select values that already
    ''' exist in those lists.
    ''' </summary>
    Private Sub MaterialReleaseForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        GlobalModule.SetFormIcon(Me)
        ' Add mode lists only work orders that are not closed. Edit and View list all of them, so
        ' a saved result still shows its order after that order closes.
        If _state = StatusForm.Add Then
            'sudah diclose jika buat material request
            Binding.BindWorkOrderToComboBox(WorkOrderMultiColumnComboBox, DbColumns.WorkOrderStatusNo & "<>" & WorkOrderStatusTypes.Closed)
        ElseIf _state = StatusForm.Edit OrElse _state = StatusForm.View Then
            Binding.BindWorkOrderToComboBox(WorkOrderMultiColumnComboBox, "")
        End If
        Binding.BindBranchToComboBox(BranchMultiColumnComboBox)
        If _state = StatusForm.Add AndAlso SQL.LoginUser.BranchNo.HasValue Then
            BranchMultiColumnComboBox.SelectedValue = SQL.LoginUser.BranchNo.Value
        End If
        ' Module flags: the branch combo is enabled only with its module. Preview and print are
        ' disabled when the POPurchasePrint module is present. The date picker is disabled when
        ' the MaterialResultChangeEnabled module is present.
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(ZENTAVIO.AlriVio.Query.OtherModuleItemTypes.MaterialReleaseBranchEnabled, ZENTAVIO.AlriVio.Query.ObjectTypes.FINANCE)
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(ZENTAVIO.AlriVio.Query.OtherModuleItemTypes.POPurchasePrint, ZENTAVIO.AlriVio.Query.ObjectTypes.FINANCE)
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        ResultDateTimePicker.Enabled = Not SQL.HasOtherModule(ZENTAVIO.AlriVio.Query.OtherModuleItemTypes.MaterialResultChangeEnabled, ZENTAVIO.AlriVio.Query.ObjectTypes.FINANCE)

        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = SQL.SelectTable(Of Warehouse)()

        ' Quantity and portion are typed as Decimal, which Save's CDec checks and the serial and
        ' combination totals depend on.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = GlobalModule.DecimalFormat
        PortionColumn.ValueType = GetType(Decimal)
        PortionColumn.DefaultCellStyle.Format = GlobalModule.DecimalFormat

        If _state = StatusForm.Edit Then
            If Not _EditedObject Is Nothing Then
                LoadData(_EditedObject)
            End If
        ElseIf _state = StatusForm.View Then
            ' View mode needs a user log with an old object; without one the screen stays empty
            ' but still read-only.
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim TransList = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(TransList)
                End If
            End If
            ' View mode can never save, so Save, Next and the split button are all disabled.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        Else
            'This is an Add/new data
            ResultNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.MaterialResult, DbColumns.MaterialResultID, PrimaryColumns.StrMaterialResult)
        End If
        AddPriviewFileName()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Chooses the report template for material results: the one marked default, or else the first
    ''' one. A submenu under Preview is built only when more than one template exists. Each item is
    ''' named by the template's file name, which the click handler passes to Print.
    ''' </summary>
    Private Sub AddPriviewFileName()

        Dim AllInvoice As List(Of InvoiceTemplate) = SQL.AllInvoiceTemplate
        If AllInvoice IsNot Nothing AndAlso AllInvoice.Count > 0 Then
            Dim DT As List(Of InvoiceTemplate) = (From p In AllInvoice Where p.InvoiceTemplateTypeNo = Query.EnumInvoiceTemplateType.MaterialResult Select p).ToList()
            If DT IsNot Nothing AndAlso DT.Count > 0 Then
                Me.DefaultSOInvoice = (From p In DT Where p.IsDefault Select p).FirstOrDefault
                If Me.DefaultSOInvoice Is Nothing Then
                    Me.DefaultSOInvoice = DT(0)
                End If
                If DT.Count > 1 OrElse DefaultSOInvoice Is Nothing Then
                    For Each pitem As InvoiceTemplate In DT
                        Dim DB As New ToolStripMenuItem(pitem.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        DB.Name = pitem.FileName
                        DB.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(DB)
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Previews the current result with the template whose file name was stored in the clicked
    ''' item's Name.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(sender As Object, e As EventArgs)
        Dim mnu As ToolStripMenuItem = sender
        Print(True, Nothing, mnu.Name)
    End Sub

    ''' <summary>
    ''' Browses open work orders. In Add and Edit the chosen order is rebound into the combo, with
    ''' Add keeping the not-closed filter, so it can be selected even when it was not already in the
    ''' list.
    ''' </summary>
    Private Sub BrowseWorkOrderButton_Click(sender As Object, e As EventArgs) Handles BrowseWorkOrderButton.Click
        Dim Browse As New BrowseForm
        Browse.BrowseType = BrowseForm.BrowseTypes.WorkOrderNotClosed
        If Browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If _state = StatusForm.Add Then
                Binding.RebindingWOToComboBox(Browse.SelectedObject, WorkOrderMultiColumnComboBox, DbColumns.WorkOrderStatusNo & "<>" & WorkOrderStatusTypes.Closed)
            ElseIf _state = StatusForm.Edit Then
                Binding.RebindingWOToComboBox(Browse.SelectedObject, WorkOrderMultiColumnComboBox, "")
            End If
            WorkOrderMultiColumnComboBox.SelectedValue = CType(Browse.SelectedObject, WorkOrder).WorkOrderNo
        End If
        Browse.Dispose()
    End Sub

    ''' <summary>
    ''' The serial column opens the combination dialog or the serial number dialog, depending on the
    ''' row product's control type. The result is kept in the cell Tag and the row quantity is set
    ''' to the dialog's total. The description column opens a remarks dialog instead.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim ResultProduct As ZENTAVIO.Product = VDataGridView1.Rows.Item(e.RowIndex).Cells(ProductIDColumn.Index).Tag
            If ResultProduct IsNot Nothing Then
                ' Combination data is stored as a DataTable, serial data as a list. That is why
                ' the Tag's type is checked before it is passed back into a dialog.
                If ResultProduct.ProductControlTypeNo = EnumProductControlType.Combination Then '6 is Combination
                    Dim Combination As New CombinationForms
                    Combination.Product = ResultProduct
                    If VDataGridView1.Rows.Item(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        If TypeOf VDataGridView1.Rows.Item(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            Combination.dt = VDataGridView1.Rows.Item(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If
                    End If
                    If Combination.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows.Item(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = Combination.dt
                        VDataGridView1.Rows.Item(e.RowIndex).Cells(QtyColumn.Index).Value = Combination.Total
                    End If
                    Combination.Dispose()
                ElseIf ResultProduct.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                    Dim SerialNumber As New SerialNumberForm
                    SerialNumber.Product = ResultProduct
                    SerialNumber.IsIn = True
                    If VDataGridView1.Rows.Item(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        If Not TypeOf VDataGridView1.Rows.Item(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            SerialNumber.RowSN = VDataGridView1.Rows.Item(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If
                    End If
                    ' CopyList is the form-wide serial list without this row's current serials.
                    ' After OK the row's new selection is added back. For example, AllRowSN
                    ' {A,B,C} with this row holding {B}, and the dialog returning {B,D}, gives
                    ' {A,C,B,D}.
                    Dim CopyList As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = AllRowSN.ToList
                    If SerialNumber.RowSN IsNot Nothing Then
                        CopyList = (From p In CopyList Where Not (From X In SerialNumber.RowSN Select X.ProductSerialNumberID).Contains(p.ProductSerialNumberID)).ToList
                    End If
                    SerialNumber.AllRowSN = Me.AllRowSN
                    If SerialNumber.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows.Item(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = SerialNumber.RowSN
                        VDataGridView1.Rows.Item(e.RowIndex).Cells(QtyColumn.Index).Value = SerialNumber.RowSN.Sum(Function(x) x.Qty)
                        'appendRowSn
                        CopyList.AddRange(SerialNumber.RowSN)
                        AllRowSN = CopyList
                    End If
                    SerialNumber.Dispose()
                End If
            End If

        ElseIf e.ColumnIndex = DescriptionColumn.Index Then
            Dim Remarks As New RemarksForm
            If VDataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Tag IsNot Nothing Then
                ' The full remark is kept in the Tag while the cell only shows "Note". A blank
                ' remark clears both.
                Remarks.RemarksMultiTypeTextBox.Text = VDataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Tag
            End If
            If Remarks.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Remarks.RemarksMultiTypeTextBox.Text.Trim() <> "" Then
                    VDataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Tag = Remarks.RemarksMultiTypeTextBox.Text
                    VDataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value = "Note"
                Else
                    VDataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Tag = Nothing
                    VDataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                End If
            End If
            Remarks.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' A typed product ID is looked up upper-cased and the row is rebuilt from it. When a browse
    ''' has just filled the row, IsTextButtonClicked skips this lookup. The flag is reset on every
    ''' exit path, including an empty cell.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then IsTextButtonClicked = False : Exit Sub
            If IsTextButtonClicked = False Then
                Dim ResultProduct As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString().ToUpper())
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, ResultProduct, False, Nothing, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            IsTextButtonClicked = False
        End If
    End Sub
    ''' <summary>
    ''' Lets combo cells accept typed text, with suggestions drawn from their own list items.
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
    ''' Set by a product browse so the CellEndEdit that follows does not look the product up again.
    ''' </summary>
    Private IsTextButtonClicked As Boolean = False

    ''' <summary>
    ''' Product browsing is allowed only after a work order is chosen, because each row's detail
    ''' list comes from that order.
    ''' </summary>
    Private Sub VDataGridView1_TextBoxButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            If WorkOrderMultiColumnComboBox.SelectedValue IsNot Nothing AndAlso WorkOrderMultiColumnComboBox.SelectedValue.ToString().Trim() <> "" Then
                Dim Browse As New BrowseForm
                Browse.BrowseType = BrowseForm.BrowseTypes.ProductResult
                If Browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    IsTextButtonClicked = True
                    VDataGridView1.EndEdit()
                    VDataGridView1.NotifyCurrentCellDirty(True)
                    UpdateRow(e.RowIndex, Browse.SelectedObject, False, Nothing, Nothing)
                    VDataGridView1.NotifyCurrentCellDirty(False)
                End If
                Browse.Dispose()
            Else
                MessageBox.ShowWorkOrderWarning()
            End If
        End If
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub WorkOrderMultiColumnComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles WorkOrderMultiColumnComboBox.SelectedValueChanged
    End Sub

    ''' <summary>
    ''' Adds rows from the selected work order's details. All details are loaded once and the picker
    ''' is filtered by the order. Each checked value is matched as a WorkOrderDetailNo and appended
    ''' through UpdateRow in work-order mode. Values with no match are skipped.
    ''' </summary>
    Private Sub GetMaterialButton_Click(sender As Object, e As EventArgs) Handles GetMaterialButton.Click
        If WorkOrderMultiColumnComboBox.SelectedIndex < 0 Then
            MessageBox.ShowWorkOrderWarning()
            Exit Sub
        End If
        Dim WorkorderDetailSource As List(Of ZENTAVIO.WorkOrderDetail) = SQL.SelectTable(Of WorkOrderDetail)()
        Dim multi As New MultiSelectForm
        multi.WhereNo = WorkOrderMultiColumnComboBox.SelectedValue.ToString()
        multi.BrowseType = MultiSelectForm.BrowseTypes.WorkOrderDetail
        If multi.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The selection list is replaced on each confirmed pick, never accumulated.
            _SelectedMaterial.Clear()
            _SelectedMaterial.AddRange(multi.CheckedObjects.ToArray())
            For i As Integer = 0 To _SelectedMaterial.Count - 1
                Dim SelectWODetail As String = _SelectedMaterial(i)
                Dim WorkOrderDetailResult As List(Of ZENTAVIO.WorkOrderDetail) = (From p In WorkorderDetailSource Where p.WorkOrderDetailNo = SelectWODetail.ToString() Select p).ToList
                If WorkOrderDetailResult.Count > 0 Then
                    UpdateRow(VDataGridView1.NewRowIndex, WorkOrderDetailResult.ToList(0), True, Nothing, Nothing)
                End If
            Next
        End If
        multi.Dispose()
    End Sub

    ''' <summary>
    ''' Only Add, View and Edit change the title; None leaves it as it is.
    ''' </summary>
    Private Sub MaterialResultForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Material Result [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Material Result [View]"
        ElseIf e = StatusForm.Edit Then
            Me.Text = "Material Result [Edit]"
        End If
    End Sub

    ''' <summary>
    ''' Builds print rows from the grid and shows or prints them with a report template. Without a
    ''' preview, when the MaterialResultPrint module is present, a result printed before (TotalPrint
    ''' above 0) is refused. Rows without a product ID are skipped.
    ''' </summary>
    Private Sub Print(IsPreview As Boolean, Optional MaterialResult As String = "", Optional ByVal InvoiceFileName As String = Nothing)
        Dim MaterialResultNo As String = MaterialResult
        If _EditedObject IsNot Nothing Then
            MaterialResultNo = _EditedObject.MaterialResultNo
        End If
        If Not IsPreview Then
            If SQL.HasOtherModule(ZENTAVIO.AlriVio.Query.OtherModuleItemTypes.MaterialResultPrint, ZENTAVIO.AlriVio.Query.ObjectTypes.FINANCE) Then
                Dim MR As MaterialResult = SQL.SelectObject(Of MaterialResult)(DbColumns.MaterialResultNo, MaterialResultNo)
                If MR IsNot Nothing Then
                    If MR.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(MR.MaterialResultID)
                        Exit Sub
                    End If
                End If
            End If
        End If
        Dim PrintList As New List(Of PrintMaterialReleaseOrResult)
        If VDataGridView1.Rows.Count > 0 Then
            For i As Integer = 0 To VDataGridView1.Rows.Count - 1
                If VDataGridView1.Rows(i).IsNewRow Then Continue For
                Dim DB As New PrintMaterialReleaseOrResult
                DB.No = ResultNoMultiTypeTextBox.Text
                DB.Date = ResultDateTimePicker.Value
                If Not WorkOrderMultiColumnComboBox.SelectedValue Is Nothing Then
                    Dim WorkOrder As WorkOrder = WorkOrderMultiColumnComboBox.SelectedItem
                    DB.WorkOrderNo = WorkOrder.WorkOrderID
                End If
                ' The product ID, not the internal product number, is what the printed row shows
                ' as its product.
                If VDataGridView1.Rows(i).Cells(ProductIDColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(ProductIDColumn.Index).Value.ToString().Trim <> "" Then
                    DB.ProductNo = VDataGridView1.Rows(i).Cells(ProductIDColumn.Index).Value.ToString()
                Else
                    Continue For
                End If
                If VDataGridView1.Rows(i).Cells(ProductNameColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(ProductNameColumn.Index).Value.ToString().Trim <> "" Then
                    DB.ProductName = VDataGridView1.Rows(i).Cells(ProductNameColumn.Index).Value.ToString()
                End If
                If VDataGridView1.Rows(i).Cells(QtyColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(QtyColumn.Index).Value.ToString().Trim <> "" Then
                    DB.Qty = VDataGridView1.Rows(i).Cells(QtyColumn.Index).Value
                End If
                If VDataGridView1.Rows(i).Cells(UnitColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(UnitColumn.Index).Value.ToString().Trim <> "" Then
                    DB.Unit = VDataGridView1.Rows(i).Cells(UnitColumn.Index).Value.ToString()
                End If
                If VDataGridView1.Rows(i).Cells(WarehouseColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(WarehouseColumn.Index).Value.ToString().Trim <> "" Then
                    DB.Warehouse = VDataGridView1.Rows(i).Cells(WarehouseColumn.Index).Value.ToString()
                End If
                If VDataGridView1.Rows(i).Cells(WoDetailTitleColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(WoDetailTitleColumn.Index).Value.ToString().Trim <> "" Then
                    ' The job column is the work order detail title, looked up by the detail
                    ' number stored in the cell.
                    Dim DM As WorkOrderDetail = SQL.SelectObject(Of WorkOrderDetail)(DbColumns.WorkOrderDetailNo, VDataGridView1.Rows(i).Cells(WoDetailTitleColumn.Index).Value)
                    DB.Job = DM.WorkOrderDetailTitle
                End If
                DB.Description = DescriptionMultiTypeTextBox.Text
                PrintList.Add(DB)
            Next
        End If
        ' Template choice: the file name passed in wins, then the default template, else empty.
        ' ".repx" is appended unless it already appears, ignoring case, so "MR" becomes "MR.repx".
        Dim InvoiceFN As String = ""
        If DefaultSOInvoice IsNot Nothing Then
            InvoiceFN = DefaultSOInvoice.FileName
        End If
        If Not InvoiceFileName Is Nothing Then
            InvoiceFN = InvoiceFileName
        End If
        If InStr(InvoiceFN, ".repx", CompareMethod.Text) <= 0 Then
            InvoiceFN &= ".repx"
        End If
        Dim BrowseReport As String = ZENTAVIO.AlriVio.MySettings.ReportFolder & "\" & InvoiceFN
        ' A missing template file stops the print with a warning before any report form is built.
        If Not My.Computer.FileSystem.FileExists(BrowseReport) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If
        Dim MaterialReleaseOrResultOrResult As String = ResultNoMultiTypeTextBox.Text
        If _EditedObject IsNot Nothing Then
            MaterialReleaseOrResultOrResult = _EditedObject.MaterialResultNo
        End If
        ' Looks for an open report form for the same result. A preview then just brings that form
        ' forward, while a print still builds and prints a new report.
        Dim Array = From FORM In My.Application.OpenForms.OfType(Of ReportForm)() Where FORM.IsInvoice = True AndAlso FORM.InvoiceType = ReportForm.InvoiceTypes.MaterialResult AndAlso FORM.InvoiceNo = MaterialReleaseOrResultOrResult
        If Array.Count > 0 Then
            If IsPreview Then
                Dim ReportFormWasBeenOpen As ReportForm = Array.ToList(0)
                MainForm.TabControl1.SelectForm(ReportFormWasBeenOpen)
            Else
                Dim RF As New ReportForm
                RF.InvoiceType = ReportForm.InvoiceTypes.MaterialResult
                RF.IsInvoice = True
                RF.InvoiceNo = MaterialResultNo
                RF.ReportPath = BrowseReport
                Dim RP As New DevExpress.XtraReports.UI.XtraReport()
                RP.LoadLayout(BrowseReport)
                RP.DataSource = PrintList
                RF.DocumentViewer1.DocumentSource = RP
                If IsPreview Then
                    BISGlobalFunction.ShowForm(RF, Nothing)
                    BISGlobalFunction.SelectForm(RF)
                Else
                    RF.PrintReport()
                    RF.Dispose()
                End If
            End If
        Else
            Dim RF As New ReportForm
            RF.InvoiceType = ReportForm.InvoiceTypes.MaterialResult
            RF.IsInvoice = True
            RF.InvoiceNo = MaterialResultNo
            RF.ReportPath = BrowseReport
            Dim RP As New DevExpress.XtraReports.UI.XtraReport()
            RP.LoadLayout(BrowseReport)
            RP.DataSource = PrintList
            RF.DocumentViewer1.DocumentSource = RP
            If IsPreview Then
                BISGlobalFunction.ShowForm(RF, Nothing)
                BISGlobalFunction.SelectForm(RF)
            Else
                RF.PrintReport()
                RF.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on Enter in the ID box. Typing the ID of an existing result switches the form to Edit
    ''' and loads it. Nothing happens when editing and the ID is unchanged, or in View with a log
    ''' loaded.
    ''' </summary>
    Private Sub FindData()
        If _state = StatusForm.Edit Then
            If _EditedObject.MaterialResultID.ToUpper.Trim = ResultNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _state = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then Exit Sub
        End If


        Dim Obj As MaterialResult = SQL.SelectObject(Of MaterialResult)(DbColumns.MaterialResultID, ResultNoMultiTypeTextBox.Text.Trim)
        If Obj IsNot Nothing Then
            Status = StatusForm.Edit
            _EditedObject = Obj
            LoadData(Obj)
        End If
    End Sub


    ''' <summary>
    ''' Detail numbers checked in the last Get Material pick.
    ''' </summary>
    Private _SelectedMaterial As New List(Of String)
    Private Sub ResultNoMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ResultNoMultiTypeTextBox.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            FindData()
        End If
    End Sub

    Private Sub ResultNoMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles ResultNoMultiTypeTextBox.LostFocus
    End Sub

    Private Sub ResultNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles ResultNoMultiTypeTextBox.TextChanged

    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        ' While the split dropdown is open, a click on Preview only prints when it has no template
        ' submenu, so the click that opens the submenu does not also preview the default template.
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True)
            End If
        Else
            Print(True)
        End If

    End Sub

    ''' <summary>
    ''' True between the split button's dropdown opening and closing.
    ''' </summary>
    Private SplitExpand As Boolean = False

    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        Save(False, True)
    End Sub

    ''' <summary>
    ''' Pastes rows from clipboard text. Lines are split on CR and LF, and the blank pieces from
    ''' CRLF pairs are skipped. Columns are tab-separated: product ID, then a name column, then
    ''' quantity, then unit. Lines whose product ID is unknown are skipped.
    ''' </summary>
    Private Sub GetFromCLipboard2Button_Click(sender As Object, e As EventArgs) Handles GetFromCLipboard2Button.Click
        Dim _DateSeparator() As Char = New Char() {Chr(13), Chr(10)}
        Dim RowItem As String() = Clipboard.GetText().Split(_DateSeparator)
        For i As Integer = 0 To RowItem.Length - 1
            If RowItem(i).Trim = "" Then Continue For
            Dim SplitTab As String() = RowItem(i).Split({Chr(9)})
            Dim Result As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, SplitTab(0).ToUpper())
            If Result Is Nothing Then Continue For
            ' A new row is added first, then filled with the product's defaults before the pasted
            ' values overwrite them.
            Dim RowIndex As Integer = VDataGridView1.Rows.Add()
            Dim Row As DataGridViewRow = VDataGridView1.Rows.Item(RowIndex)
            'apply row default from row piker
            UpdateRow(RowIndex, Result, False, Nothing, Nothing)
            ' The ID cell keeps the text as pasted. The second column only triggers the name being
            ' filled from the database; its own text is not used.
            Row.Cells(ProductIDColumn.Index).Value = SplitTab(0)
            If SplitTab.Length > 1 Then
                Row.Cells(ProductNameColumn.Index).Value = Result.ProductName
                'applu row from clipboard
                If SplitTab.Length > 2 Then
                    Row.Cells(QtyColumn.Index).Value = SplitTab(2)
                    If SplitTab.Length > 3 Then
                        Dim CB As DataGridViewComboBoxCell = Row.Cells(UnitColumn.Index)
                        Dim ProductUnitList As List(Of ZENTAVIO.ProductUnit) = CB.DataSource
                        If ProductUnitList IsNot Nothing Then
                            ' A pasted unit is matched ignoring case. For
                            ' "P01<tab>x<tab>5<tab>box" where BOX exists, BOX is selected. A unit
                            ' not in the list is added at the top with conversion 1 and selected.
                            Dim ProductUnit = (From p In ProductUnitList Where p.UnitName.ToUpper() = SplitTab(3).ToUpper() Select p)
                            If ProductUnit.Count() = 0 Then
                                Dim PU As New ProductUnit
                                PU.ProductNo = Result.ProductNo
                                PU.UnitName = SplitTab(3)
                                PU.ConvertionValue = 1
                                ProductUnitList.Insert(0, PU)
                                CB.Value = PU.UnitName
                                CB.DataSource = ProductUnitList
                            Else
                                CB.Value = ProductUnit(0).UnitName
                                CB.DataSource = ProductUnitList
                            End If
                        End If
                    End If
                End If
            End If
            SplitTab = Nothing
        Next
        RowItem = Nothing
    End Sub

    ''' <summary>
    ''' Serial numbers chosen across all grid rows. CellContentClick passes this list to the serial
    ''' dialog and refreshes it after each selection.
    ''' </summary>
    Private AllRowSN As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
    ''' <summary>
    ''' Template set by AddPriviewFileName and used by Print when no file name is given.
    ''' </summary>
    Private DefaultSOInvoice As InvoiceTemplate = Nothing
    ''' <summary>
    ''' Shows a saved result for editing by users with the update right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As MaterialResult)
        ' Edit mode saves only for users with the update right on material results; otherwise the
        ' record is shown read-only.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.MaterialResult, ObjectTypes.TransactionOrder)
        NextButton.Enabled = SaveButton.Enabled
        LoadHeader(obj)
        Dim details As List(Of MaterialResultDetail) = SQL.SelectTable(Of MaterialResultDetail)(DbColumns.MaterialResultNo, obj.MaterialResultNo, "")
        ' Combination rows are read through a parameterized filter on the result number, so every
        ' detail's combinations come back in one table.
        Dim dtcomb As DataTable = SQL.SelectInherit(Query.EnumSelectInheritType.MaterialResultDetailCombinationView, " WHERE " & DbColumns.MaterialResultNo & "=@No", New List(Of System.Data.Common.DbParameter) From {New System.Data.SqlClient.SqlParameter("@No", obj.MaterialResultNo)}, False)
        LoadDetails(details, SQL.SelectSerialNumberByMaterialResultNo(obj.MaterialResultNo), dtcomb)
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot. Nothing is shown if it holds no MaterialResult.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As MaterialResult = Allobj.OfType(Of MaterialResult).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        LoadHeader(obj)
        Dim snlist As List(Of ProductSerialNumberInherit) = (From p In Allobj.OfType(Of MaterialResultSN)()
                                                             Select New ProductSerialNumberInherit With {.DetailNo = p.MaterialResultDetailNo,
                                                                                                        .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                                                        .RefNo = obj.MaterialResultNo,
                                                                                                        .Qty = p.Qty}).ToList
        ' Gives the snapshot's combinations the same columns as the database view, so LoadDetails
        ' can filter both the same way.
        Dim dtcomb As New DataTable
        dtcomb.Columns.Add(DbColumns.MaterialResultDetailNo)
        dtcomb.Columns.Add(DbColumns.MaterialResultNo)
        dtcomb.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
        dtcomb.Columns.Add(DbColumns.Qty, GetType(Decimal))
        For Each c In Allobj.OfType(Of MaterialResultDetailCombination)()
            dtcomb.Rows.Add(c.MaterialResultDetailNo, c.MaterialResultNo, c.CombinationNo, c.Qty)
        Next
        LoadDetails(Allobj.OfType(Of MaterialResultDetail).ToList, snlist, dtcomb)
    End Sub

    ''' <summary>
    ''' The work order goes in before the lines, because each line offers that order's details.
    ''' </summary>
    Private Sub LoadHeader(ByVal obj As MaterialResult)
        ResultNoMultiTypeTextBox.Text = obj.MaterialResultID
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        ResultTitleMultiTypeTextBox.Text = obj.MaterialResultTitle
        ResultDateTimePicker.Value = obj.ResultDate
        WorkOrderMultiColumnComboBox.SelectedValue = obj.WorkOrderNo
        DescriptionMultiTypeTextBox.Text = obj.Description
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from saved details. Each detail adds a row, fills it from its product
    ''' through UpdateRow, then overwrites the cells with the saved values. Serial or combination
    ''' data is attached per detail number. Passing Nothing for details leaves the grid empty.
    ''' </summary>
    Private Sub LoadDetails(details As List(Of MaterialResultDetail), snlist As List(Of ProductSerialNumberInherit), dtcomb As DataTable)
        VDataGridView1.Rows.Clear()
        If details Is Nothing Then Return
        If snlist Is Nothing Then snlist = New List(Of ProductSerialNumberInherit)
        For Each d In details
            Dim detail As MaterialResultDetail = d
            Dim idx As Integer = VDataGridView1.Rows.Add()
            UpdateRow(idx, SQL.SelectObject(Of Product)(DbColumns.ProductNo, detail.ProductNo, ""), False, Nothing, Nothing)
            With VDataGridView1.Rows(idx)
                .Cells(QtyColumn.Index).Value = detail.Qty
                .Cells(UnitColumn.Index).Value = detail.UnitName
                .Cells(PortionColumn.Index).Value = detail.Portion
                .Cells(WarehouseColumn.Index).Value = detail.WarehouseNo
                .Cells(WoDetailTitleColumn.Index).Value = detail.WorkOrderDetailNo
                ' If the product could not be found, the row keeps the saved values but gets no
                ' serial or combination data.
                Dim p As Product = TryCast(.Cells(ProductIDColumn.Index).Tag, Product)
                If p Is Nothing Then Continue For
                If p.ProductControlTypeNo = EnumProductControlType.Combination Then
                    ' Single quotes in the detail number are doubled for the DataTable filter, so
                    ' O'1 is matched as 'O''1'. Only rows that match are copied into the cell's
                    ' own table.
                    Dim combos As DataRow() = dtcomb.Select(DbColumns.MaterialResultDetailNo & "='" & detail.MaterialResultDetailNo.Replace("'", "''") & "'")
                    If combos.Length > 0 Then .Cells(SerialNumberColumn.Index).Tag = combos.CopyToDataTable
                ElseIf p.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                    ' Serials belong to a row when their DetailNo equals that row's detail number.
                    ' The list stays empty when none match.
                    .Cells(SerialNumberColumn.Index).Tag = snlist.Where(Function(sn) sn.DetailNo = detail.MaterialResultDetailNo).ToList
                End If
            End With
        Next
    End Sub
End Class
