' Lets a user create, edit or view a receiving record: a header with supplier, dates, shipping
' type, shipment and description, plus a grid of detail rows with product, unit, warehouse,
' quantity, optional purchase reference and a serial-number list. The Status value picks the mode,
' and Load reads it, so the caller sets Status (and EditedObject for Edit, or EditedUserLog for
' View) before showing the form. Rows are filled through UpdateRow, whether a product comes from
' the browse dialog, a typed product ID, a purchase line or a stored detail. Each row keeps its
' serial numbers in the SerialNumberColumn cell Tag, and AllRowSN pools them across rows for the
' serial-number dialog. Save validates the header and rows, builds a Receiving and its
' ReceivingDetail list, and writes them through stored-procedure calls, deleting the stored record
' first when editing.
Imports DevExpress.XtraEditors
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base

Public Class ReceivingForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' In Edit mode this holds the record being changed. Load swaps it for a fresh copy read by
    ''' ReceivingNo, and Save swaps it again for a clone of the stored row, which then serves as the
    ''' old record for the delete step. It is set to Nothing in View mode and after a
    ''' save-and-continue.
    ''' </summary>
    Private _EditedObject As Receiving
    ''' <summary>
    ''' Read only in View mode, where its OldObject XML is deserialized into the receiving and its
    ''' details.
    ''' </summary>
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Set after a successful save-and-continue, so that closing later with Cancel still refreshes
    ''' the receiving list.
    ''' </summary>
    Private _HasSaved As Boolean = False


#Region "Property"

    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Public Property EditedObject As Receiving
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Receiving)
            _EditedObject = value
        End Set
    End Property

#End Region

