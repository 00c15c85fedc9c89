' Edits one shipping record, which is a header plus a grid of product lines that are often pulled
' from outstanding sales lines. Load fills the lookup lists and then branches on Status: it loads
' a saved shipping through LoadData, rebuilds a logged snapshot through LoadLogData, or generates
' a new ID. Typing an ID that already exists switches the form to Edit through FindData. Grid
' cells carry state in their Tags: the product ID cell holds the Product, and the serial-number
' cell holds either a serial list or a combination DataTable, which Save and Print read back. Save
' validates the form, builds the header, detail, serial and combination objects, and writes them
' with stored procedures, deleting the stored version first when editing. Status must be set
' before the form is shown, because Load reads it once.
Imports System.ComponentModel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Control
Imports DevExpress.XtraReports.UI

Public Class ShippingForm2
    ''' <summary>
    ''' Load and Save branch on these modes. None is the starting value: Load treats it like a new
    ''' entry, and Save does nothing while the form is in None or View.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' Raised only by the Status setter, and only when the value actually changes; the handler
    ''' below uses it to retitle the form.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    ''' <summary>
    ''' Backing field for Status. FindData and Save also read it directly, and Save's branches
    ''' depend on it being changed through Status partway through a save.
    ''' </summary>
    Dim _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set after a save-and-continue, so FormClosing still refreshes the shipping list when the
    ''' form is later closed with Cancel.
    ''' </summary>
    Dim _HasSaved As Boolean = False
    ''' <summary>
    ''' Read only in View mode, where its OldObject XML is deserialized into a snapshot to display.
    ''' </summary>
    Public Shadows Property EditedUserLog As UserLog
    ''' <summary>
    ''' The shipping loaded for editing. FindData, Save and Print also use the backing field
    ''' _EditedObject, and Save replaces it with a fresh clone from the database before deleting.
    ''' </summary>
    Public Shadows Property EditedObject As Shippings2
    ''' <summary>
    ''' Chosen once by AddPriviewFileName. Print uses its FileName unless a template menu item
    ''' passes a different name.
    ''' </summary>
    Dim DefaultShippingInvoice As InvoiceTemplate = Nothing
    ''' <summary>
    ''' Serials held by all grid rows together. The sales picker and LoadDetails fill it, and the
    ''' serial dialog receives it and rewrites it.
    ''' </summary>
    Private AllRowSN As New List(Of ProductSerialNumberInherit)
    Private remainingQty As Decimal
    ''' <summary>
    ''' Sales numbers currently picked. The list is handed to MultiSelectForm as its preselection,
    ''' replaced by whatever the user checks, and rebuilt by LoadDetails from the loaded lines.
    ''' </summary>
    Private _SelectedShipping As New List(Of String)
    ''' <summary>
    ''' True only while SplitButton2's drop-down is open; PreviewToolStripMenuItem_Click uses it to
    ''' choose between preview and print.
    ''' </summary>
    Private SplitExpand As Boolean = False

    ''' <summary>
    ''' Applies the theme colour to the buttons and sets the form's opacity from the percentage
    ''' setting; for example, a setting of 85 gives an Opacity of 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SplitButton1.BackColor = MainForm.ThemeColor
        Me.SplitButton2.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Public Property Status As StatusForm
        Get
            Status = _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _State is stored. A handler therefore receives the new mode
            ' in e, while Status still returns the old one during the handler.
            Dim RaiseEvent_ As Boolean = (value <> _State)
            If RaiseEvent_ Then RaiseEvent StatusFormChanged(Me, value)
            _State = value
        End Set
    End Property


