' Lets the user add, edit or view one service history record: header fields, an optional exchange
' product with stock and scrap warehouses, and a grid of product detail rows. The Status property
' drives the form, so callers set Status and either EditedObject or EditedUserLog before showing
' it, because Load reads them to choose what to fill. Grid rows are filled through UpdateRow,
' which is reached from the ID-cell browse button, from finishing an edit of the ID cell, and from
' both loaders. Save validates the fields, builds a header and a detail list from the controls,
' and either saves a new record or deletes the previous one and saves again.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.Objects
Imports IxroRel.Control
Public Class ServiceHistoryForm
    ''' <summary>
    ''' Save does nothing in View or None; only Add and Edit reach the database.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Holds the record being edited. Save in Edit mode replaces it with a fresh clone from the
    ''' database, the ID box's LostFocus handler can swap it for another record, and
    ''' Save-and-continue clears it.
    ''' </summary>
    Dim _EditedObject As ServiceHistory
    ''' <summary>
    ''' Only read by Load in View mode, where its OldObject is deserialized and shown read-only.
    ''' </summary>
    Dim _EditedUserLog As UserLog
    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    ''' <summary>
    ''' Raised only by the Status setter and only when the value actually changes; this form handles
    ''' it to set the window title.
    ''' </summary>
    Public Event StatusFormChanged(sender As Object, e As StatusForm)
    ''' <summary>
    ''' With the default None, Load fills nothing and Save does nothing until a caller picks a mode.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    Public Property EditedObject As ServiceHistory
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As ServiceHistory)
            _EditedObject = value
        End Set
    End Property

    Public Property Status As StatusForm
        Get
            Return _state
        End Get
        Set(value As StatusForm)
            ' The event fires before _state is assigned, so a handler that reads Status during the
            ' event still sees the old mode; the new mode arrives as e. Assigning the current
            ' value raises nothing.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property
    ''' <summary>
    ''' Opacity treats MySettings.Transparancy as a percentage, so a setting of 85 gives 0.85.
    ''' Called once from Load.
    ''' </summary>
    Sub SetbuttonBackColor()
        BrowseServiceButton.BackColor = MainForm.ThemeColor
        BrowseProductButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