#Region "Enum"

    ''' <summary>
    ''' Save does nothing unless the state is Add or Edit, so View and None leave the form read-only
    ''' as far as saving goes.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Opacity is taken as a percentage of MySettings.Transparancy; a setting of 80 gives an
    ''' opacity of 0.8.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor

        BrowseCustomerButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor

        Me.Opacity = MySettings.Transparancy / 100
    End Sub


    ''' <summary>
    ''' Raised by the Status setter only when the value changes, and before _State is updated, so
    ''' handlers must read the new mode from e rather than from Status.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Assigning Status updates the caption through the event, while code that writes _State
    ''' directly changes the mode without updating the caption.
    ''' </summary>
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(value As StatusForm)
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value) ' melakukan event trigger
            End If
            _State = value
        End Set
    End Property

    ''' <summary>
    ''' The form disposes itself once closed, so an instance cannot be shown again.
    ''' </summary>
    Private Sub ItemTransferInForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' A close with OK refreshes the receiving list, and so does any close after a receiving was
    ''' saved with save and continue.
    ''' </summary>
    Private Sub ItemTransferInForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshForm()
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Pool of serial numbers from every row, whether loaded from stored details, taken from
    ''' purchase lines or picked in the serial-number dialog. It is handed to SerialNumberForm on
    ''' each serial-number click.
    ''' </summary>
    Private AllRowSN As New List(Of ProductSerialNumberInherit)
    ''' <summary>
    ''' Purchase numbers last checked in the multi-select dialog, passed back as its Source so that
    ''' earlier picks are shown again.
    ''' </summary>
    Private _SelectedShipping As New List(Of String)
#Region "Procedure"

    ''' <summary>
    ''' Binds the lookups first so that loaded values have matching items, then fills the form by
    ''' mode. Edit reloads from the database, View loads from the log snapshot, and any other state
    ''' gets a generated receiving ID.
    ''' </summary>
    Private Sub ItemTransferInForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()

        SetbuttonBackColor()
        SetFormIcon(Me)

        'Disable Time Edit
        ShippingDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockReceivingDate, Query.ObjectTypes.Form)

        ' The supplier binding gets the edited record's supplier number, or an empty string when
        ' no record is set.
        BindSupplierToComboBox(CustomerMultiColumnComboBox, If(_EditedObject Is Nothing, "", _EditedObject.SupplierNo))
        BindShippingTypeToComboBox(ShippingTypeNoMultiColumnComboBox)
        BindShipmentToComboBox(ShipmentNoMultiColumnComboBox)

        ' The warehouse column shows the warehouse name and stores the warehouse number in the
        ' cell.
        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = SQL.SelectTable(Of Warehouse)(Nothing)

        ' Qty is typed as Decimal so that Save can convert it with CDec and compare it against
        ' zero.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        ' Only ReceivingNo of the object passed in is used; the stored row replaces it. If no row
        ' is found, the header fields stay empty.
        If _State = StatusForm.Edit Then
            Dim TransferIn As Receiving = SQL.SelectObject(Of Receiving)(DbColumns.ReceivingNo, _EditedObject.ReceivingNo, "")
            If TransferIn IsNot Nothing Then
                _EditedObject = TransferIn
                LoadData(TransferIn)
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim AllObj As List(Of Object)
                    ' The log's OldObject is a serialized list that may hold both the Receiving
                    ' header and its ReceivingDetail rows; LoadLogData picks them apart by type.
                    AllObj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(AllObj)
                End If
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        Else
            ' Add (and None) starts with a freshly generated receiving ID in the ID box.
            ShippingNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Receiving, DbColumns.ReceivingID, PrimaryColumns.StrReceivingNo)
        End If

        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Fills the header and grid from a stored receiving. Save and Next are enabled only when the
    ''' user may update receivings. Details are queried by _EditedObject.ReceivingNo rather than
    ''' obj, so callers assign _EditedObject before calling, as Load and FindData do.
    ''' </summary>
    Private Sub LoadData(ByVal obj As Receiving)

        If SQL.CanUpdate(ModuleItemTypes.Receiving, Query.ObjectTypes.Form) Then
            SaveButton.Enabled = True
        Else
            SaveButton.Enabled = False
        End If

        NextButton.Enabled = SaveButton.Enabled

        InfoLabel.Visible = True
        ' vbCr puts the edited-by text on a second line of the label; dates show as
        ' day-month-two-digit-year with a 24-hour time.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text += vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        ShippingNoMultiTypeTextBox.Text = obj.ReceivingID
        CustomerMultiColumnComboBox.SelectedValue = obj.SupplierNo
        ShippingDateTimePicker.Value = obj.ShippingDate
        If obj.ShippingTypeNo IsNot Nothing Then
            ShippingTypeNoMultiColumnComboBox.SelectedValue = obj.ShippingTypeNo
        End If
        If obj.ShipmentNo IsNot Nothing Then
            ShipmentNoMultiColumnComboBox.SelectedValue = obj.ShipmentNo
        End If
        ShipDateDateTimePicker.Value = obj.ShipDate
        DescriptionMultiTypeTextBox.Text = obj.Description

        VDataGridView1.Rows.Clear()
        ' Single quotes are doubled for the SQL literal, so a number AB'1 becomes 'AB''1' in the
        ' filter.
        Dim AllDetails As List(Of ReceivingDetail) = SQL.SelectTable(Of ReceivingDetail)(DbColumns.ReceivingNo & "='" & Replace(_EditedObject.ReceivingNo, "'", "''") & "'", -1, "")
        For i As Integer = 0 To AllDetails.Count - 1
            Dim ridix As Integer = VDataGridView1.Rows.Add()
            Dim rid As DataGridViewRow = VDataGridView1.Rows(ridix)
            Dim rd As ReceivingDetail = AllDetails(i)

            Dim prd As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, rd.ProductNo, "")
            ' UpdateRow runs before the unit is assigned because it gives the unit combo cell the
            ' data source that must contain the value.
            UpdateRow(ridix, prd)

            rid.Cells(UnitColumn.Index).Value = rd.UnitName.Trim
            rid.Cells(SalesNoColumn.Index).Value = rd.PurchaseNo
            rid.Cells(SalesDetailNoColumn.Index).Value = rd.PurchaseDetailNo
            rid.Cells(WarehouseColumn.Index).Value = rd.WarehouseNo
            rid.Cells(QtyColumn.Index).Value = rd.Qty

            ' A row that has stored serial numbers gets its warehouse locked, so those serial
            ' numbers stay tied to the loaded warehouse.
            Dim lsSN As List(Of ProductSerialNumberInherit) = SQL.SelectSerialNumberByReceivingDetailNo(rd.ReceivingDetailNo)
            rid.Cells(SerialNumberColumn.Index).Tag = lsSN
            If lsSN IsNot Nothing Then
                rid.Cells(WarehouseColumn.Index).ReadOnly = True
                AllRowSN.AddRange(lsSN)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirrors LoadData, but takes the header (the first Receiving in the list) and the details
    ''' from the log snapshot. Product data and serial numbers are still read from the current
    ''' database. Returns with the form untouched when the list is empty or holds no Receiving.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count <= 0 Then Exit Sub
        Dim AllDetails As List(Of ReceivingDetail)

        Dim obj As Receiving = Allobj.OfType(Of Receiving).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text += vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        ShippingNoMultiTypeTextBox.Text = obj.ReceivingID
        CustomerMultiColumnComboBox.SelectedValue = obj.SupplierNo
        ShippingDateTimePicker.Value = obj.ShippingDate
        If obj.ShippingTypeNo IsNot Nothing Then
            ShippingTypeNoMultiColumnComboBox.SelectedValue = obj.ShippingTypeNo
        End If
        If obj.ShipmentNo IsNot Nothing Then
            ShipmentNoMultiColumnComboBox.SelectedValue = obj.ShipmentNo
        End If
        ShipDateDateTimePicker.Value = obj.ShipDate
        DescriptionMultiTypeTextBox.Text = obj.Description

        VDataGridView1.Rows.Clear()
        AllDetails = Allobj.OfType(Of ReceivingDetail).ToList
        For i As Integer = 0 To AllDetails.Count - 1
            Dim ridix As Integer = VDataGridView1.Rows.Add()
            Dim rid As DataGridViewRow = VDataGridView1.Rows(ridix)
            Dim rd As ReceivingDetail = AllDetails(i)

            Dim prd As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, rd.ProductNo, "")
            UpdateRow(ridix, prd)

            rid.Cells(UnitColumn.Index).Value = rd.UnitName.Trim
            rid.Cells(SalesNoColumn.Index).Value = rd.PurchaseNo
            rid.Cells(SalesDetailNoColumn.Index).Value = rd.PurchaseDetailNo
            rid.Cells(WarehouseColumn.Index).Value = rd.WarehouseNo
            rid.Cells(QtyColumn.Index).Value = rd.Qty

            Dim lsSN As List(Of ProductSerialNumberInherit) = SQL.SelectSerialNumberByReceivingDetailNo(rd.ReceivingDetailNo)
            rid.Cells(SerialNumberColumn.Index).Tag = lsSN
            If lsSN IsNot Nothing Then
                rid.Cells(WarehouseColumn.Index).ReadOnly = True
                AllRowSN.AddRange(lsSN)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Resets the form for the next entry after save-and-continue. It generates a new ID and leaves
    ''' the grid with a single empty row.
    ''' </summary>
    Private Sub ClearField()
        InfoLabel.Visible = False
        InfoLabel.Text = ""

        ShippingNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Receiving, DbColumns.ReceivingID, PrimaryColumns.StrReceivingNo)
        ShippingDateTimePicker.Value = Now()
        CustomerMultiColumnComboBox.SelectedIndex = -1
        ShippingTypeNoMultiColumnComboBox.SelectedIndex = -1
        ShipmentNoMultiColumnComboBox.SelectedIndex = -1
        ShipDateDateTimePicker.Value = Now()
        DescriptionMultiTypeTextBox.Text = ""

        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()

        ShippingNoMultiTypeTextBox.Focus()
    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' Edit and None both fall through to the last caption.
    ''' </summary>
    Private Sub ItemTransferInForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Receiving [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Receiving [View]"
        Else
            Me.Text = "Receiving [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the receiving list through the shared global function; FormClosing calls it.
    ''' </summary>
    Private Sub RefreshForm()
        BISGlobalFunction.RefreshReceiving()
    End Sub

    ''' <summary>
    ''' A Cancel close still triggers the list refresh in FormClosing when an earlier
    ''' save-and-continue succeeded.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Appends a grid row and fills it from the given product source through UpdateRow.
    ''' </summary>
    Private Sub AddedToRow(ByVal obj As Object)
        Dim RowIdx As Integer = VDataGridView1.Rows.Add
        UpdateRow(RowIdx, obj)
    End Sub

    ''' <summary>
    ''' Isnext is True for the Next button, which offers to continue with a new entry after saving.
    ''' EndEdit and CommitEdit push any value still being typed in the grid into its cell before the
    ''' rows are read. Any failed check shows a message and returns without saving anything.
    ''' </summary>
    Private Sub Save(ByVal Isnext As Boolean)
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)

        If _State <> StatusForm.View And _State <> StatusForm.None Then
            If ShippingNoMultiTypeTextBox.Text.Trim = "" Then
                ShowShippingNoWarning()
                ShippingNoMultiTypeTextBox.Focus()
                Exit Sub
            ElseIf CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
                ShowCustomerWarning()
                CustomerMultiColumnComboBox.Focus()
                Exit Sub
            End If


            Dim rh As New Receiving

            ' For a new record whose ID is already taken, the user can accept a newly generated ID
            ' or go back and change it. The internal ReceivingNo is always generated separately
            ' from the visible ID.
            If _State = StatusForm.Add Then
                If SQL.CheckCode(DbTable.Receiving, DbColumns.ReceivingID, ShippingNoMultiTypeTextBox.Text) = True Then
                    If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                        ShippingNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Receiving, DbColumns.ReceivingID, PrimaryColumns.StrReceivingNo)
                    Else
                        ShippingNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If

                rh.ReceivingNo = SQL.GenerateNo(DbTable.Receiving, DbColumns.ReceivingNo, PrimaryColumns.StrReceivingNo, 10)
            ElseIf _State = StatusForm.Edit Then
                rh.ReceivingNo = _EditedObject.ReceivingNo
                Dim obj As Receiving = SQL.SelectObject(Of Receiving)(DbColumns.ReceivingNo, _EditedObject.ReceivingNo, "")
                If obj IsNot Nothing Then
                    _EditedObject = CType(IxroRel.Objects.Reflection.Clone(obj), Receiving) 'Make original data for Input Header History
                    rh = obj 'Replace current data with modified data for final Input Header
                Else 'If data has been deleted while saving then...
                    If ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If

                ' The ID is checked for reuse only when it differs from the stored ID ignoring
                ' case, so changing RCV1 to rcv1 counts as unchanged.
                If _EditedObject.ReceivingID.ToUpper <> ShippingNoMultiTypeTextBox.Text.ToUpper Then
                    If SQL.CheckCode(DbTable.Receiving, DbColumns.ReceivingID, ShippingNoMultiTypeTextBox.Text) = True Then
                        ShowIDHasBeenUsed()
                        ShippingNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Creator fields are set only for new records; in Edit they come from the re-read
            ' stored row.
            If _State = StatusForm.Add Then
                rh.CreatedBy = SQL.LoginUser.UserName
                rh.CreatedOn = Now()
            End If
            rh.ReceivingID = ShippingNoMultiTypeTextBox.Text
            rh.ShippingDate = ShippingDateTimePicker.Value
            rh.SupplierNo = CustomerMultiColumnComboBox.SelectedValue.ToString
            ' An unselected shipping type or shipment is saved as Nothing rather than an empty
            ' string.
            If ShippingTypeNoMultiColumnComboBox.SelectedValue IsNot Nothing Then
                rh.ShippingTypeNo = ShippingTypeNoMultiColumnComboBox.SelectedValue
            Else
                rh.ShippingTypeNo = Nothing
            End If
            If ShipmentNoMultiColumnComboBox.SelectedValue IsNot Nothing Then
                rh.ShipmentNo = ShipmentNoMultiColumnComboBox.SelectedValue
            Else
                rh.ShipmentNo = Nothing
            End If
            rh.ShipDate = ShipDateDateTimePicker.Value
            rh.Description = DescriptionMultiTypeTextBox.Text

            rh.UpdateOn = Now()
            rh.UpdateBy = SQL.LoginUser.UserName

            ' Rows whose product number is empty are skipped, which covers the blank new row and
            ' rows that UpdateRow cleared. Every other row must have a quantity above zero, or the
            ' whole save stops at that row.
            Dim RowSN As New List(Of ProductSerialNumberInherit)
            Dim AllDetail As New List(Of ReceivingDetail)
            Dim NoUrut As Integer = 0
            For Each row As DataGridViewRow In VDataGridView1.Rows
                Dim rd As New ReceivingDetail

                Dim rid As DataGridViewRow = row
                If rid.IsNewRow Then
                    'Do nothing
                ElseIf rid.Cells(ProductNoColumn.Index).Value Is Nothing Then
                    'Ignore it, it means Deleted Row Detail
                ElseIf rid.Cells(QtyColumn.Index).Value Is Nothing Then
                    ShowQtyWarning()
                    Exit Sub
                ElseIf rid.Cells(QtyColumn.Index).Value.ToString = "" Then
                    ShowQtyWarning()
                    Exit Sub
                ElseIf CDec(rid.Cells(QtyColumn.Index).Value) <= 0 Then
                    ShowQtyNegativeWarning()
                    Exit Sub
                Else
                    ' NoUrut counts only rows that are kept, so detail numbers stay consecutive;
                    ' the third kept row of receiving X gets X-0003.
                    NoUrut += 1
                    rd.ReceivingDetailNo = rh.ReceivingNo & "-" & NoUrut.ToString("0000")
                    rd.ReceivingNo = rh.ReceivingNo
                    rd.ProductNo = rid.Cells(ProductNoColumn.Index).Value.ToString
                    rd.WarehouseNo = rid.Cells(WarehouseColumn.Index).Value.ToString
                    If rid.Cells(ProductNameColumn.Index).Value Is Nothing Then
                        rd.ProductName = ""
                    ElseIf rid.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                        rd.ProductName = ""
                    Else
                        rd.ProductName = rid.Cells(ProductNameColumn.Index).Value.ToString
                    End If
                    rd.Qty = rid.Cells(QtyColumn.Index).Value
                    Dim uc As DataGridViewComboBoxCell = rid.Cells(UnitColumn.Index)
                    If uc.Value Is Nothing Then
                        rd.UnitName = ""
                    Else
                        rd.UnitName = uc.Value.ToString
                    End If
                    ' PurchaseDetailNo is copied only when a purchase number is present, so rows
                    ' without a purchase reference leave both empty.
                    If rid.Cells(SalesNoColumn.Index).Value Is Nothing Then
                        rd.PurchaseNo = Nothing
                    ElseIf rid.Cells(SalesNoColumn.Index).Value.ToString.Trim = "" Then
                        rd.PurchaseNo = Nothing
                    Else
                        rd.PurchaseNo = rid.Cells(SalesNoColumn.Index).Value.ToString
                        rd.PurchaseDetailNo = rid.Cells(SalesDetailNoColumn.Index).Value.ToString
                    End If
                    ' The product comes from the Tag that UpdateRow set on the product ID cell.
                    Dim prd As Product = rid.Cells(ProductIDColumn.Index).Tag
                    ' Products with serial-number or expiry control need a non-empty serial list.
                    ' Each serial entry is copied with DetailNo set to the new detail number, and
                    ' a blank RefNo falls back to the receiving number.
                    If Not rid.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        'Get SN
                        Dim SN As List(Of ProductSerialNumberInherit) = CType(rid.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                        'if MustUsedSerialNumber
                        If (prd.ProductControlTypeNo = EnumProductControlType.SNControl) Or (prd.ProductControlTypeNo = EnumProductControlType.ExpControl) Then
                            If rid.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                ShowSNCantNullWarning()
                                Exit Sub
                            Else
                                If SN.Count = 0 Then
                                    ShowSNCantNullWarning()
                                    Exit Sub
                                End If
                            End If
                        End If
                        Dim newRowSN As IEnumerable(Of ProductSerialNumberInherit) = SN.Select(
                        Function(p) New ProductSerialNumberInherit With {.DetailNo = rd.ReceivingDetailNo,
                                                                              .ExpiredDate = p.ExpiredDate,
                                                                              .ProductNo = p.ProductNo,
                                                                              .ProductSerialNumberID = p.ProductSerialNumberID,
                                                                              .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                              .Qty = p.Qty,
                                                                              .RefNo = If(p.RefNo Is Nothing OrElse p.RefNo.Trim = "", rh.ReceivingNo, p.RefNo)})
                        RowSN.AddRange(newRowSN.ToList)
                    End If
                    AllDetail.Add(rd)
                End If
            Next

            ' A receiving with no valid detail rows is refused.
            If AllDetail.Count = 0 Then
                ShowShippingDetailWarning()
                Exit Sub
            End If
            Dim IsSaved As Boolean = False
            Dim rollback As New List(Of Receiving)
            ' A new record is saved with the new-record flag and no old XML. An edit first deletes
            ' the stored record, using the clone kept earlier, then saves the rebuilt one, passing
            ' xlOldObject to both calls.
            If _State = StatusForm.Add Then
                IsSaved = SQL.SaveReceivingWithSP(rh, AllDetail, RowSN, Nothing, True)
            Else
                Dim xlOldObject As XElement = Nothing
                rollback.Add(_EditedObject)
                SQL.DeleteReceivingWithSP(rollback, xlOldObject, False)
                IsSaved = SQL.SaveReceivingWithSP(rh, AllDetail, RowSN, xlOldObject, False)
            End If
            ' On success, Next asks whether to continue; Yes switches to Add with cleared fields,
            ' No closes with OK like the Save button. On failure the form stays open with its
            ' data.
            If IsSaved = True Then
                If Isnext = True Then
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            Else
                ShowSaveFailed()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accepts a DataRow, a DataRowView or a Product. Any other type, Nothing, or an Agreement-type
    ''' product clears the row's product and unit cells instead, which makes Save skip the row.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object)
        Dim pr As Product = Nothing
        If TypeOf obj Is DataRow Then
            pr = SQL.ConvertToObject(Of Product)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            pr = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            pr = CType(obj, Product)
        End If
        If Not pr Is Nothing Then
            If pr.ProductTypeNo = EnumProductType.Agreement Then
                pr = Nothing
            End If
        End If

        If Not pr Is Nothing Then 'Insert new Product to grid
            Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            ' Quantity can be typed only for products without control; controlled products get
            ' their quantity from the serial-number dialog.
            If pr.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                row.Cells(QtyColumn.Index).ReadOnly = True
            Else
                row.Cells(QtyColumn.Index).ReadOnly = False
            End If
            row.Cells(ProductNoColumn.Index).Value = pr.ProductNo
            row.Cells(ProductIDColumn.Index).Value = pr.ProductID
            row.Cells(ProductIDColumn.Index).Tag = pr
            row.Cells(ProductNameColumn.Index).Value = pr.ProductName

            ' The product's own unit is put first with a conversion value of 1, ahead of the units
            ' from SelectProductUnitByProductNo, and is preselected. A product with a blank unit
            ' gets a single blank unit and a read-only unit cell.
            If pr.Unit.Trim <> "" Then
                Dim units As List(Of ProductUnit) = SQL.SelectProductUnitByProductNo(pr.ProductNo, "")
                Dim pru As New ProductUnit
                pru.ConvertionValue = 1
                pru.ProductNo = pr.ProductNo
                pru.UnitName = pr.Unit
                units.Insert(0, pru)
                Dim cell As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
                cell.DisplayMember = DbColumns.UnitName
                cell.ValueMember = DbColumns.UnitName
                cell.DataSource = units
                cell.Value = pr.Unit
            Else
                Dim cell As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
                cell.ReadOnly = True
                Dim units As New List(Of ProductUnit)
                Dim pru As New ProductUnit
                pru.ProductNo = pr.ProductNo
                pru.UnitName = ""
                pru.ConvertionValue = 1
                units.Add(pru)
                cell.ValueMember = DbColumns.UnitName
                cell.DisplayMember = DbColumns.UnitName
                cell.DataSource = units
            End If
            Return
        End If
        ' Clearing reaches this point only when no usable product was found; the unit cell loses
        ' both its value and its data source.
        Dim rda As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        rda.Cells(ProductNoColumn.Index).Value = Nothing
        rda.Cells(ProductIDColumn.Index).Value = Nothing
        rda.Cells(ProductIDColumn.Index).Tag = Nothing
        rda.Cells(ProductNameColumn.Index).Value = Nothing
        Dim ucd As DataGridViewComboBoxCell = rda.Cells(UnitColumn.Index)
        ucd.Value = Nothing
        ucd = rda.Cells(UnitColumn.Index)
        ucd.DisplayMember = Nothing
        ucd.ValueMember = Nothing
        ucd.DataSource = Nothing
        ucd.Value = Nothing
    End Sub

    Private Sub VDataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            Exit Sub
        ElseIf e.ColumnIndex = UnitColumn.Index Then
        End If

    End Sub

    ''' <summary>
    ''' Combo cells in the grid accept typing and suggest matches from their list items.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cb As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

    ''' <summary>
    ''' The button in the product ID cell opens the inventory browse dialog; the chosen item fills
    ''' the row through UpdateRow, with the cell marked dirty during the update.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(ByVal sender As Object, ByVal e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim browse As New BrowseForm
            browse.BrowseType = BrowseForm.BrowseTypes.AllInventoryItems
            If browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, browse.SelectedObject)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            browse.Dispose()
        ElseIf e.ColumnIndex = SerialNumberColumn.Index Then
        End If
    End Sub

    ''' <summary>
    ''' Row deletion asks for confirmation only when the ConfirmDeleteRow setting is on; answering
    ''' No cancels it.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If MySettings.ConfirmDeleteRow = True Then
            If ShowUserDeletingRowWarning() = MsgBoxResult.No Then e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' A typed product ID is looked up in upper case. When nothing matches, r is Nothing and
    ''' UpdateRow clears the row.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                'Do nothing
            Else
                Dim r As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, r)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
        ElseIf e.ColumnIndex = UnitColumn.Index Then

        End If

    End Sub

    ''' <summary>
    ''' Opens the serial-number dialog for a row whose product is controlled. On OK the row's Tag
    ''' takes the chosen list and Qty becomes its total; three entries of qty 1 give 3. The pool is
    ''' rebuilt without the row's previous serial numbers and then extended with the new ones.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim prd As Product = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag
            If prd Is Nothing Then Exit Sub
            If prd.ProductControlTypeNo <> ProductControlTypes.Bebas Then
                Dim idsn As New SerialNumberForm
                idsn.Product = prd
                idsn.IsIn = False
                If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                    If Not TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                        idsn.RowSN = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                    End If
                End If

                Dim tempAllRowSN As List(Of ProductSerialNumberInherit) = AllRowSN.ToList
                If idsn.RowSN IsNot Nothing Then 'Browse SN yg sudah di pilih pada SelectedSN
                    tempAllRowSN = (From p In tempAllRowSN Where Not (From x In idsn.RowSN Select x.ProductSerialNumberID).Contains(p.ProductSerialNumberID)
                                         Select p).ToList
                End If
                idsn.AllRowSN = AllRowSN
                If idsn.ShowDialog = DialogResult.OK Then
                    VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = idsn.RowSN
                    VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = idsn.RowSN.Sum(Function(x) x.Qty)
                    tempAllRowSN.AddRange(idsn.RowSN)
                    AllRowSN = tempAllRowSN
                End If
                idsn.Dispose()
            End If
        End If
    End Sub


    ''' <summary>
    ''' When the typed ID belongs to an existing receiving, the form switches to Edit and loads it.
    ''' In Edit an unchanged ID does nothing, and View never looks up. Runs on Enter and whenever
    ''' the ID box loses focus.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.ReceivingID.ToUpper.Trim = ShippingNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            Exit Sub
        End If
        Dim Shipping As Receiving = SQL.SelectObject(Of Receiving)(DbColumns.ReceivingID, ShippingNoMultiTypeTextBox.Text, "")
        If Shipping IsNot Nothing Then
            Status = StatusForm.Edit
            _EditedObject = Shipping
            LoadData(Shipping)
        End If
    End Sub

    Private Sub ShippingNoMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ShippingNoMultiTypeTextBox.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then FindData()
    End Sub

    Private Sub ShippingNoMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShippingNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    ''' <summary>
    ''' Saves and offers to start another entry.
    ''' </summary>
    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    ''' <summary>
    ''' Saves and closes on success.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub


    ''' <summary>
    ''' Requires a supplier. The checked purchase numbers replace _SelectedShipping, and each
    ''' purchase line with an outstanding quantity is appended as a new row; ordered 10 with 4
    ''' received gives a row quantity of 6. Fully received lines are skipped, and existing rows are
    ''' kept. Serial numbers of each purchase line go into the row's Tag and the shared pool.
    ''' </summary>
    Private Sub BrowseSalesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrowseSalesToolStripMenuItem.Click
        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowCustomerWarning()
            Exit Sub
        End If
        Dim msf As New MultiSelectForm
        msf.WhereNo = CustomerMultiColumnComboBox.SelectedValue.ToString
        msf.BrowseType = MultiSelectForm.BrowseTypes.PurchaseInReceiving
        msf.Source = _SelectedShipping
        If msf.ShowDialog = DialogResult.OK Then
            _SelectedShipping.Clear()
            _SelectedShipping.AddRange(msf.CheckedObjects.ToArray)
            For i As Integer = 0 To _SelectedShipping.Count - 1
                Dim PONo As String = _SelectedShipping(i)
                Dim lsd As List(Of PurchaseDetail) = SQL.SelectTable(Of PurchaseDetail)(DbColumns.PurchaseNo & "='" & Replace(PONo, "'", "''") & "'", -1, "")

                For Each rpod As PurchaseDetail In lsd
                    Dim pod As PurchaseDetail = rpod
                    If pod.Qty - pod.QtyReceived = 0 Then
                        Continue For
                    End If
                    Dim newRowIndex As Integer = VDataGridView1.Rows.Add
                    Dim rid As DataGridViewRow = VDataGridView1.Rows(newRowIndex)

                    Dim prd As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, pod.ProductNo, "")
                    UpdateRow(newRowIndex, prd)

                    Dim po As Purchase = SQL.SelectObject(Of Purchase)(DbColumns.PurchaseNo, pod.PurchaseNo, "")
                    rid.Cells(SalesNoColumn.Index).Value = pod.PurchaseNo
                    rid.Cells(SalesDetailNoColumn.Index).Value = pod.PurchaseDetailNo
                    rid.Cells(WarehouseColumn.Index).Value = pod.WarehouseNo
                    rid.Cells(QtyColumn.Index).Value = pod.Qty - pod.QtyReceived
                    rid.Cells(UnitColumn.Index).Value = pod.UnitName.Trim

                    Dim lsSN As List(Of ProductSerialNumberInherit) = SQL.SelectSerialNumberByPIDetailNo(pod.PurchaseDetailNo)
                    rid.Cells(SerialNumberColumn.Index).Tag = lsSN
                    If lsSN IsNot Nothing Then
                        AllRowSN.AddRange(lsSN)
                    End If
                Next
            Next
        End If
        msf.Dispose()
    End Sub
    ''' <summary>
    ''' The combo is rebound with the browsed supplier before selecting it, so that the selected
    ''' value has a matching item.
    ''' </summary>
    Private Sub BrowseCustomerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseCustomerButton.Click
        Dim browse As New BrowseForm
        browse.BrowseType = BrowseForm.BrowseTypes.Supplier
        If browse.ShowDialog = Windows.Forms.DialogResult.OK Then
            RebindingSupplierComboBox(browse.SelectedObject, CustomerMultiColumnComboBox)
            CustomerMultiColumnComboBox.SelectedValue = CType(browse.SelectedObject, Supplier).SupplierNo
        End If
        browse.Dispose()
    End Sub

    Private Sub ShippingNoMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShippingNoMultiTypeTextBox.TextChanged

    End Sub
#End Region

End Class