#Region "PARENT FORM CONTROL"


    ''' <summary>
    ''' The form disposes itself once it has closed, so a closed instance cannot be shown again.
    ''' </summary>
    Private Sub ItemTransferInForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' FormClosing runs before FormClosed, so the list refresh happens while the form is still
    ''' alive.
    ''' </summary>
    Private Sub ItemTransferInForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            ' The shipping list is refreshed after a save closed the form with OK, or when
            ' shippings were saved earlier through save-and-continue, even if the form is then
            ' closed with Tutup.
            RefreshShipping2()
        End If
    End Sub

    Private Sub ShippingForm2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' SetStatusLoading and SetStatusReady bracket the whole load unless IsInitializing is set.
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' The validation checkbox is shown and usable only when the Shippings extra module is
        ' present.
        ValidateCheckBox.Visible = SQL.HasOtherModule(OtherModuleItemTypes.Shippings)
        ValidateCheckBox.Enabled = ValidateCheckBox.Visible

        ' The shipping date is locked whenever the EditShippingDate module is present.
        ShippingDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.EditShippingDate)
        ' Printing starts allowed. It is turned off when the save-and-print-only module is
        ' present, or when an already validated shipping is opened without the
        ' block-print-on-validate module.
        Dim CanPrint As Boolean = True
        If SQL.HasOtherModule(OtherModuleItemTypes.InvoiceFormSavePrintOnly) Then
            CanPrint = False
        End If
        ' The empty Then branch is the allowed case. CanPrint becomes False only when all three
        ' hold: EditedObject is set, the module is absent, and HasValidate is true. For example, a
        ' validated shipping opened without that module cannot be previewed or printed.
        If EditedObject Is Nothing OrElse SQL.HasOtherModule(OtherModuleItemTypes.InvoiceFormBlockPrintHasValidate) OrElse Not EditedObject.HasValidate Then
        Else
            CanPrint = False
        End If
        PreviewToolStripMenuItem.Enabled = CanPrint
        PrintToolStripMenuItem.Enabled = CanPrint

        ' A single query returns shipping types, shipments and warehouses in one mixed list, and
        ' OfType splits it into the three sources below.
        Dim DbData = SQL.SelectTable(Of ShippingType, Shipment, Warehouse)()
        Binding.BindShippingTypeToComboBox(ShippingTypeNoMultiColumnComboBox, DbData.OfType(Of ShippingType).ToList)
        Binding.BindShipmentToComboBox(ShipmentNoMultiColumnComboBox, DbData.OfType(Of Shipment).ToList)

        ' Warehouse cells hold WarehouseNo and show the name; Save stores the cell value as the
        ' line's WarehouseNo.
        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = DbData.OfType(Of Warehouse).ToList

        ' A Decimal value type lets Save's CDec and its comparison with zero work on typed values.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        ' Edit mode loads only when a caller has supplied EditedObject; otherwise the fields stay
        ' empty.
        If _State = StatusForm.Edit Then
            If Not EditedObject Is Nothing Then
                LoadData(EditedObject)
            End If
        ElseIf _State = StatusForm.View Then
            If Not EditedUserLog Is Nothing Then
                If EditedUserLog.OldObject IsNot Nothing Then
                    ' The logged XML is turned back into a mixed object list using ListType.
                    ' EditedObject is then cleared, so Print numbers the report from the text box
                    ' and not from a live record.
                    Dim loadObject = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(loadObject)
                End If
                EditedObject = Nothing
            End If
            ' A logged view cannot be saved, continued or printed from the split button.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        Else
            ' New entries, including the None state, get a freshly generated shipping ID.
            ShippingNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Shipping2, DbColumns.ShippingID, PrimaryColumns.StrShippingNo)
        End If
        ' Runs after the data is loaded, so the template menu is built once for each Load.
        AddPriviewFileName()
        If Not IsInitializing Then SetStatusReady()
    End Sub
    ''' <summary>
    ''' Picks the default shipping template: the one flagged IsDefault, otherwise the first one. It
    ''' adds a preview submenu only when there is more than one shipping template. Because the
    ''' default is always found when the list is non-empty, the condition reduces to a count above
    ''' one; for example, three templates give three menu items, and one template gives none.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim Templates = SQL.AllInvoiceTemplate
        If Not Templates Is Nothing AndAlso Templates.Count > 0 Then
            Dim ShippingInv = (From p In Templates Where p.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Shipping Select p).ToList
            If Not ShippingInv Is Nothing AndAlso ShippingInv.Count > 0 Then
                DefaultShippingInvoice = (From p In ShippingInv Where p.IsDefault Select p).FirstOrDefault
                If DefaultShippingInvoice Is Nothing Then DefaultShippingInvoice = ShippingInv(0)
                If Not (ShippingInv.Count <= 1 AndAlso Not DefaultShippingInvoice Is Nothing) Then
                    For Each tmp In ShippingInv
                        Dim tsItem As New ToolStripMenuItem(tmp.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        ' The item's Name carries the template's file name, which the click
                        ' handler passes to Print.
                        tsItem.Name = tmp.FileName
                        tsItem.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(tsItem)
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Previews the grid with the chosen template. The shipping number is left out, so Print takes
    ''' it from _EditedObject when one is loaded.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim tsItem = DirectCast(sender, ToolStripMenuItem)
        Print(True, , tsItem.Name)
    End Sub

    ''' <summary>
    ''' Looks the typed ID up in the database. In Edit mode it skips the lookup when the ID still
    ''' matches the loaded record, compared trimmed and case-insensitive. In View mode it skips
    ''' whenever a log is shown. A match switches the form to Edit and reloads everything; no match
    ''' leaves the form as it is.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.ShippingID.ToUpper.Trim = ShippingNoMultiTypeTextBox.Text.Trim.ToUpper Then Exit Sub
        ElseIf _State = StatusForm.View Then
            If Not EditedUserLog Is Nothing Then Exit Sub
        End If
        Dim pc = SQL.SelectObject(Of Shippings2)(DbColumns.ShippingID, ShippingNoMultiTypeTextBox.Text)
        If Not pc Is Nothing Then
            ' Status is set before EditedObject and LoadData, so the title already reads as an
            ' edit while the data loads.
            Status = StatusForm.Edit
            EditedObject = pc
            LoadData(pc)
        End If
    End Sub

    ''' <summary>
    ''' Sets the window title from the new mode; Edit and None both fall through to the last title.
    ''' </summary>
    Private Sub ItemTransferInForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Shipping [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Shipping [View]"
        Else
            Me.Text = "Shipping [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Character 13 is Enter, so pressing Enter in the ID box runs the lookup.
    ''' </summary>
    Private Sub TransferNoMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ShippingNoMultiTypeTextBox.KeyPress
        If e.KeyChar = Chr(13) Then
            FindData()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box runs the lookup too. After an Enter-triggered load the ID matches the loaded
    ''' record, so the second call exits at once.
    ''' </summary>
    Private Sub TransferNoMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles ShippingNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    ''' <summary>
    ''' Marks the close as a cancel; FormClosing still refreshes the list if an earlier
    ''' save-and-continue set _HasSaved.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the header and grid for the next entry after a save-and-continue. It generates a new
    ''' ID and leaves one blank row in the grid.
    ''' </summary>
    Private Sub ClearField()
        InfoLabel.Visible = False
        InfoLabel.Text = ""
        ShippingNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Shipping2, DbColumns.ShippingID, PrimaryColumns.StrShippingNo)
        ShippingDateTimePicker.Value = Now
        DriverNameMultiTypeTextBox.Clear()
        ShippingTypeNoMultiColumnComboBox.SelectedIndex = -1
        ShipmentNoMultiColumnComboBox.SelectedIndex = -1
        ShipDateDateTimePicker.Value = Now
        DescriptionMultiTypeTextBox.Text = ""
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()
        ShippingNoMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Fills a row's product cells from a DataRow, a DataRowView or a Product. Any other value,
    ''' including Nothing, clears the product cells and the unit list. Of the three preloaded lists,
    ''' only productunit is read; when it is Nothing, the units are queried for that product.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal productlist As List(Of Product), ByVal productdet As List(Of ProductDetail), ByVal productunit As List(Of ProductUnit))
        Dim objProduct As Product = Nothing
        If TypeOf obj Is DataRow Then
            objProduct = SQL.ConvertToObject(Of Product)(DirectCast(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            objProduct = SQL.ConvertToObject(Of Product)(DirectCast(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            objProduct = DirectCast(obj, Product)
        End If
        If Not objProduct Is Nothing Then
            Dim Dtr = VDataGridView1.Rows(RowIdx)
            ' Products under serial, expiry or combination control get a read-only quantity,
            ' because CellContentClick sets it from the serial or combination dialog.
            If objProduct.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                Dtr.Cells(QtyColumn.Index).ReadOnly = True
            Else
                Dtr.Cells(QtyColumn.Index).ReadOnly = False
            End If
            Dtr.Cells(ProductNoColumn.Index).Value = objProduct.ProductNo
            Dtr.Cells(ProductIDColumn.Index).Value = objProduct.ProductID
            ' The Product object rides in the ID cell's Tag, where Save, CellContentClick and the
            ' serial logic read it back.
            Dtr.Cells(ProductIDColumn.Index).Tag = objProduct
            Dtr.Cells(ProductNameColumn.Index).Value = objProduct.ProductName
            ' A product with a base unit gets a unit list that starts with that base unit at
            ' conversion 1, followed by its extra units. For example, a base unit of PCS with an
            ' extra unit of BOX gives PCS then BOX, with PCS selected.
            If objProduct.Unit.Trim <> "" Then
                Dim ListProductUnit As List(Of ProductUnit) = Nothing
                If Not productunit Is Nothing Then
                    ' ToList makes a new filtered list, so the Insert below does not alter the
                    ' caller's productunit list.
                    ListProductUnit = (From p In productunit Where p.ProductNo = objProduct.ProductNo Select p).ToList
                Else
                    ListProductUnit = SQL.SelectProductUnitByProductNo(objProduct.ProductNo)
                End If
                If Not ListProductUnit Is Nothing AndAlso ListProductUnit.Count > 0 Then
                    Dim DefaultUnit As New ProductUnit
                    DefaultUnit.ConvertionValue = 1
                    DefaultUnit.ProductNo = objProduct.ProductNo
                    DefaultUnit.UnitName = objProduct.Unit
                    ListProductUnit.Insert(0, DefaultUnit)

                    Dim UnitCell = CType(Dtr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                    UnitCell.DisplayMember = DbColumns.UnitName
                    UnitCell.ValueMember = DbColumns.UnitName
                    UnitCell.DataSource = ListProductUnit
                    UnitCell.Value = objProduct.Unit
                Else
                    ' With no extra units, the list holds a single blank entry and the cell keeps
                    ' whatever value it had.
                    Dim DefaultUnit As New ProductUnit
                    DefaultUnit.ConvertionValue = 1
                    DefaultUnit.ProductNo = objProduct.ProductNo
                    DefaultUnit.UnitName = ""
                    If ListProductUnit Is Nothing Then ListProductUnit = New List(Of ProductUnit)
                    ListProductUnit.Insert(0, DefaultUnit)

                    Dim UnitCell = CType(Dtr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                    UnitCell.DisplayMember = DbColumns.UnitName
                    UnitCell.ValueMember = DbColumns.UnitName
                    UnitCell.DataSource = ListProductUnit
                End If
            Else
                ' Products without a base unit get a locked unit cell whose only choice is blank.
                Dim UnitCell = CType(Dtr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                UnitCell.ReadOnly = True
                Dim Temp As New List(Of ProductUnit)
                Dim pu As New ProductUnit
                pu.ProductNo = objProduct.ProductNo
                pu.UnitName = ""
                pu.ConvertionValue = 1
                Temp.Add(pu)
                UnitCell.ValueMember = DbColumns.UnitName
                UnitCell.DisplayMember = DbColumns.UnitName
                UnitCell.DataSource = Temp
            End If
        Else
            ' Clearing order: the unit value is cleared before its data source is dropped, then
            ' cleared again once the source is gone.
            Dim Dtr = VDataGridView1.Rows(RowIdx)
            Dtr.Cells(ProductNoColumn.Index).Value = Nothing
            Dtr.Cells(ProductIDColumn.Index).Value = Nothing
            Dtr.Cells(ProductIDColumn.Index).Tag = Nothing
            Dtr.Cells(ProductNameColumn.Index).Value = Nothing
            Dim UnitCell = CType(Dtr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
            UnitCell.Value = Nothing
            UnitCell = CType(Dtr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
            UnitCell.DisplayMember = Nothing
            UnitCell.ValueMember = Nothing
            UnitCell.DataSource = Nothing
            UnitCell.Value = Nothing
        End If
    End Sub

    ''' <summary>
    ''' IsNext offers save-and-continue and IsPrint prints after a successful save. Any failed check
    ''' shows a warning and exits before anything is written.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Commits the cell that is being edited, so its value is seen by the row loop below.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        If Not _State = StatusForm.View AndAlso _State <> StatusForm.None Then
            With Me
                If ShippingNoMultiTypeTextBox.Text.Trim = "" Then
                    MessageBox.ShowShippingNoWarning()
                    .ShippingNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
                If DriverNameMultiTypeTextBox.Text.Trim = "" Then
                    MessageBox.ShowDriverWarning()
                    .DriverNameMultiTypeTextBox.Focus()
                    Exit Sub
                End If
                Dim sdh As New Shippings2

                ' In Add mode a taken ID can be swapped for a freshly generated one, or the save
                ' is cancelled. The internal ShippingNo is always generated anew, separately from
                ' the visible ID.
                If _State = StatusForm.Add Then
                    If SQL.CheckCode(DbTable.Shipping2, DbColumns.ShippingID, ShippingNoMultiTypeTextBox.Text) Then
                        If MessageBox.ShowIDHasBeenUsedContinuous = MsgBoxResult.Yes Then
                            ShippingNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Shipping2, DbColumns.ShippingID, PrimaryColumns.StrShippingNo)
                        Else
                            ShippingNoMultiTypeTextBox.Focus()
                            Exit Sub
                        End If
                    End If
                    sdh.ShippingNo = SQL.GenerateNo(DbTable.Shipping2, DbColumns.ShippingNo, PrimaryColumns.StrShippingNo, 10)
                ElseIf _State = StatusForm.Edit Then
                    ' In Edit mode the current record is re-read by ShippingNo. The clone becomes
                    ' _EditedObject, so the later delete works from database state, and sdh starts
                    ' from the stored record so that fields the form does not show carry over.
                    sdh.ShippingNo = _EditedObject.ShippingNo
                    Dim Customer = SQL.SelectObject(Of Shippings2)(DbColumns.ShippingNo, _EditedObject.ShippingNo)
                    If Not Customer Is Nothing Then
                        _EditedObject = CType(IxroRel.Objects.Reflection.Clone(Customer), Shippings2)
                        sdh = Customer
                    Else
                        ' If the record has disappeared, answering Yes switches to Add. The
                        ' creation fields are then set below and the record is inserted with the
                        ' old ShippingNo instead of replacing it.
                        If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                            Status = StatusForm.Add
                        Else
                            Exit Sub
                        End If
                    End If
                    ' A changed ID is refused when another shipping already uses it; an unchanged
                    ' ID passes without the check.
                    If Not _EditedObject.ShippingID.ToUpper = ShippingNoMultiTypeTextBox.Text.ToUpper AndAlso SQL.CheckCode(DbTable.Shipping2, DbColumns.ShippingID, ShippingNoMultiTypeTextBox.Text) Then
                        MessageBox.ShowIDHasBeenUsed()
                        .ShippingNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If

                ' Creator, creation time and branch are stamped only for new records, so edits
                ' keep the stored values.
                If _State = StatusForm.Add Then
                    sdh.CreatedBy = SQL.LoginUser.UserName
                    sdh.CreatedOn = Now()
                    If SQL.LoginUser.BranchNo.HasValue Then sdh.BranchNo = SQL.LoginUser.BranchNo.Value
                End If
                sdh.ShippingID = ShippingNoMultiTypeTextBox.Text
                ' An unchecked picker leaves the field untouched: unset for a new record, and the
                ' stored value when editing.
                If DepartureDateTimePicker.Checked Then
                    sdh.DepartureTime = DepartureDateTimePicker.Value
                End If
                If ArrivalDateTimePicker.Checked Then
                    sdh.ArrivalTime = ArrivalDateTimePicker.Value
                End If
                sdh.DriverName = DriverNameMultiTypeTextBox.Text
                sdh.ShippingDate = ShippingDateTimePicker.Value
                If Not ShippingTypeNoMultiColumnComboBox.SelectedValue Is Nothing Then
                    sdh.ShippingTypeNo = ShippingTypeNoMultiColumnComboBox.SelectedValue
                Else
                    sdh.ShippingTypeNo = Nothing
                End If
                If Not ShipmentNoMultiColumnComboBox.SelectedValue Is Nothing Then
                    sdh.ShipmentNo = ShipmentNoMultiColumnComboBox.SelectedValue
                Else
                    sdh.ShipmentNo = Nothing
                End If
                sdh.ShipDate = ShipDateDateTimePicker.Value
                sdh.Description = DescriptionMultiTypeTextBox.Text
                sdh.UpdateOn = Now()
                sdh.UpdateBy = SQL.LoginUser.UserName
                sdh.HasValidate = ValidateCheckBox.Checked
                ' The validator and time are restamped on every save while the box is checked, and
                ' cleared when it is not.
                If sdh.HasValidate Then
                    sdh.ValidateBy = SQL.LoginUser.UserName
                    sdh.ValidateOn = Now()
                Else
                    sdh.ValidateBy = Nothing
                    sdh.ValidateOn = Nothing
                End If

                Dim SerialNumbers As New List(Of ProductSerialNumberInherit)
                Dim ShippingDtls2 As New List(Of ShippingDetails2)
                Dim ShippingDtlCombinations2 As New List(Of ShippingDetailCombination)
                Dim i As Integer = 0
                ' Builds one detail per grid row that has a product. The new-entry row and rows
                ' without a product are skipped. A row with a missing, empty or non-positive
                ' quantity aborts the whole save.
                For Each Row As DataGridViewRow In VDataGridView1.Rows
                    With Row
                        Dim sd = New ShippingDetails2
                        If .IsNewRow Then
                            Continue For
                        Else
                            If .Cells(ProductNoColumn.Index).Value Is Nothing Then Continue For
                            If .Cells(QtyColumn.Index).Value Is Nothing Then
                                MessageBox.ShowQtyWarning()
                                Exit Sub
                            ElseIf .Cells(QtyColumn.Index).Value.ToString = "" Then
                                MessageBox.ShowQtyWarning()
                                Exit Sub
                            ElseIf CDec(.Cells(QtyColumn.Index).Value) <= 0 Then
                                MessageBox.ShowQtyNegativeWarning()
                                Exit Sub
                            End If
                            Dim _product = DirectCast(.Cells(ProductIDColumn.Index).Tag, Product)
                            ' Inventory products must name a warehouse; other product types store
                            ' an empty warehouse.
                            If _product.ProductTypeNo = EnumProductType.Inventory Then
                                If .Cells(WarehouseColumn.Index).Value Is Nothing Then
                                    MessageBox.ShowWarehouseWarning()
                                    Exit Sub
                                Else
                                    sd.WarehouseNo = .Cells(WarehouseColumn.Index).Value.ToString
                                End If
                            Else
                                sd.WarehouseNo = ""
                            End If

                            ' i counts only the rows that are kept, so detail numbers run without
                            ' gaps; for example, the third kept row gets the suffix -0003.
                            i += 1
                            sd.ShippingDetailNo = sdh.ShippingNo & "-" & i.ToString("0000")
                            sd.ShippingNo = sdh.ShippingNo
                            sd.ProductNo = .Cells(ProductNoColumn.Index).Value.ToString
                            If .Cells(ProductNameColumn.Index).Value Is Nothing Then
                                sd.ProductName = ""
                            ElseIf .Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                                sd.ProductName = ""
                            Else
                                sd.ProductName = .Cells(ProductNameColumn.Index).Value.ToString
                            End If
                            sd.Qty = .Cells(QtyColumn.Index).Value
                            Dim UnitCombo = DirectCast(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                            If UnitCombo.Value Is Nothing Then
                                sd.UnitName = ""
                            Else
                                sd.UnitName = UnitCombo.Value.ToString.Trim
                            End If

                            ' SalesDetailNo is copied only when the row carries a sales number;
                            ' rows typed in by hand leave both fields empty.
                            If .Cells(SalesNoColumn.Index).Value Is Nothing Then
                                sd.SalesNo = Nothing
                            ElseIf .Cells(SalesNoColumn.Index).Value.ToString.Trim = "" Then
                                sd.SalesNo = Nothing
                            Else
                                sd.SalesNo = .Cells(SalesNoColumn.Index).Value.ToString
                                sd.SalesDetailNo = .Cells(SalesDetailNoColumn.Index).Value.ToString
                            End If


                            ' A row whose serial cell has no Tag saves no serial or combination
                            ' records, whatever its control type.
                            If Not .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                If _product.ProductControlTypeNo = EnumProductControlType.Combination Then
                                    If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                        MessageBox.ShowCombinationCantNullWarning()
                                        Exit Sub
                                    End If
                                    ' Each row of the combination table becomes a combination
                                    ' record keyed to this detail, with its combination number and
                                    ' quantity.
                                    Dim dt As DataTable = .Cells(SerialNumberColumn.Index).Tag
                                    Dim dts = From dr In dt.AsEnumerable Select New ShippingDetailCombination With
                                               {
                                                    .ShippingDetailNo = sd.ShippingDetailNo,
                                                    .ShippingNo = sd.ShippingNo,
                                                    .CombinationNo = dr.Item(DbColumns.CombinationNo),
                                                    .Qty = dr.Item(DbColumns.Qty)
                                                    }
                                    ShippingDtlCombinations2.AddRange(dts)
                                ElseIf _product.ProductControlTypeNo = EnumProductControlType.SNControl Or _product.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                                    Dim SNList = CType(.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                                    If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                        MessageBox.ShowSNCantNullWarning()
                                        Exit Sub
                                    End If
                                    If SNList.Count = 0 Then
                                        MessageBox.ShowSNCantNullWarning()
                                        Exit Sub
                                    End If
                                    ' Serials are copied with this detail's number. RefNo falls
                                    ' back to the internal ShippingNo when it is blank.
                                    Dim SN = From x In SNList
                                             Select New ProductSerialNumberInherit With
                                             {
                                                .DetailNo = sd.ShippingDetailNo,
                                                .ExpiredDate = x.ExpiredDate,
                                                .ProductNo = x.ProductNo,
                                                .ProductSerialNumberID = x.ProductSerialNumberID,
                                                .ProductSerialNumberNo = x.ProductSerialNumberNo,
                                                .Qty = x.Qty,
                                                .RefNo = If(x.RefNo Is Nothing OrElse x.RefNo.Trim = "", sdh.ShippingNo, x.RefNo)
                                             }
                                    SerialNumbers.AddRange(SN.ToList)
                                End If
                            End If
                            ShippingDtls2.Add(sd)
                        End If
                    End With
                Next
                ' A grid with no usable row cannot be saved.
                If ShippingDtls2.Count = 0 Then
                    MessageBox.ShowShippingDetailWarning()
                    Exit Sub
                End If
                Dim result As Boolean = False
                Dim list As New List(Of Shippings2)
                ' A new record is saved with no log. An edit first deletes the old version,
                ' capturing a log, and then saves with that log; if the delete fails, result stays
                ' False and the save-failed message appears.
                If _State = StatusForm.Add Then
                    result = SQL.SaveShipping2WithSP(sdh, ShippingDtls2, SerialNumbers, ShippingDtlCombinations2, Nothing, True)
                Else
                    Dim log As XElement = Nothing
                    list.Add(_EditedObject)
                    If SQL.DeleteShipping2WithSP(list, log, False) Then result = SQL.SaveShipping2WithSP(sdh, ShippingDtls2, SerialNumbers, ShippingDtlCombinations2, log, False)
                End If
                If result Then
                    ' Prints with the new internal number; Print still prefers _EditedObject's
                    ' number when one is set.
                    If IsPrint Then Print(False, sdh.ShippingNo)
                    If IsNext Then
                        ' Answering Yes keeps the form open for a new entry and sets _HasSaved so
                        ' the list refreshes on close. Answering No closes the form with OK.
                        If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                            _HasSaved = True
                            Status = StatusForm.Add
                            EditedObject = Nothing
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
    ''' Adds grid rows for the open lines of the sales the user checks. Rows from sales that were
    ''' unchecked stay in the grid.
    ''' </summary>
    Private Sub BrowseSalesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrowseSalesToolStripMenuItem.Click
        Dim mult As New MultiSelectForm
        mult.BrowseType = MultiSelectForm.BrowseTypes.SalesInShipping2
        mult.Source = _SelectedShipping
        If mult.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _SelectedShipping.Clear()
            _SelectedShipping.AddRange(mult.CheckedObjects.ToArray)
            For i As Integer = 0 To _SelectedShipping.Count - 1
                Dim SalesNo As String = _SelectedShipping.Item(i)
                ' The stored procedure returns a mixed list of sales details, serials, products,
                ' units and product details for one sales number. The OfType queries below split
                ' it.
                Dim Detail As List(Of Object) = SQL.SelectLoadDetailUsingSP(EnumSelectStoreProcedure.GetSalesForShippingDetail, SalesNo)
                Dim Params As List(Of SalesDetail) = (From p In Detail.OfType(Of SalesDetail) Select p).ToList
                ' Combination rows for the whole sale are read with the sales number quote-doubled
                ' inside the filter.
                Dim dtParams = SQL.SelectInherit(EnumSelectInheritType.SalesDetailCombinationView, " WHERE " & DbTable.Sales & "." & DbColumns.SalesNo & "='" & If(SalesNo, "").Replace("'", "''") & "'", False)
                Dim ListSN As List(Of ProductSerialNumberInherit) = (From p In Detail.OfType(Of ProductSerialNumberInherit) Select p).ToList
                Dim ListProduct As List(Of Product) = (From p In Detail.OfType(Of Product) Select p).ToList
                Dim ListProductUnit As List(Of ProductUnit) = (From p In Detail.OfType(Of ProductUnit) Select p).ToList
                Dim ListProductDetail As List(Of ProductDetail) = (From p In Detail.OfType(Of ProductDetail) Select p).ToList
                For Each s As SalesDetail In Params
                    ' An exact zero remainder, or a sales line already in the grid, is skipped; a
                    ' negative remainder still adds a row, which Save then rejects because its qty
                    ' is not above zero.
                    If s.Qty - s.QtyShipped = 0 OrElse HasSalesDetailRow(s.SalesDetailNo) Then
                        Continue For
                    Else
                        ' The row is added first, so UpdateRow can fill it by index using the
                        ' preloaded unit list.
                        Dim RowIdx = VDataGridView1.Rows.Add
                        Dim DR = VDataGridView1.Rows(RowIdx)
                        Dim objProduct = SQL.SelectObject(Of Product)(DbColumns.ProductNo, s.ProductNo)
                        UpdateRow(RowIdx, objProduct, ListProduct, ListProductDetail, ListProductUnit)

                        Dim ObjSales = SQL.SelectObject(Of Sales)(DbColumns.SalesNo, s.SalesNo)
                        Dim ObjCustomer = SQL.SelectObject(Of Customer)(DbColumns.CustomerNo, ObjSales.CustomerNo)
                        DR.Cells(CustomerNoColumn.Index).Value = ObjCustomer.CustomerNo
                        DR.Cells(CustomerNameColumn.Index).Value = ObjCustomer.CustomerName
                        DR.Cells(SalesIDColumn.Index).Value = ObjSales.SalesID
                        DR.Cells(SalesNoColumn.Index).Value = s.SalesNo
                        DR.Cells(SalesDetailNoColumn.Index).Value = s.SalesDetailNo
                        DR.Cells(WarehouseColumn.Index).Value = s.WarehouseNo
                        ' The row quantity is what remains to ship; for example, 10 ordered with 4
                        ' already shipped gives 6.
                        DR.Cells(QtyColumn.Index).Value = s.Qty - s.QtyShipped
                        remainingQty = s.Qty - s.QtyShipped
                        Dim UnitCombo = DirectCast(DR.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                        Dim Source1 = CType(UnitCombo.DataSource, List(Of ProductUnit))
                        If Not Source1 Is Nothing Then
                            ' The sales unit is selected only when it appears in the row's unit
                            ' list; otherwise the base unit chosen by UpdateRow stays.
                            Dim pu = (From p In Source1 Where p.UnitName = s.UnitName.Trim Select p)
                            If Not (pu Is Nothing OrElse pu.Count <= 0) Then
                                DR.Cells(UnitColumn.Index).Value = s.UnitName.Trim
                            End If
                        End If

                        ' Serial-controlled rows take the serials recorded on that sales line, and
                        ' these are also added to AllRowSN.
                        If objProduct.ProductControlTypeNo = EnumProductControlType.ExpControl Or objProduct.ProductControlTypeNo = EnumProductControlType.SNControl Then
                            Dim FillSN = (From p In ListSN Where p.DetailNo = s.SalesDetailNo Select p).ToList
                            DR.Cells(SerialNumberColumn.Index).Tag = FillSN
                            If Not FillSN Is Nothing Then
                                AllRowSN.AddRange(FillSN)
                            End If
                        ElseIf objProduct.ProductControlTypeNo = EnumProductControlType.Combination Then
                            ' Combination rows take a copy of that sales line's rows from the
                            ' combination table.
                            Dim dtr = dtParams.Select(DbColumns.SalesDetailNo & "='" & s.SalesDetailNo & "'")
                            If dtr.Length > 0 Then
                                DR.Cells(SerialNumberColumn.Index).Tag = dtr.CopyToDataTable
                            End If
                            dtr = Nothing
                        End If
                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Linear scan by string comparison. It stops a sales line from being added twice when the
    ''' picker is used again.
    ''' </summary>
    Private Function HasSalesDetailRow(ByVal SalesDetailNo As String) As Boolean
        For Each Row As DataGridViewRow In VDataGridView1.Rows
            If Not Row.IsNewRow AndAlso Row.Cells(SalesDetailNoColumn.Index).Value IsNot Nothing AndAlso Row.Cells(SalesDetailNoColumn.Index).Value.ToString = SalesDetailNo Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Plain save: the form closes after success.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

    ''' <summary>
    ''' Save that offers to start the next entry after success.
    ''' </summary>
    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub

#End Region


#Region "DATAGRIDVIEW"

    ''' <summary>
    ''' Lets the user type into combo cells, with suggestions drawn from the cell's own items.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cb = CType(e.Control, DataGridViewComboBoxEditingControl)
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

    ''' <summary>
    ''' The button in the product ID cell opens a product browser. A confirmed choice fills the row
    ''' through UpdateRow, which accepts the DataRow, DataRowView or Product the browser returns.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim NewProduct As New BrowseForm()
            NewProduct.BrowseType = BrowseForm.BrowseTypes.AllProductIncludeGroup
            If NewProduct.ShowDialog = Windows.Forms.DialogResult.OK Then
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, NewProduct.SelectedObject, Nothing, Nothing, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            NewProduct.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation only when the ConfirmDeleteRow setting is on; answering No cancels the
    ''' delete.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning() = Microsoft.VisualBasic.MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A typed product ID is looked up in upper case. An empty cell leaves the row alone, and an ID
    ''' that is not found clears the row through UpdateRow.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(ProductIDColumn.Index).Value Is Nothing Then
                Exit Sub
            Else
                Dim objProduct = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper)
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, objProduct, Nothing, Nothing, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking the serial cell opens the dialog that matches the product's control type; products
    ''' under no control open nothing.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim obj = CType(VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag, Product)

            If Not obj Is Nothing Then
                ' Combination products edit the stored table, and the row quantity becomes the
                ' dialog's Total.
                If obj.ProductControlTypeNo = EnumProductControlType.Combination Then
                    Dim combination As New CombinationForms
                    combination.Product = obj
                    If Not VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            combination.dt = CType(VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, DataTable)
                        End If
                    End If
                    If combination.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = combination.dt
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = combination.Total
                    End If
                    combination.Dispose()
                ElseIf obj.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                    Dim sn As New SerialNumberForm
                    sn.Product = obj
                    sn.IsIn = False
                    If Not VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        If Not TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            sn.RowSN = CType(VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
                        End If
                    End If

                    ' n is AllRowSN without this row's current serials. After OK, the row's new
                    ' serials are added back; for example, A, B and C with this row holding B, and
                    ' the dialog returning D, gives A, C and D.
                    Dim n As List(Of ProductSerialNumberInherit) = AllRowSN.ToList
                    If Not sn.RowSN Is Nothing Then
                        n = (From Z In n Where Not sn.RowSN.Select(Function(p) p.ProductSerialNumberID).Contains(Z.ProductSerialNumberID) Select Z).ToList
                    End If
                    sn.AllRowSN = AllRowSN

                    If sn.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = sn.RowSN
                        ' The quantity is the sum of the chosen serials' Qty values.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = sn.RowSN.Sum(Function(x) x.Qty)
                        n.AddRange(sn.RowSN)
                        AllRowSN = n
                    End If
                    sn.Dispose()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one report row per grid line and opens the layout for preview or printing. The report
    ''' number is the given Shipping argument, overridden by _EditedObject's ShippingNo when one is
    ''' loaded.
    ''' </summary>
    Public Sub Print(isPreview As Boolean, Optional ByVal Shipping As String = Nothing, Optional ByVal InvoiceFileName As String = Nothing)
        Dim ReprintModule As OtherModuleItemTypes = OtherModuleItemTypes.DonotHaveReprintSales
        Dim CSP As New List(Of PrintShipping2AndReceiving2Invoice)
        Dim ReportPath As String
        Dim InvNo As String = ""
        If Not Shipping Is Nothing Then InvNo = Shipping
        If Not _EditedObject Is Nothing Then InvNo = _EditedObject.ShippingNo
        ' When the reprint-restriction module is present, a real print is refused once the stored
        ' shipping has been printed before; previews are not limited.
        If Not isPreview Then
            If SQL.HasOtherModule(ReprintModule) Then
                Dim ObjshippingSP = SQL.SelectObject(Of Shippings2)(DbColumns.ShippingNo, InvNo)
                If Not ObjshippingSP Is Nothing Then
                    If ObjshippingSP.TotalPrint > 0 Then
                        Call MessageBox.ShowDonotHaveReprintSalesAuthorize(ObjshippingSP.ShippingID)
                        Exit Sub
                    End If
                End If
            End If
        End If

        For Each dtr As DataGridViewRow In VDataGridView1.Rows
            If dtr.IsNewRow() Then
                Continue For
            Else
                Dim csp1 = New PrintShipping2AndReceiving2Invoice()
                ' A Nothing product cell leaves ProductNo at its default, while a blank one sets
                ' it to Nothing.
                If dtr.Cells(ProductNoColumn.Index).Value Is Nothing Then
                ElseIf dtr.Cells(ProductNoColumn.Index).Value.ToString.Trim = "" Then
                    csp1.ProductNo = Nothing
                Else
                    csp1.ProductNo = dtr.Cells(ProductNoColumn.Index).Value
                End If
                If dtr.Cells(ProductNameColumn.Index).Value Is Nothing Then
                    csp1.ProductName = ""
                ElseIf dtr.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    csp1.ProductName = ""
                Else
                    csp1.ProductName = dtr.Cells(ProductNameColumn.Index).Value.ToString
                End If
                If dtr.Cells(SalesIDColumn.Index).Value Is Nothing Then
                    csp1.FakturNo = Nothing
                ElseIf dtr.Cells(SalesIDColumn.Index).Value.ToString.Trim = "" Then
                    csp1.FakturNo = Nothing
                Else
                    csp1.FakturNo = dtr.Cells(SalesIDColumn.Index).Value
                End If
                If dtr.Cells(QtyColumn.Index).Value Is Nothing Then
                    csp1.Qty = 0
                Else
                    ' The quantity is printed as entered, keeping any fraction.
                    csp1.Qty = CDec(dtr.Cells(QtyColumn.Index).Value)
                End If
                If dtr.Cells(UnitColumn.Index).Value Is Nothing Then
                    csp1.Unit = ""
                ElseIf dtr.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    csp1.Unit = ""
                Else
                    csp1.Unit = dtr.Cells(UnitColumn.Index).Value.ToString
                End If
                If dtr.Cells(CustomerNameColumn.Index).Value Is Nothing Then
                    csp1.CustomerName = ""
                ElseIf dtr.Cells(CustomerNameColumn.Index).Value.ToString.Trim = "" Then
                    csp1.CustomerName = ""
                Else
                    csp1.CustomerName = dtr.Cells(CustomerNameColumn.Index).Value.ToString
                End If
                If dtr.Cells(WarehouseColumn.Index).Value Is Nothing Then
                    csp1.Warehouse = ""
                ElseIf dtr.Cells(WarehouseColumn.Index).Value.ToString.Trim = "" Then
                    csp1.Warehouse = ""
                Else
                    csp1.Warehouse = dtr.Cells(WarehouseColumn.Index).Value.ToString
                End If
                ' Only serial lists are printed, joined as IDs separated by three spaces;
                ' combination tables add nothing here.
                If TypeOf dtr.Cells(SerialNumberColumn.Index).Tag Is List(Of ProductSerialNumberInherit) Then
                    Dim serialnumbers As List(Of ProductSerialNumberInherit) = CType(dtr.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                    For Each sn As ProductSerialNumberInherit In serialnumbers
                        csp1.SerialNumber &= sn.ProductSerialNumberID & "   "
                    Next
                End If
                ' Header values are repeated on every report row, and unchecked pickers give empty
                ' dates.
                csp1.ShippingNo = ShippingNoMultiTypeTextBox.Text
                If ShippingDateTimePicker.Checked Then
                    csp1.ShippingDate = ShippingDateTimePicker.Value
                Else
                    csp1.ShippingDate = Nothing
                End If
                csp1.DriverName = DriverNameMultiTypeTextBox.Text
                csp1.FOB = ShippingTypeNoMultiColumnComboBox.Text
                csp1.ShipVia = ShipmentNoMultiColumnComboBox.Text
                If ShipDateDateTimePicker.Checked Then
                    csp1.ShipDate = ShipDateDateTimePicker.Value
                Else
                    csp1.ShipDate = Nothing
                End If
                If ArrivalDateTimePicker.Checked Then
                    csp1.ArriveTime = ArrivalDateTimePicker.Value
                Else
                    csp1.ArriveTime = Nothing
                End If
                If DepartureDateTimePicker.Checked Then
                    csp1.DepartTime = DepartureDateTimePicker.Value
                Else
                    csp1.DepartTime = Nothing
                End If

                csp1.Description = DescriptionMultiTypeTextBox.Text
                CSP.Add(csp1)
            End If
        Next
        Dim FileName As String = ""

        ' The menu item's file name overrides the default template. .repx is appended unless it
        ' already appears anywhere in the name, compared case-insensitively; for example, ShipA
        ' becomes ShipA.repx.
        If Not DefaultShippingInvoice Is Nothing Then FileName = DefaultShippingInvoice.FileName
        If Not InvoiceFileName Is Nothing Then FileName = InvoiceFileName
        If InStr(FileName, ".repx", vbTextCompare) <= 0 Then FileName = FileName & ".repx"
        ReportPath = MySettings.ReportFolder & "\" & FileName
        ' A missing layout file stops the action with a warning and nothing is shown.
        If Not My.Computer.FileSystem.FileExists(ReportPath) Then
            MessageBox.ShowReportNotFindWarning()
        Else
            Dim OpenInvoiceNo As String = ShippingNoMultiTypeTextBox.Text
            If Not _EditedObject Is Nothing Then OpenInvoiceNo = _EditedObject.ShippingNo
            ' Open report windows are matched by invoice type and number. A preview of a shipping
            ' that is already open brings that window forward instead of building a new one.
            Dim existingforms = From p In My.Application.OpenForms.OfType(Of ReportForm)() Where p.IsInvoice AndAlso p.InvoiceType = ReportForm.InvoiceTypes.Shipping2 AndAlso p.InvoiceNo = OpenInvoiceNo
            If existingforms.Count > 0 Then
                If isPreview Then
                    Dim TmpF = existingforms.ToList()(0)
                    MainForm.TabControl1.SelectForm(TmpF)
                Else
                    ' Printing always builds a fresh report, prints it and disposes the window.
                    Dim ReportForm As New ReportForm
                    ReportForm.InvoiceType = ReportForm.InvoiceTypes.Shipping2
                    ReportForm.IsInvoice = True
                    ReportForm.InvoiceNo = InvNo
                    ReportForm.ReportPath = ReportPath
                    Dim Rpt As New XtraReport
                    Rpt.LoadLayout(ReportForm.ReportPath)
                    Rpt.DataSource = CSP
                    ReportForm.DocumentViewer1.DocumentSource = Rpt
                    If isPreview Then
                        BISGlobalFunction.ShowForm(ReportForm)
                        BISGlobalFunction.SelectForm(ReportForm)
                    Else
                        ReportForm.PrintReport()
                        ReportForm.Dispose()
                    End If
                End If
            Else
                Dim ReportForm As New ReportForm
                ReportForm.InvoiceType = ReportForm.InvoiceTypes.Shipping2
                ReportForm.IsInvoice = True
                ReportForm.InvoiceNo = InvNo
                ReportForm.ReportPath = ReportPath
                Dim Rpt As New XtraReport
                Rpt.LoadLayout(ReportForm.ReportPath)
                Rpt.DataSource = CSP
                ReportForm.DocumentViewer1.DocumentSource = Rpt
                If isPreview Then
                    BISGlobalFunction.ShowForm(ReportForm)
                    BISGlobalFunction.SelectForm(ReportForm)
                Else
                    ReportForm.PrintReport()
                    ReportForm.Dispose()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' While the drop-down is open, the parent item previews with the default template, but only
    ''' when no template submenu exists; with a submenu, the submenu items preview instead. When the
    ''' drop-down is closed, the click prints.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True)
            End If
        Else
            Print(False)
        End If
    End Sub

    ''' <summary>
    ''' Cleared when the drop-down closes, so later clicks on the preview item print.
    ''' </summary>
    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)
    End Sub

    ''' <summary>
    ''' Saves, prints the saved shipping and then closes the form.
    ''' </summary>
    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        Save(False, True)
    End Sub

#End Region


    ''' <summary>
    ''' Shows a saved shipping with its lines, the customer and invoice of each line, and the
    ''' serials or combinations it carries. Save and Next follow the update right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As Shippings2)
        ' Save and Next are enabled only for users who hold the update right on this module.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Shipping2, ObjectTypes.Module)
        NextButton.Enabled = SaveButton.Enabled
        LoadHeader(obj)

        Dim shipNo As String = obj.ShippingNo
        ' Both queries pass the shipping number as a parameter, and the combination view is
        ' filtered to this shipping.
        Dim details As List(Of ShippingDetails2) = SQL.SelectTable(Of ShippingDetails2)(DbColumns.ShippingNo & "={0}", New Object() {shipNo})
        Dim dtcomb As DataTable = SQL.SelectInherit(EnumSelectInheritType.ShippingDetailCombinationView, " WHERE " & DbColumns.ShippingNo & "=@No", New List(Of System.Data.Common.DbParameter) From {New System.Data.SqlClient.SqlParameter("@No", shipNo)}, False)
        ' Serials for each line are read from the database by its detail number.
        LoadDetails(details, dtcomb, Function(d) SQL.SelectSerialNumberByShippingDetailNo(d.ShippingDetailNo))
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot. Nothing is shown if it holds no Shippings2.
    ''' </summary>
    Private Sub LoadLogData(ByVal AllObj As List(Of Object))
        ' An empty snapshot, or one without a header, leaves the form unchanged.
        If AllObj Is Nothing OrElse AllObj.Count = 0 Then Exit Sub
        Dim obj As Shippings2 = AllObj.OfType(Of Shippings2).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        LoadHeader(obj)

        ' The snapshot's serial rows take the serial's ID and product from the serial table.
        Dim snlog As List(Of ShippingSN) = AllObj.OfType(Of ShippingSN).ToList
        ' DefaultIfEmpty keeps at least one placeholder, so the IN list is never empty; for
        ' example, three serials give IN ({0},{1},{2}).
        Dim snNos As Object() = snlog.Select(Function(s) CObj(If(s.ProductSerialNumberNo, ""))).DefaultIfEmpty("").ToArray
        Dim serials As List(Of ProductSerialNumber) = SQL.SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo & " IN (" & String.Join(",", snNos.Select(Function(s, i) "{" & i & "}")) & ")", snNos)
        ' The join drops any logged serial whose number is no longer in the serial table. RefNo is
        ' set to the logged ShippingNo.
        Dim snlist As List(Of ProductSerialNumberInherit) = (From p In snlog
                                                             Join q In serials On p.ProductSerialNumberNo Equals q.ProductSerialNumberNo
                                                             Select New ProductSerialNumberInherit With {.DetailNo = p.ShippingDetailNo,
                                                                                                        .ProductNo = q.ProductNo,
                                                                                                        .ProductSerialNumberID = q.ProductSerialNumberID,
                                                                                                        .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                                                        .RefNo = p.ShippingNo,
                                                                                                        .Qty = p.Qty}).ToList
        ' The table is given the same columns as the combination view, because LoadDetails filters
        ' and copies it by ShippingDetailNo.
        Dim dtcomb As New DataTable
        dtcomb.Columns.Add(DbColumns.ShippingDetailNo)
        dtcomb.Columns.Add(DbColumns.ShippingNo)
        dtcomb.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
        dtcomb.Columns.Add(DbColumns.Qty, GetType(Decimal))
        For Each c In AllObj.OfType(Of ShippingDetailCombination)()
            dtcomb.Rows.Add(c.ShippingDetailNo, c.ShippingNo, c.CombinationNo, c.Qty)
        Next
        LoadDetails(AllObj.OfType(Of ShippingDetails2).ToList, dtcomb, Function(d) snlist.Where(Function(s) s.DetailNo = d.ShippingDetailNo).ToList)
    End Sub

    ''' <summary>
    ''' Fills the header fields from a record. Combos are set only when the stored value exists, so
    ''' an empty field keeps the current selection.
    ''' </summary>
    Private Sub LoadHeader(ByVal obj As Shippings2)
        InfoLabel.Visible = True
        ' The info label shows creation and last-edit stamps in two-digit-year form.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        ShippingNoMultiTypeTextBox.Text = obj.ShippingID
        ShippingDateTimePicker.Value = obj.ShippingDate
        DriverNameMultiTypeTextBox.Text = obj.DriverName
        If obj.ShippingTypeNo IsNot Nothing Then ShippingTypeNoMultiColumnComboBox.SelectedValue = obj.ShippingTypeNo
        If obj.ShipmentNo IsNot Nothing Then ShipmentNoMultiColumnComboBox.SelectedValue = obj.ShipmentNo
        ShipDateDateTimePicker.Value = obj.ShipDate
        ' Each time picker's check state shows whether the time was stored.
        DepartureDateTimePicker.Checked = obj.DepartureTime IsNot Nothing
        If obj.DepartureTime IsNot Nothing Then DepartureDateTimePicker.Value = obj.DepartureTime.Value
        ArrivalDateTimePicker.Checked = obj.ArrivalTime IsNot Nothing
        If obj.ArrivalTime IsNot Nothing Then ArrivalDateTimePicker.Value = obj.ArrivalTime.Value
        DescriptionMultiTypeTextBox.Text = obj.Description
        ValidateCheckBox.Checked = obj.HasValidate
    End Sub

    ''' <summary>
    ''' One grid row per line, as BrowseSalesToolStripMenuItem_Click builds them; the invoices
    ''' shown become the picker's selection.
    ''' </summary>
    Private Sub LoadDetails(ByVal details As List(Of ShippingDetails2), ByVal dtcomb As DataTable,
                            ByVal serialsOf As Func(Of ShippingDetails2, List(Of ProductSerialNumberInherit)))
        ' Clears the grid and both shared lists first, so loading never merges with an earlier
        ' shipping.
        VDataGridView1.Rows.Clear()
        AllRowSN.Clear()
        _SelectedShipping.Clear()
        For Each sd In details
            Dim d As ShippingDetails2 = sd
            Dim ridx As Integer = VDataGridView1.Rows.Add()
            Dim dr As DataGridViewRow = VDataGridView1.Rows(ridx)
            Dim p As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, d.ProductNo, "")
            ' UpdateRow sets the product's current name, and the stored line name below then
            ' overwrites it.
            UpdateRow(ridx, p, Nothing, Nothing, Nothing)
            ' The unit is set after UpdateRow has given the cell its list.
            dr.Cells(UnitColumn.Index).Value = If(d.UnitName, "").Trim
            dr.Cells(WarehouseColumn.Index).Value = d.WarehouseNo
            dr.Cells(QtyColumn.Index).Value = d.Qty
            dr.Cells(ProductNameColumn.Index).Value = d.ProductName
            dr.Cells(SalesNoColumn.Index).Value = d.SalesNo
            dr.Cells(SalesDetailNoColumn.Index).Value = d.SalesDetailNo
            ' Lines from sales rebuild the picker selection, each sales number once, and look up
            ' the invoice ID and customer for display.
            If d.SalesNo IsNot Nothing AndAlso d.SalesNo.Trim <> "" Then
                If Not _SelectedShipping.Contains(d.SalesNo) Then _SelectedShipping.Add(d.SalesNo)
                Dim s As Sales = SQL.SelectObject(Of Sales)(DbColumns.SalesNo, d.SalesNo)
                If s IsNot Nothing Then
                    dr.Cells(SalesIDColumn.Index).Value = s.SalesID
                    Dim c As Customer = SQL.SelectObject(Of Customer)(DbColumns.CustomerNo, s.CustomerNo)
                    If c IsNot Nothing Then
                        dr.Cells(CustomerNoColumn.Index).Value = c.CustomerNo
                        dr.Cells(CustomerNameColumn.Index).Value = c.CustomerName
                    End If
                End If
            End If
            ' A line whose product no longer exists keeps its stored values but gets no serials or
            ' combinations.
            If p Is Nothing Then Continue For
            If p.ProductControlTypeNo = EnumProductControlType.SNControl Or p.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                Dim sn As List(Of ProductSerialNumberInherit) = serialsOf(d)
                dr.Cells(SerialNumberColumn.Index).Tag = sn
                If sn IsNot Nothing Then AllRowSN.AddRange(sn)
            ElseIf p.ProductControlTypeNo = EnumProductControlType.Combination Then
                ' The detail number is quote-doubled in the filter; matching rows are copied into
                ' the cell's own table.
                Dim drc = dtcomb.Select(DbColumns.ShippingDetailNo & "='" & d.ShippingDetailNo.Replace("'", "''") & "'")
                If drc.Length > 0 Then dr.Cells(SerialNumberColumn.Index).Tag = drc.CopyToDataTable
            End If
        Next
    End Sub
End Class