#Region "Product DataGridView (Comment)"

    ''' <summary>
    ''' Fills one grid row from a product given as a DataRow, DataRowView or Product. Any other
    ''' value, including Nothing, clears the row instead. The Product object is kept in the ID
    ''' cell's Tag, and the unit combo gets its own per-row list.
    ''' </summary>
    Private Sub UpdateRow(RowIdx As Integer, obj As Object)
        Dim oProduct As Product = Nothing
        If TypeOf obj Is DataRow Then
            oProduct = SQL.ConvertToObject(Of Product)(obj)
        ElseIf TypeOf obj Is DataRowView Then
            oProduct = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            oProduct = obj
        End If
        If oProduct IsNot Nothing Then
            Dim Row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            ' Qty is locked for every control type other than NoControl, so only uncontrolled
            ' products accept a typed quantity.
            If oProduct.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                Row.Cells(QtyColumn.Index).ReadOnly = True
            Else
                Row.Cells(QtyColumn.Index).ReadOnly = False
            End If

            Row.Cells(ProductNoColumn.Index).Value = oProduct.ProductNo
            Row.Cells(ProductIDColumn.Index).Value = oProduct.ProductID
            Row.Cells(ProductIDColumn.Index).Tag = oProduct
            Row.Cells(ProductNameColumn.Index).Value = oProduct.ProductName

            ' The product's base unit is inserted at index 0 with ConvertionValue 1, ahead of the
            ' units returned for the product. A base unit "PCS" with one stored unit "BOX" gives
            ' the list PCS, BOX.
            If oProduct.Unit.Trim <> "" Then
                Dim lstUnit = SQL.SelectProductUnitByProductNo(oProduct.ProductNo, "")
                Dim unit As New ProductUnit
                unit.ConvertionValue = 1
                unit.ProductNo = oProduct.ProductNo
                unit.UnitName = oProduct.Unit
                lstUnit.Insert(0, unit)
                Dim UnitCell As DataGridViewComboBoxCell = Row.Cells(UnitColumn.Index)
                ' Display and value members are both UnitName, so the cell value is the unit name
                ' string that Save later reads with ToString.Trim.
                UnitCell.DisplayMember = DbColumns.UnitName
                UnitCell.ValueMember = DbColumns.UnitName
                UnitCell.DataSource = lstUnit
                ' A default unit missing from the list falls back to the product's own unit.
                Dim UnitValue As String = ShownUnit(oProduct, lstUnit)
                UnitCell.Value = UnitValue
            Else
                ' A product without a base unit gets a read-only unit cell whose list holds one
                ' empty-named entry, so an empty unit value still matches an item in the list.
                Dim UnitCell As DataGridViewComboBoxCell = Row.Cells(UnitColumn.Index)
                UnitCell.ReadOnly = True
                Dim lstUnit As New List(Of ProductUnit)
                Dim unit As New ProductUnit
                unit.ProductNo = oProduct.ProductNo
                unit.UnitName = ""
                unit.ConvertionValue = 1
                lstUnit.Add(unit)
                UnitCell.ValueMember = DbColumns.UnitName
                UnitCell.DisplayMember = DbColumns.UnitName
                UnitCell.DataSource = lstUnit
            End If
        Else
            ' The unit value is set to Nothing before and after the data source is detached, so
            ' the cell ends with no list and no value.
            Dim Row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            Row.Cells(ProductNoColumn.Index).Value = Nothing
            Row.Cells(ProductIDColumn.Index).Value = Nothing
            Row.Cells(ProductIDColumn.Index).Tag = Nothing
            Row.Cells(ProductNameColumn.Index).Value = Nothing
            Dim UnitCell As DataGridViewComboBoxCell = Row.Cells(UnitColumn.Index)
            UnitCell.Value = Nothing
            UnitCell = Row.Cells(UnitColumn.Index)
            UnitCell.DisplayMember = Nothing
            UnitCell.ValueMember = Nothing
            UnitCell.DataSource = Nothing
            UnitCell.Value = Nothing
        End If
    End Sub

    Private Sub VDataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
        ElseIf e.ColumnIndex = UnitColumn.Index Then

        End If
    End Sub

    ''' <summary>
    ''' Combo editors become DropDown with suggest-style autocomplete from their list items, so a
    ''' unit can be typed instead of picked.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cb As DataGridViewComboBoxEditingControl = e.Control
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

    ''' <summary>
    ''' The ID column's text box button opens a browse over all products excluding groups. On OK the
    ''' pending edit is ended, and UpdateRow is wrapped between marking the current cell dirty and
    ''' clean. The dialog is disposed whatever the user chose.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim BrowseForm As New BrowseForm
            BrowseForm.BrowseType = BrowseForm.BrowseTypes.AllProductExcludeGroup
            If BrowseForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, BrowseForm.SelectedObject)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            BrowseForm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Confirmation is asked only when MySettings.ConfirmDeleteRow is on; only a No answer cancels,
    ''' and otherwise the grid removes the row itself.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If ShowUserDeletingRowWarning() = MsgBoxResult.No Then
                e.Cancel = True
            Else
                'if YES then do nothing because datarow automaticly deleted
            End If
        Else
            'If not confirm then do nothing because datarow automaticly deleted
        End If
    End Sub

    ''' <summary>
    ''' A typed product ID is upper-cased and looked up by ProductID. An empty cell leaves the row
    ''' untouched, and a lookup result UpdateRow cannot use clears the row's product fields.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If e.ColumnIndex = ProductIDColumn.Index Then
                If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                Else
                    Dim oProduct = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                    VDataGridView1.NotifyCurrentCellDirty(True)
                    UpdateRow(e.RowIndex, oProduct)
                    VDataGridView1.NotifyCurrentCellDirty(False)
                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' IsNext is True from NextButton and False from SaveButton. Ending and committing the grid
    ''' edit first makes the last typed cell count in the detail list.
    ''' </summary>
    Private Sub Save(IsNext As Boolean)
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            ' Checks run in the order ID, technician, service, status. The first failing field
            ' shows its warning and gets focus, and Save stops there.
            If ServiceHistoryIdMultiTypeTextBox.Text.Trim = "" Then
                ShowServiceHistoryIDWarning()
                ServiceHistoryIdMultiTypeTextBox.Focus()
                Exit Sub
            End If

            If TechnicianTextBox.Text.Trim = "" Then
                ShowTechnicianWarning()
                TechnicianTextBox.Focus()
                Exit Sub
            End If

            If ServiceNoComboBox.SelectedValue Is Nothing Then
                ShowServiceIDWarning()
                ServiceNoComboBox.Focus()
                Exit Sub
            End If

            If ServiceStatusComboBox.SelectedValue Is Nothing Then
                ShowServiceStatusWarning()
                ServiceStatusComboBox.Focus()
                Exit Sub
            End If

            Dim RServiceStatus As ServiceStatus = ServiceStatusComboBox.SelectedItem
            ' Only the Diganti status requires an exchange product and both warehouses; the same
            ' status is what enables GroupBox1 in the status combo handler.
            If RServiceStatus.ServiceStatusNo = Query.ServiceStatus.Diganti Then       'Ganti Produk
                If ProductMultiColumnComboBox.SelectedValue Is Nothing Then
                    ShowProductNameWarning()
                    ProductMultiColumnComboBox.Focus()
                    Exit Sub
                End If

                If StokWarehouseComboBox.SelectedValue Is Nothing Then
                    ShowServiceStockWarehouseWarning()
                    StokWarehouseComboBox.Focus()
                    Exit Sub
                End If

                If ScrapWarehouseComboBox.SelectedValue Is Nothing Then
                    ShowServiceScrapWarehouseWarning()
                    ScrapWarehouseComboBox.Focus()
                    Exit Sub
                End If
            End If

            Dim ServiceHistory As New ServiceHistory
            ' A True from CheckCode is treated as the ID already being taken. A new record number
            ' is generated only after that check passes.
            If _state = StatusForm.Add Then
                If SQL.CheckCode(DbTable.ServiceHistory, DbColumns.ServiceHistoryID, ServiceHistoryIdMultiTypeTextBox.Text) = True Then
                    ShowIDHasBeenUsed()
                    ServiceHistoryIdMultiTypeTextBox.Focus()
                    Exit Sub
                End If
                ServiceHistory.ServiceHistoryNo = SQL.GenerateNo(DbTable.ServiceHistory, DbColumns.ServiceHistoryNo, PrimaryColumns.StrServiceHistoryNo, 10)
            Else
                If _state = StatusForm.Edit Then
                    ' Edit re-reads the stored record by number. If it is found, the clone becomes
                    ' the snapshot passed to the delete call, and the fresh object is filled, so
                    ' fields the form never sets keep their stored values. If it is gone,
                    ' answering Yes switches to Add but keeps the old number, which then also
                    ' prefixes the detail numbers.
                    ServiceHistory.ServiceHistoryNo = _EditedObject.ServiceHistoryNo
                    Dim tempObject = SQL.SelectObject(Of ServiceHistory)(DbColumns.ServiceHistoryNo, _EditedObject.ServiceHistoryNo, "")
                    If tempObject IsNot Nothing Then
                        _EditedObject = Clone(tempObject)
                        ServiceHistory = tempObject
                    Else
                        If ShowReSave() = MsgBoxResult.Yes Then
                            Status = StatusForm.Add
                        Else
                            Exit Sub
                        End If
                    End If
                    ' Uniqueness is rechecked only when the ID changed, compared
                    ' case-insensitively, so changing "ab-1" to "AB-1" skips the check.
                    If _EditedObject.ServiceHistoryID.ToUpper <> ServiceHistoryIdMultiTypeTextBox.Text.ToUpper Then
                        If SQL.CheckCode(DbTable.ServiceHistory, DbColumns.ServiceHistoryID, ServiceHistoryIdMultiTypeTextBox.Text) = True Then
                            ShowIDHasBeenUsed()
                            ServiceHistoryIdMultiTypeTextBox.Focus()
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Creation fields are stamped only in Add; in Edit they come from the reloaded record,
            ' while the update fields are set in both modes.
            If _state = StatusForm.Add Then
                ServiceHistory.CreatedBy = SQL.LoginUser.UserName
                ServiceHistory.CreatedOn = Now()
            End If
            ServiceHistory.ServiceHistoryID = ServiceHistoryIdMultiTypeTextBox.Text
            ServiceHistory.UpdateBy = SQL.LoginUser.UserName
            ServiceHistory.UpdateOn = Now()
            ServiceHistory.ServiceHistoryDate = ServisDateTimePicker.Value
            ServiceHistory.Technician = TechnicianTextBox.Text
            ServiceHistory.ServiceNo = ServiceNoComboBox.SelectedValue
            ' These are copied whatever the status, so values left in the disabled group are saved
            ' even when the status is not Diganti.
            ServiceHistory.ExchangeProductNo = ProductMultiColumnComboBox.SelectedValue
            ServiceHistory.StockWarehouseNo = StokWarehouseComboBox.SelectedValue
            ServiceHistory.ScrapWarehouseNo = ScrapWarehouseComboBox.SelectedValue

            ServiceHistory.SerialNumber = SerialNumberTextBox.Text
            ServiceHistory.ServiceStatusNo = ServiceStatusComboBox.SelectedValue



            ' New rows and rows without a product number are skipped, and the counter counts only
            ' kept rows. The third kept row under header number N gets detail number N-0003.
            Dim lstDetail As New List(Of ServiceHistoryDetail)
            Dim RowCounter As Integer = 0
            For Each Row As DataGridViewRow In VDataGridView1.Rows
                Dim ServiceHistoryDetail As New ServiceHistoryDetail
                With Row
                    If .IsNewRow OrElse .Cells(ProductNoColumn.Index).Value Is Nothing Then Continue For
                    RowCounter = RowCounter + 1
                    ServiceHistoryDetail.ServiceHistoryDetailNo = ServiceHistory.ServiceHistoryNo.ToString & "-" & RowCounter.ToString("0000")
                    ServiceHistoryDetail.ServiceHistoryNo = ServiceHistory.ServiceHistoryNo
                    ServiceHistoryDetail.ProductNo = .Cells(ProductNoColumn.Index).Value.ToString
                    ServiceHistoryDetail.Qty = .Cells(QtyColumn.Index).Value

                    ' A missing or whitespace-only product name is stored as an empty string.
                    If .Cells(ProductNameColumn.Index).Value Is Nothing Then
                        ServiceHistoryDetail.ProductName = ""
                    Else
                        If .Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                            ServiceHistoryDetail.ProductName = ""
                        Else
                            ServiceHistoryDetail.ProductName = .Cells(ProductNameColumn.Index).Value.ToString
                        End If
                    End If
                    If .Cells(UnitColumn.Index).Value Is Nothing Then
                        ServiceHistoryDetail.UnitName = ""
                    Else
                        ServiceHistoryDetail.UnitName = .Cells(UnitColumn.Index).Value.ToString.Trim
                    End If

                    lstDetail.Add(ServiceHistoryDetail)
                End With
            Next

            Dim IsSuccess As Boolean = False

            Dim QueryStrings As XElement
            Dim LstEdited As New List(Of ServiceHistory)
            ' Add saves with no query data and the True flag. Edit first passes the snapshot in a
            ' one-item list to DeleteServiceHistoryWithSP, then saves with the same QueryStrings
            ' variable and False. IsSuccess comes from the save call alone.
            If _state = StatusForm.Add Then
                IsSuccess = SQL.SaveServiceHistory(ServiceHistory, lstDetail, Nothing, True) 'True artinya add data baru
            Else
                QueryStrings = Nothing
                LstEdited.Add(_EditedObject)
                SQL.DeleteServiceHistoryWithSP(LstEdited, QueryStrings, False)
                IsSuccess = SQL.SaveServiceHistory(ServiceHistory, lstDetail, QueryStrings, False)
            End If

            ' Save-and-continue with Yes switches to Add and clears _EditedObject, but leaves the
            ' fields and grid as they were. Any other successful path closes the form with OK, and
            ' a failure keeps it open.
            If IsSuccess Then
                If IsNext Then
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                ShowSaveFailed()
            End If
        Else
            'nothing to do, belum ada perubahan data
        End If
    End Sub

    ''' <summary>
    ''' The edited record is handed to the browse form. Selecting a service sets the combo value,
    ''' whose SelectedValueChanged handler then refreshes the product, problem and serial labels.
    ''' </summary>
    Private Sub BrowseServiceButton_Click(sender As Object, e As EventArgs) Handles BrowseServiceButton.Click
        Dim BrowseForm As New BrowseForm
        BrowseForm.ServiceHistory = EditedObject
        BrowseForm.BrowseType = BrowseForm.BrowseTypes.Servis
        If BrowseForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ServiceNoComboBox.SelectedValue = CType(BrowseForm.SelectedObject, Service).ServiceNo
        End If
        BrowseForm.Dispose()
    End Sub

    ''' <summary>
    ''' Combos are bound before LoadData or LoadLogData assign SelectedValue, so the stored values
    ''' have lists to match. GroupBox1 starts disabled and is enabled only by choosing the Diganti
    ''' status.
    ''' </summary>
    Private Sub ServiceHistoryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The loading and ready status calls are skipped while IsInitializing is set.
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        SetbuttonBackColor()

        Binding.BindServiceToComboBox(ServiceNoComboBox, EditedObject)
        Binding.BindServiceStatusToComboBox(ServiceStatusComboBox)
        Binding.BindProductToComboBox(ProductMultiColumnComboBox, If(_EditedObject Is Nothing, "", _EditedObject.ExchangeProductNo), False, "")
        Binding.BindWarehouseToComboBox(ScrapWarehouseComboBox)
        Binding.BindWarehouseToComboBox(StokWarehouseComboBox)
        GroupBox1.Enabled = False
        ' Edit fills from _EditedObject. View fills from the user log's deserialized OldObject and
        ' disables SaveButton. Add only prefills a generated ID. None leaves every field empty.
        If _state = StatusForm.Edit Then
            LoadData(_EditedObject)
        ElseIf _state = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim AllObj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(AllObj)
                End If
            End If
            SaveButton.Enabled = False
        ElseIf _state = StatusForm.Add Then
            ServiceHistoryIdMultiTypeTextBox.Text = SQL.GenerateID(DbTable.ServiceHistory, DbColumns.ServiceHistoryID, PrimaryColumns.StrServiceHistoryNo)
        End If

        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' The product name comes from a second lookup using the service's ProductNo; a cleared
    ''' selection resets all three labels to "-".
    ''' </summary>
    Private Sub ServiceNoComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles ServiceNoComboBox.SelectedValueChanged
        If ServiceNoComboBox.SelectedValue IsNot Nothing Then
            Dim RService As Service = ServiceNoComboBox.SelectedItem
            Dim RProduct = SQL.SelectObject(Of Product)(DbColumns.ProductNo, RService.ProductNo, "")
            ProductNameLabel.Text = RProduct.ProductName
            ProblemLabel.Text = RService.Problem
            SerialNumberLabel.Text = RService.SerialNumber
        Else
            ProductNameLabel.Text = "-"
            ProblemLabel.Text = "-"
            SerialNumberLabel.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Add gets its own title, and every other mode, View included, gets the second title.
    ''' </summary>
    Private Sub ServiceHistoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Service History [Baru]"
        Else
            Me.Text = "Service History [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' The chosen product is selected in the exchange combo, and the serial number box is enabled
    ''' only for products whose control type is not NoControl, which matches the combo's own change
    ''' handler.
    ''' </summary>
    Private Sub BrowseProductButton_Click(sender As Object, e As EventArgs) Handles BrowseProductButton.Click
        Dim BrowseForm As New BrowseForm
        BrowseForm.BrowseType = BrowseForm.BrowseTypes.Products
        If BrowseForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ProductMultiColumnComboBox.SelectedValue = CType(BrowseForm.SelectedObject, Product).ProductNo
            Dim oProduct As Product = ProductMultiColumnComboBox.SelectedItem
            If oProduct.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                SerialNumberTextBox.Enabled = True
            Else
                SerialNumberTextBox.Enabled = False
            End If
        End If
        BrowseForm.Dispose()
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    ''' <summary>
    ''' Only the Diganti status enables GroupBox1. A cleared status selection leaves the group as it
    ''' was.
    ''' </summary>
    Private Sub ServiceStatusComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles ServiceStatusComboBox.SelectedValueChanged
        If Not ServiceStatusComboBox.SelectedValue Is Nothing Then
            Dim Statuscombo As ServiceStatus = ServiceStatusComboBox.SelectedItem
            If Statuscombo.ServiceStatusNo <> Query.ServiceStatus.Diganti Then
                GroupBox1.Enabled = False

            Else

                GroupBox1.Enabled = True
            End If
        End If
    End Sub

    Private Sub ProductMultiColumnComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProductMultiColumnComboBox.SelectedValueChanged
        If Not ProductMultiColumnComboBox.SelectedValue Is Nothing Then
            Dim oProduct As Product = ProductMultiColumnComboBox.SelectedItem
            If oProduct.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                SerialNumberTextBox.Enabled = True
            Else
                SerialNumberTextBox.Enabled = False
            End If
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Save and Next are enabled from the update permission before the Nothing check, so the
    ''' permission is applied even when there is no record to load.
    ''' </summary>
    Private Sub LoadData(obj As ServiceHistory)
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.ServiceHistory, Query.ObjectTypes.Form)
        NextButton.Enabled = SaveButton.Enabled

        If obj Is Nothing Then Exit Sub
        ServiceHistoryIdMultiTypeTextBox.Text = obj.ServiceHistoryID
        ServisDateTimePicker.Value = obj.ServiceHistoryDate
        TechnicianTextBox.Text = obj.Technician
        ServiceNoComboBox.SelectedValue = obj.ServiceNo
        ServiceStatusComboBox.SelectedValue = obj.ServiceStatusNo
        ' Exchange product, serial number and warehouses are filled only when the record has an
        ' exchange product number.
        If obj.ExchangeProductNo IsNot Nothing Then
            ProductMultiColumnComboBox.SelectedValue = obj.ExchangeProductNo
            SerialNumberTextBox.Text = obj.SerialNumber
            StokWarehouseComboBox.SelectedValue = obj.StockWarehouseNo
            ScrapWarehouseComboBox.SelectedValue = obj.ScrapWarehouseNo
        End If

        VDataGridView1.Rows.Clear()
        ' Single quotes in the number are doubled because the filter is built as text, so O'B
        ' becomes O''B inside the quotes.
        Dim lstDetail = SQL.SelectTable(Of ServiceHistoryDetail)(DbColumns.ServiceHistoryNo & "='" & Replace(obj.ServiceHistoryNo, "'", "''") & "'", -1, "")
        For i As Integer = 0 To lstDetail.Count - 1
            Dim RowIdx = VDataGridView1.Rows.Add
            Dim Row = VDataGridView1.Rows(RowIdx)
            Dim detail As ServiceHistoryDetail = lstDetail(i)
            Dim oProduct = SQL.SelectObject(Of Product)(DbColumns.ProductNo, detail.ProductNo, "")
            ' UpdateRow runs first to build the unit list and set the Qty read-only state. The
            ' stored detail values then overwrite the cells. The ID column receives ProductID,
            ' or ProductNo when the product is not found.
            UpdateRow(RowIdx, oProduct)
            Row.Cells(ProductNoColumn.Index).Value = detail.ProductNo
            Row.Cells(ProductIDColumn.Index).Value = If(oProduct IsNot Nothing, oProduct.ProductID, detail.ProductNo)
            Row.Cells(UnitColumn.Index).Value = detail.UnitName.Trim
            Row.Cells(ProductNameColumn.Index).Value = detail.ProductName
            Row.Cells(QtyColumn.Index).Value = detail.Qty
            ' The row keeps its loaded detail in Tag; Save builds details from cell values only.
            Row.Tag = detail
        Next

    End Sub

    ''' <summary>
    ''' The deserialized log list can mix a header with its details. The first ServiceHistory fills
    ''' the header, and each ServiceHistoryDetail becomes a row; without a header nothing changes.
    ''' The unit list and Qty lock come from current product data, while the logged values overwrite
    ''' the cells.
    ''' </summary>
    Private Sub LoadLogData(Allobj As List(Of Object))
        ' The 1 or 0 is used as a Boolean by the If below.
        Dim HasData As Integer = If(Allobj IsNot Nothing AndAlso Allobj.Count > 0, 1, 0)
        If HasData Then
            Dim oData = Allobj.OfType(Of ServiceHistory).FirstOrDefault
            If oData Is Nothing Then Exit Sub
            ServiceHistoryIdMultiTypeTextBox.Text = oData.ServiceHistoryID
            ServisDateTimePicker.Value = oData.ServiceHistoryDate
            TechnicianTextBox.Text = oData.Technician
            ServiceNoComboBox.SelectedValue = oData.ServiceNo
            ServiceStatusComboBox.SelectedValue = oData.ServiceStatusNo
            If oData.ExchangeProductNo IsNot Nothing Then
                ProductMultiColumnComboBox.SelectedValue = oData.ExchangeProductNo
                SerialNumberTextBox.Text = oData.SerialNumber
                StokWarehouseComboBox.SelectedValue = oData.StockWarehouseNo
                ScrapWarehouseComboBox.SelectedValue = oData.ScrapWarehouseNo
            End If

            VDataGridView1.Rows.Clear()
            Dim LstDetail = Allobj.OfType(Of ServiceHistoryDetail).ToList
            For i As Integer = 0 To LstDetail.Count - 1
                Dim RowIdx = VDataGridView1.Rows.Add
                Dim Row = VDataGridView1.Rows(RowIdx)
                Dim detail As ServiceHistoryDetail = LstDetail(i)
                Dim oProduct = SQL.SelectObject(Of Product)(DbColumns.ProductNo, detail.ProductNo, "")
                UpdateRow(RowIdx, oProduct)
                Row.Cells(ProductNoColumn.Index).Value = detail.ProductNo
                Row.Cells(ProductIDColumn.Index).Value = If(oProduct IsNot Nothing, oProduct.ProductID, detail.ProductNo)
                Row.Cells(UnitColumn.Index).Value = detail.UnitName.Trim
                Row.Cells(ProductNameColumn.Index).Value = detail.ProductName
                Row.Cells(QtyColumn.Index).Value = detail.Qty
                Row.Tag = detail
            Next
        End If
    End Sub
    ''' <summary>
    ''' Outside View mode, leaving the ID box with an ID that already exists loads that record and switches to Edit.
    ''' Typing an existing ID while adding therefore turns the form into an edit of that record.
    ''' </summary>
    Private Sub ServiceHistoryIdMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles ServiceHistoryIdMultiTypeTextBox.LostFocus
        If _state = StatusForm.View Then Exit Sub
        ' The lookup uses the text as typed, so a generated ID that is not yet stored finds
        ' nothing and the form stays as it is.
        Dim obj = SQL.SelectObject(Of ServiceHistory)(DbColumns.ServiceHistoryID, ServiceHistoryIdMultiTypeTextBox.Text, "")
        If obj IsNot Nothing Then
            ' Status changes before _EditedObject is replaced, so the title handler runs first.
            ' LoadData then reapplies the update permission and replaces every field and grid row.
            Status = StatusForm.Edit
            _EditedObject = obj
            LoadData(obj)
        End If
    End Sub

    Private Sub ServiceNoComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ServiceNoComboBox.SelectedIndexChanged

    End Sub
End Class
