' Windows Forms dialog for entering, editing and viewing a transfer of stock out of one warehouse
' into another. Load picks the mode from Status: Add generates a new ID, Edit re-reads the stored
' transfer, and View rebuilds the screen from a user-log XML snapshot. Grid rows are filled by
' UpdateRow, and each package component is linked to its parent through ParentColumn; serial or
' combination choices are kept in the SerialNumberColumn cell's Tag. Save validates the header,
' converts parent rows and then child rows through ConvertRowToObject, and writes everything in
' one call. Print turns the grid into report rows for a .repx layout. Status, and EditedObject for
' Edit, must be set before the form loads.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports MT.WindowsUI

''' <summary>
''' Load, Save, FindData and the title handler all read the private _State, so the caller sets
''' Status (and EditedObject or EditedUserLog) before showing the form.
''' </summary>
Public Class ItemTransferOutForm
    ''' <summary>
    ''' Read only in View mode, where its OldObject XML is deserialized to rebuild the screen;
    ''' FindData never looks anything up while it is set in View.
    ''' </summary>
    Public Property EditedUserLog As UserLog
    ''' <summary>
    ''' In Edit its ItemTransferOutNo is used to reload the stored row. Save replaces it with a
    ''' clone of the database copy, which becomes the row deleted before re-saving, and
    ''' save-and-continue sets it to Nothing.
    ''' </summary>
    Public Property EditedObject As ItemTransferOut
    ''' <summary>
    ''' None is the starting value; Save does nothing in None or View, and the title handler shows
    ''' the edit caption for None.
    ''' </summary>
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' Applies the main form's theme colour to the action buttons and sets the form's opacity from
    ''' a percentage setting, so a setting of 80 gives an Opacity of 0.8.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        GetClipboardButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
    ''' <summary>
    ''' Raised by the Status setter only when the state actually changes, carrying the new state.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Private _State As StatusForm = StatusForm.None
    Public Property Status() As StatusForm
        Get
            Return Me._State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before the field is assigned, so a handler that read Status instead
            ' of e would still see the old state.
            If value <> Me._State Then RaiseEvent StatusFormChanged(Me, value)
            Me._State = value
        End Set
    End Property
    ''' <summary>
    ''' Chosen by AddPriviewFileName; Print uses its FileName unless the caller names another
    ''' template file.
    ''' </summary>
    Private DefaultItemTransferOutInvoice As InvoiceTemplate = Nothing
    ''' <summary>
    ''' Serial numbers held by every grid row together, so that SerialNumberForm can know which
    ''' serials are already taken elsewhere on the form; LoadDetails clears it and LoadDetail
    ''' refills it.
    ''' </summary>
    Private AllRowSN As New List(Of ProductSerialNumberInherit)
    ''' <summary>
    ''' Set after a save-and-continue, so that closing later with Cancel still refreshes the
    ''' transfer-in data.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Private Sub ItemTransferOutForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself once closed, so a caller must not reuse the instance after
        ' ShowDialog returns.
        Me.Dispose()
    End Sub
    Private Sub ItemTransferOutForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Transfer-in data is refreshed when the form closes with OK, or when a transfer was saved
        ' earlier with save and continue, even if CloseButton then closes with Cancel.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshItemTransferIn()
        End If
    End Sub
    Private Sub ItemTransferOutForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()

        SetFormIcon(Me)

        ' Entries returned by HasOtherModule act here as restrictions: a user holding the entry
        ' gets the date picker, or preview and print, disabled.
        TransferDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.ItemTransferAddDate, ObjectTypes.User)
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.InvoicePreview, ObjectTypes.User)
        ' Print follows the preview right, so the two menu items are always enabled or disabled
        ' together.
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        Binding.BindWarehouseToComboBox(FromWarehouseMultiColumnComboBox)
        Binding.BindWarehouseToComboBox(ToWarehouseMultiColumnComboBox)
        Binding.BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)
        ' The login user's branch is only a default for new transfers; LoadHeader later overwrites
        ' it when a loaded transfer has a branch.
        If Me._State = StatusForm.Add Then
            BranchMultiColumnComboBox.SelectedValue = SQL.LoginUser.BranchNo.Value
        End If
        ' Without the ChooseBranch entry the branch stays fixed at whatever was selected above or
        ' loaded.
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.ChooseBranch, ObjectTypes.User)

        ' Typing the column as Decimal makes edited quantities parse as numbers and display with
        ' the application's decimal format.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat

        Select Case _State

            Case StatusForm.Edit
                ' The passed object is only used for its number; the screen shows the current
                ' database row, and if that row no longer exists nothing is loaded.
                Dim storedTransfer As ItemTransferOut = SQL.SelectObject(Of ItemTransferOut)(DbColumns.ItemTransferOutNo, _EditedObject.ItemTransferOutNo, "")
                If storedTransfer IsNot Nothing Then
                    _EditedObject = storedTransfer
                    LoadData(storedTransfer)
                End If
            Case StatusForm.View
                If _EditedUserLog IsNot Nothing Then
                    If Not _EditedUserLog.OldObject Is Nothing Then
                        ' The logged XML is turned back into a list of objects of the header,
                        ' details, serials and combinations, which LoadLogData sorts out by type.
                        Dim loggedObjects As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                        LoadLogData(loggedObjects)
                    End If
                End If
                ' A logged snapshot is read-only, so saving, save-and-continue and the print split
                ' button are all switched off.
                SaveButton.Enabled = False
                NextButton.Enabled = SaveButton.Enabled
                SplitButton2.Enabled = False
            Case Else
                ' Add (and None) start with a freshly generated display ID.
                TransferNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.ItemTransferOut, DbColumns.ItemTransferOutID, PrimaryColumns.StrItemTransferOutNo)
        End Select
        'For Preview invoice report
        Call AddPriviewFileName()
        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' Picks the default transfer-out invoice template and, when more than one template exists,
    ''' adds one preview sub-item per template. With a single template the dropdown stays empty and
    ''' a preview click uses it directly.
    ''' </summary>
    Private Sub AddPriviewFileName()
#Region "Count Sales Invoice"
        If SQL.AllInvoiceTemplate IsNot Nothing AndAlso SQL.AllInvoiceTemplate.Count > 0 Then
            Dim AllItemTransferOutInvoice As List(Of InvoiceTemplate) = (From p In SQL.AllInvoiceTemplate Where p.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.ItemTransferOut Select p).ToList
            If AllItemTransferOutInvoice IsNot Nothing AndAlso AllItemTransferOutInvoice.Count > 0 Then
                DefaultItemTransferOutInvoice = (From p In AllItemTransferOutInvoice Where p.IsDefault Select p).FirstOrDefault
                ' When no template is flagged default, the first one in the list is used.
                If DefaultItemTransferOutInvoice Is Nothing Then DefaultItemTransferOutInvoice = AllItemTransferOutInvoice(0)
                If AllItemTransferOutInvoice.Count > 1 OrElse DefaultItemTransferOutInvoice Is Nothing Then
                    For Each p In AllItemTransferOutInvoice
                        ' Each item keeps the template's file name in Name, which
                        ' PreviewPurchaseFileNameClick hands to Print as the report file.
                        Dim tmp As New ToolStripMenuItem(p.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        tmp.Name = p.FileName
                        tmp.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(tmp)
                    Next
                End If
            End If
        End If
#End Region
    End Sub

    Private Sub PreviewPurchaseFileNameClick(sender As Object, e As EventArgs)
        Dim Tmp As ToolStripMenuItem = sender
        Print(True, InvoiceFileName:=Tmp.Name)
    End Sub

    ''' <summary>
    ''' Adds one grid row for a saved detail line and returns it. The product comes from ProductList
    ''' when given, otherwise from a per-line database query. Saved unit and quantities then
    ''' overwrite what UpdateRow set. Serial and serial-with-expiry lines get their serials from
    ''' snlist, matched by DetailNo. Combination lines get their rows from dtcomb. If the product is
    ''' not found, the row is left blank and returned, so Save skips it.
    ''' </summary>
    Private Function LoadDetail(ByVal sd As ItemTransferOutDetail, ByVal IsParent As Boolean, dtcomb As DataTable, snlist As List(Of ProductSerialNumberInherit), vouclist As List(Of VoucherInherit), ProductList As List(Of Product)) As DataGridViewRow
        Dim RowIdx As Integer = VDataGridView1.Rows.Add
        Dim Row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        Dim RowDetail As ItemTransferOutDetail = sd
        Dim myproduct As Product = Nothing
        If ProductList Is Nothing Then
            myproduct = SQL.SelectObject(Of Product)(DbColumns.ProductNo, RowDetail.ProductNo, "")
        Else
            myproduct = (From p In ProductList Where p.ProductNo = RowDetail.ProductNo Select p).FirstOrDefault
        End If
        ' A row with no product keeps no ProductNo, so ConvertRowToObject will pass over it.
        If myproduct Is Nothing Then Return Row
        If Not IsParent Then
            SetRowVisibility(myproduct, Row)
        End If
        ' AddDetail False keeps UpdateRow from expanding package components again, since the saved
        ' child details supply them; UpdateRow also clears ParentColumn, which SetReadonly
        ' restores for children.
        UpdateRow(RowIdx, myproduct, False)

        ' The unit is set after UpdateRow has bound the combo's unit list, so the saved name can
        ' match an entry there.
        Row.Cells(UnitColumn.Index).Value = RowDetail.UnitName
        Row.Cells(QtyReceiveColumn.Index).Value = RowDetail.QtyReceived
        Row.Cells(QtyColumn.Index).Value = RowDetail.Qty
        If myproduct.ProductControlTypeNo = EnumProductControlType.Serial Or myproduct.ProductControlTypeNo = EnumProductControlType.SerialExpDate Then
            Dim sn As List(Of ProductSerialNumberInherit) = (From p In snlist Where p.DetailNo = RowDetail.ItemTransferOutDetailNo Select p).ToList
            ' Serial rows keep a List of ProductSerialNumberInherit in the Tag; combination rows
            ' keep a DataTable instead, and later code tells them apart by type.
            Row.Cells(SerialNumberColumn.Index).Tag = sn
            If sn IsNot Nothing Then AllRowSN.AddRange(sn)
        ElseIf myproduct.ProductControlTypeNo = EnumProductControlType.Jasa Then
        ElseIf myproduct.ProductControlTypeNo = EnumProductControlType.Combination Then

            ' A DataTable.Select filter of the form column='detail number' picks this line's
            ' combination rows; the length check matters because CopyToDataTable throws when given
            ' no rows.
            Dim dt As DataRow() = dtcomb.Select(DbColumns.ItemTransferOutDetailNo & "='" & RowDetail.ItemTransferOutDetailNo & "'")
            If dt.Length > 0 Then
                Row.Cells(SerialNumberColumn.Index).Tag = dt.CopyToDataTable
            End If
            dt = Nothing
        End If
        Return Row
    End Function

    ''' <summary>
    ''' Turns a loaded row into a locked component of MasterRow. The ParentColumn cell holds the
    ''' parent row object itself, which ConvertRowToObject, UpdateChildRow and DeleteChildRow
    ''' compare by reference. The right-aligned ID marks the row visually as a component, and the
    ''' matching ProductDetail lets the quantity follow the parent's.
    ''' </summary>
    Private Sub SetReadonly(ByVal row As DataGridViewRow, ByVal MasterRow As DataGridViewRow, ByVal detailGrp As List(Of ProductDetail))
        row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(ParentColumn.Index).Value = MasterRow

        row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(QtyColumn.Index).ReadOnly = True
        row.Cells(UnitColumn.Index).ReadOnly = True
        row.Cells(QtyColumn.Index).ReadOnly = True
        row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The component definition is found by the row's ProductNo among the parent product's
        ' ProductDetail entries; the first match is used.
        Dim ChildProduct = From b In detailGrp Where b.ItemNo = row.Cells(ProductNoColumn.Index).Value.ToString Select b
        If ChildProduct.Count > 0 Then
            row.Cells(ProductDetailColumn.Index).Value = ChildProduct.ToList(0)
        End If

    End Sub
    ''' <summary>
    ''' Resets the screen for a new entry after save-and-continue: a new ID, the current time, no
    ''' warehouses, and one empty row ready for input.
    ''' </summary>
    Private Sub ClearField()
        InfoLabel.Visible = False
        InfoLabel.Text = ""
        QtyReceiveColumn.Visible = False
        TransferNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.ItemTransferOut, DbColumns.ItemTransferOutID, PrimaryColumns.StrItemTransferOutNo)
        TransferDateTimePicker.Value = Now()
        FromWarehouseMultiColumnComboBox.SelectedIndex = -1
        ToWarehouseMultiColumnComboBox.SelectedIndex = -1
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()
        TransferNoMultiTypeTextBox.Focus()
    End Sub
    ''' <summary>
    ''' Validates the given rows and appends one detail per usable row to OrderListObjek, adding
    ''' serial and combination lines to AllSN and AllComb. Rows with no product are skipped. The
    ''' first row with a missing or non-positive quantity shows a warning and returns False; Save
    ''' then abandons the lists. The counter i is ByRef so that both passes share one numbering.
    ''' </summary>
    Private Function ConvertRowToObject(parentrows() As DataGridViewRow, NewTO As ItemTransferOut, ByRef OrderListObjek As List(Of ItemTransferOutDetail), ByRef i As Integer, ByRef AllSN As List(Of ProductSerialNumberInherit), AllComb As List(Of ItemTransferOutDetailCombination)) As Boolean
        For Each row In parentrows
            Dim RowTODetail As New ItemTransferOutDetail
            If row.IsNewRow Then Continue For
            If row.Cells(ProductNoColumn.Index).Value Is Nothing Then
                Continue For
            End If
            If row.Cells(QtyColumn.Index).Value Is Nothing Then
                Call ShowQtyWarning()
                Return False
            End If
            If row.Cells(QtyColumn.Index).Value.ToString = "" Then
                Call ShowQtyWarning()
                Return False
            End If
            ' Zero is rejected as firmly as a negative quantity.
            If CDec(row.Cells(QtyColumn.Index).Value) <= 0 Then
                Call ShowQtyNegativeWarning()
                Return False
            End If
            'TAMBAH QTY JIN=========================
            Dim QtyRecv As Decimal = 0
            If row.Cells(QtyReceiveColumn.Index).Value IsNot Nothing AndAlso row.Cells(QtyReceiveColumn.Index).Value.ToString.Trim <> "" Then
                QtyRecv = CDec(row.Cells(QtyReceiveColumn.Index).Value)
            End If
            ' The counter only moves for rows that passed every check, so skipped rows leave no
            ' gaps in the numbering.
            i += 1
            With RowTODetail
                ' Detail numbers are the transfer number plus a dash and a four-digit counter, so
                ' the third accepted row gets the transfer number followed by -0003.
                .ItemTransferOutDetailNo = NewTO.ItemTransferOutNo & "-" & i.ToString("0000")
                ' The number is written back into the grid so that child rows in the second pass
                ' can read their parent's detail number.
                row.Cells(DetailNoColumn.Index).Value = .ItemTransferOutDetailNo
                .ItemTransferOutNo = NewTO.ItemTransferOutNo
                .ProductNo = row.Cells(ProductNoColumn.Index).Value.ToString
                .Qty = CDec(row.Cells(QtyColumn.Index).Value)
                If row.Cells(ParentColumn.Index).Value IsNot Nothing Then
                    ' The parent is looked up by object reference among the current rows; if that
                    ' row has been removed from the grid there is no match and the parent number
                    ' stays unset.
                    Dim Pr = From p As DataGridViewRow In VDataGridView1.Rows Where p Is row.Cells(ParentColumn.Index).Value Select p

                    If Pr.Count > 0 Then
                        .ParentItemTransferOutDetailNo = Pr.ElementAtOrDefault(0).Cells(DetailNoColumn.Index).Value.ToString
                    End If
                End If
                ' A unit combo with no value is stored as an empty unit name.
                Dim unitCell As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
                If unitCell.Value Is Nothing Then
                    .UnitName = ""
                Else
                    .UnitName = unitCell.Value.ToString
                End If

                ' UpdateRow keeps the Product object in the ID cell's Tag, so the control type is
                ' known without another query.
                Dim rowProduct As Product = row.Cells(ProductIDColumn.Index).Tag
                If row.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                    If rowProduct.ProductControlTypeNo = EnumProductControlType.Combination Then
                        If row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                            Call ShowCombinationCantNullWarning()
                            Return False
                        End If
                        Dim dtcomb As DataTable = row.Cells(SerialNumberColumn.Index).Tag
                        ' Each row of the combination table becomes one combination line tied to
                        ' this detail, with a DBNull quantity stored as 0.
                        Dim comb = (From p As DataRow In dtcomb.AsEnumerable
                                    Select New ItemTransferOutDetailCombination With {
                                        .ItemTransferOutDetailNo = RowTODetail.ItemTransferOutDetailNo,
                                        .ItemTransferOutNo = RowTODetail.ItemTransferOutNo,
                                        .CombinationNo = p(DbColumns.CombinationNo),
                                         .Qty = IIf(IsDBNull(p(DbColumns.Qty)), 0, p(DbColumns.Qty))
                                        })
                        AllComb.AddRange(comb)
                    ElseIf rowProduct.ProductControlTypeNo <> EnumProductControlType.NonSerial Then
                        Dim rowlis As List(Of ProductSerialNumberInherit) = row.Cells(SerialNumberColumn.Index).Tag
                        If row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then

                            Call ShowSNCantNullWarning()
                            Return False
                        End If
                        If rowlis.Count = 0 Then
                            Call ShowSNCantNullWarning()
                            Return False
                        End If
                        ' Serials are copied into new objects tied to this detail number, so the
                        ' lists held in the grid Tags are left unchanged; a serial without a RefNo
                        ' takes the transfer number as its reference.
                        Dim transferSerials = (From p In rowlis Select New ProductSerialNumberInherit With {
                                   .DetailNo = RowTODetail.ItemTransferOutDetailNo,
                                   .ExpiredDate = p.ExpiredDate,
                                   .ProductNo = p.ProductNo,
                                   .ProductSerialNumberID = p.ProductSerialNumberID,
                                   .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                   .Qty = p.Qty,
                                   .RefNo = If(p.RefNo IsNot Nothing AndAlso p.RefNo.Trim <> "", p.RefNo, NewTO.ItemTransferOutNo)
                               })
                        AllSN.AddRange(transferSerials.ToList)
                    End If
                End If
            End With
            OrderListObjek.Add(RowTODetail)

        Next
        Return True
    End Function

    ''' <summary>
    ''' Sets the window title from the new state; every state other than Add and View, None
    ''' included, gets the third caption.
    ''' </summary>
    Private Sub ItemTransferOutForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Transfer Out Barang [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Transfer Out Barang [View]"
        Else
            Me.Text = "Transfer Out Barang [Ubah]"
        End If
    End Sub
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Closing with Cancel still triggers the transfer-in refresh in FormClosing when an
        ' earlier save-and-continue has happened.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' A plain save closes the form with OK afterwards, unless validation or saving fails.
        Call Save(False, False)
    End Sub
    ''' <summary>
    ''' Appends a row and fills it from a DataRow, DataRowView or Product.
    ''' </summary>
    Private Sub AddedToRow(ByVal obj As Object)
        Dim i As Integer = VDataGridView1.Rows.Add
        UpdateRow(i, obj)
    End Sub
    ''' <summary>
    ''' Fills a row from a DataRow, DataRowView or Product; any other value, Nothing included,
    ''' empties the row instead. Quantity is editable only for NonSerial products, because serial
    ''' and combination quantities come from their dialogs. The unit combo is bound to the product's
    ''' units. A package product, when AddDetail is True, appends one locked child row per component
    ''' after the existing rows and sets its own quantity to 1.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, Optional AddDetail As Boolean = True)
        Dim myproduct As Product = Nothing
        If TypeOf obj Is DataRow Then
            myproduct = SQL.ConvertToObject(Of Product)(obj)
        ElseIf TypeOf obj Is DataRowView Then
            myproduct = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            myproduct = CType(obj, Product)
        End If
        If myproduct Is Nothing = False Then
            With VDataGridView1.Rows(RowIdx)
                '''qty 
                If myproduct.ProductControlTypeNo <> EnumProductControlType.NonSerial Then
                    .Cells(QtyColumn.Index).ReadOnly = True
                Else
                    .Cells(QtyColumn.Index).ReadOnly = False
                End If
                ' Combination
                If myproduct.ProductTypeNo = EnumProductType.Paket Then
                    .Cells(ProductIDColumn.Index).ReadOnly = True
                End If
                .Cells(ProductNoColumn.Index).Value = myproduct.ProductNo
                .Cells(ProductIDColumn.Index).Value = myproduct.ProductID
                .Cells(ProductIDColumn.Index).Tag = myproduct
                .Cells(ProductNameColumn.Index).Value = myproduct.ProductName
                ' Filling a row always makes it top-level; callers that build children link them
                ' to their parent afterwards.
                .Cells(ParentColumn.Index).Value = Nothing
                .Cells(ProductDetailColumn.Index).Value = Nothing
                .Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.NotSet
                ' The product's base unit is inserted first with conversion 1, ahead of its stored
                ' extra units, and becomes the selected value; a product with two extra units
                ' therefore offers three choices.
                If myproduct.Unit.Trim <> "" Then
                    Dim units = SQL.SelectProductUnitByProductNo(myproduct.ProductNo, "")
                    Dim u As New ProductUnit
                    u.ConvertionValue = 1
                    u.ProductNo = myproduct.ProductNo
                    u.UnitName = myproduct.Unit

                    units.Insert(0, u)

                    Dim unitCell As DataGridViewComboBoxCell = .Cells(UnitColumn.Index)
                    unitCell.DisplayMember = DbColumns.UnitName
                    unitCell.ValueMember = DbColumns.UnitName
                    unitCell.DataSource = units
                    unitCell.Value = myproduct.Unit

                Else
                    ' A product without a base unit gets a single placeholder entry of three
                    ' spaces, so the combo is still bound; the cell is locked with no value, and
                    ' Print turns a blank unit into an empty string.
                    Dim unitCell As DataGridViewComboBoxCell = .Cells(UnitColumn.Index)
                    unitCell.Value = Nothing
                    unitCell.ReadOnly = True
                    Dim units As New List(Of ProductUnit)
                    Dim placeholderUnit As New ProductUnit
                    placeholderUnit.ProductNo = myproduct.ProductNo
                    placeholderUnit.UnitName = Space(3)
                    placeholderUnit.ConvertionValue = 1
                    units.Add(placeholderUnit)
                    unitCell.ValueMember = DbColumns.UnitName
                    unitCell.DisplayMember = DbColumns.UnitName
                    unitCell.DataSource = units
                End If
                If myproduct.ProductTypeNo = EnumProductType.Paket Then
                    If AddDetail Then
                        Dim prodetL = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "='" & myproduct.ProductNo & "'", -1, "")
                        For Each pro In prodetL
                            Dim i As Integer = VDataGridView1.Rows.Add
                            Dim Da = VDataGridView1.Rows(i)
                            Da.Cells(ProductIDColumn.Index).ReadOnly = True
                            Da.Cells(QtyColumn.Index).ReadOnly = True
                            Da.Cells(UnitColumn.Index).ReadOnly = True
                            ' Each component goes through UpdateRow itself, so a component that is
                            ' also a package expands its own components further down the grid.
                            Me.UpdateRow(i, SQL.SelectObject(Of Product)(DbColumns.ProductNo, pro.ItemNo, ""))
                            Da.Cells(QtyColumn.Index).Value = pro.Qty
                            Da.Cells(QtyColumn.Index).ReadOnly = True
                            ' The link is the parent row object, not its index, so it stays valid
                            ' when rows are added or removed.
                            Da.Cells(ParentColumn.Index).Value = VDataGridView1.Rows(RowIdx)
                            Da.Cells(ProductDetailColumn.Index).Value = pro
                            Da.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            SetRowVisibility(myproduct, Da)

                        Next
                        ' With the parent at 1, each child's quantity equals its component
                        ' quantity, which is the same result UpdateChildRow's formula gives for a
                        ' quantity of 1.
                        .Cells(QtyColumn.Index).Value = 1
                    End If
                End If
            End With
        Else
            ' Clearing also unbinds the unit combo, so no units from the previous product stay
            ' selectable.
            With VDataGridView1.Rows(RowIdx)
                .Cells(ProductNoColumn.Index).Value = Nothing
                .Cells(ProductIDColumn.Index).Value = Nothing
                .Cells(ProductIDColumn.Index).Tag = Nothing
                .Cells(ProductNameColumn.Index).Value = Nothing
                .Cells(ParentColumn.Index).Value = Nothing
                .Cells(ProductDetailColumn.Index).Value = Nothing
                .Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.NotSet
                Dim unitCell As DataGridViewComboBoxCell = .Cells(UnitColumn.Index)
                unitCell.Value = Nothing
                unitCell = .Cells(UnitColumn.Index)
                unitCell.DisplayMember = vbNullString
                unitCell.ValueMember = vbNullString
                unitCell.DataSource = Nothing
                unitCell.Value = Nothing

            End With
        End If
    End Sub

    Private Sub VDataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            Return
        ElseIf e.ColumnIndex = UnitColumn.Index Then

        End If
    End Sub

    ''' <summary>
    ''' Switches the grid's combo editor to a typeable drop-down whose suggestions come from its own
    ''' list items, so a unit can be typed instead of picked.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cd As DataGridViewComboBoxEditingControl = e.Control

            'Once we have a reference to the control, we can assign DropDownStyle.
            cd.DropDownStyle = ComboBoxStyle.DropDown

            'We need a suggest because of the switch on the DropDownStyle property.
            cd.DropDownStyle = ComboBoxStyle.DropDown
            cd.AutoCompleteMode = AutoCompleteMode.Suggest


            'Now we add an AutoCompleteSource.
            cd.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub
    ''' <summary>
    ''' The ID cell's button opens the product browser. IsTextButtonClicked is raised around EndEdit
    ''' so the CellEndEdit handler skips its typed-ID handling, and the row is then filled from the
    ''' chosen object. A dialog closed without OK leaves the row unchanged.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(ByVal sender As Object, ByVal e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim Brs As New BrowseForm
            Brs.BrowseType = BrowseForm.BrowseTypes.AllProductIncludeGroup
            If Brs.ShowDialog = Windows.Forms.DialogResult.OK Then
                IsTextButtonClicked = True
                VDataGridView1.EndEdit()
                IsTextButtonClicked = False
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, Brs.SelectedObject)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            ' The browser is disposed whether or not a product was chosen.
            Brs.Dispose()
        ElseIf e.ColumnIndex = SerialNumberColumn.Index Then
        End If
    End Sub
    ''' <summary>
    ''' Only asks for confirmation when the setting requires it; answering No cancels the deletion.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If ShowUserDeletingRowWarning() = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes every row whose ParentColumn holds the given row. The index is not advanced after a
    ''' removal because the next row moves into the same slot. For rows P, C1, C2, X with P given:
    ''' C1 and C2 are both removed at index 1, X stays, and the loop ends once the index passes the
    ''' last row.
    ''' </summary>
    Private Sub DeleteChildRow(re As DataGridViewRow)
        Dim row As DataGridViewRow = re
        Dim idx As Integer = 0
        While True
            If idx > VDataGridView1.Rows.Count - 1 Then Return
            Dim ChildList = VDataGridView1.Rows(idx)
            If ChildList Is row Then
                idx += 1
            ElseIf ChildList.Cells(ParentColumn.Index).Value Is row Then
                VDataGridView1.Rows.Remove(ChildList)
            Else
                idx += 1
            End If
        End While
    End Sub
    ''' <summary>
    ''' Recomputes each child's quantity as its component quantity times the parent's quantity, so a
    ''' component of 2 under a parent quantity of 3 becomes 6. Children without a ProductDetail keep
    ''' their quantity.
    ''' </summary>
    Private Sub UpdateChildRow(RowIdx As Integer)
        Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        For Each ro As DataGridViewRow In VDataGridView1.Rows
            If ro Is row Then
                Continue For
            End If
            If ro.Cells(ParentColumn.Index).Value Is row Then
                If ro.Cells(ProductDetailColumn.Index).Value IsNot Nothing Then
                    Dim proddet As ProductDetail = ro.Cells(ProductDetailColumn.Index).Value
                    ro.Cells(QtyColumn.Index).Value = proddet.Qty * CDec(row.Cells(QtyColumn.Index).Value)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs after a cell edit: a finished quantity edit updates the component rows, and the
    ''' typed-ID branch clears the flag that the browse button raised.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                Return
            End If
            If Not IsTextButtonClicked Then
                Dim myproduct As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                VDataGridView1.NotifyCurrentCellDirty(True)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            ' Reset on every ID edit so the next typed ID is handled normally.
            IsTextButtonClicked = False
        ElseIf e.ColumnIndex = UnitColumn.Index Then


            Return
        ElseIf e.ColumnIndex = QtyColumn.Index Then
            UpdateChildRow(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Clicking the serial cell opens the dialog that matches the row's product. A combination
    ''' product opens the combination editor with the row's current DataTable; a serial product
    ''' opens the serial picker with the row's current list. On OK the row's Tag and quantity are
    ''' replaced. Rows without a product, or with a NonSerial product, do nothing.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim RowProduct As Product = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag
            If RowProduct IsNot Nothing Then
                If RowProduct.ProductControlTypeNo = EnumProductControlType.Combination Then
                    Dim SNF As New CombinationForms
                    SNF.Product = RowProduct
                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then

                            SNF.dt = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If
                    End If
                    If SNF.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = SNF.dt
                        ' The dialog's total becomes the row quantity, which is why that cell is
                        ' read-only for such products.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = SNF.Total
                    End If


                    SNF.Dispose()
                ElseIf RowProduct.ProductControlTypeNo <> EnumProductControlType.NonSerial Then


                    Dim SNF As New SerialNumberForm
                    SNF.Product = RowProduct
                    ' IsIn False makes the dialog work as an outgoing selection.
                    SNF.IsIn = False
                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        ' Only a serial list is passed in; a DataTable left from a combination
                        ' choice is ignored.
                        If Not TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then

                            SNF.RowSN = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If
                    End If

                    ' takenSerials starts as every serial already taken on the form, minus the ones this
                    ' row held. On OK, this row's new selection is added back, so AllRowSN keeps
                    ' each row's current serials exactly once.
                    Dim takenSerials As List(Of ProductSerialNumberInherit) = AllRowSN.ToList
                    If SNF.RowSN IsNot Nothing Then
                        'decrease AllRowSN
                        takenSerials = (From p In takenSerials Where Not SNF.RowSN.Select(Function(q) q.ProductSerialNumberID).Contains(p.ProductSerialNumberID) Select p).ToList
                    End If
                    SNF.AllRowSN = AllRowSN

                    If SNF.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = SNF.RowSN
                        ' The row quantity is the sum of the chosen serials' quantities, so three
                        ' serials of quantity 1 give 3.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = SNF.RowSN.Sum(Function(x) x.Qty)

                        takenSerials.AddRange(SNF.RowSN)
                        AllRowSN = takenSerials
                    End If
                    SNF.Dispose()
                End If

            End If
        End If
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Call Save(True, False)
    End Sub
    ''' <summary>
    ''' Looks up a transfer by the number typed in the ID box and switches to Edit when one is
    ''' found. In Edit nothing happens while the text still matches the loaded ID, ignoring case and
    ''' spaces. In View with a log nothing is looked up. When no transfer matches, the typed text
    ''' simply stays as the new ID.
    ''' </summary>
    Private Sub FindData()
        If Status = StatusForm.Edit Then
            If _EditedObject.ItemTransferOutID.ToUpper.Trim = TransferNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Return
            End If
        ElseIf Status = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                Return
            End If
        End If
        Dim newQ As ItemTransferOut = SQL.SelectObject(Of ItemTransferOut)(DbColumns.ItemTransferOutNo, TransferNoMultiTypeTextBox.Text, "")
        If newQ IsNot Nothing Then
            Status = StatusForm.Edit
            _EditedObject = newQ
            Call LoadData(newQ)
        Else
        End If
    End Sub
    Private Sub TransferNoMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TransferNoMultiTypeTextBox.KeyPress
        ' Character 13 is the Enter key.
        If e.KeyChar = ChrW(13) Then
            FindData()
        End If
    End Sub

    Private Sub TransferNoMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TransferNoMultiTypeTextBox.LostFocus
        Call FindData()

    End Sub
    ''' <summary>
    ''' Adds the first product whose ID or barcode equals the trimmed input. Blank input only
    ''' refocuses the box, and no match adds nothing without any message. The box is cleared either
    ''' way so the next scan can follow.
    ''' </summary>
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        If BarcodeMultiTypeTextBox.Text.Trim = "" Then
            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
            Return
        End If
        ' Single quotes are removed because the text is placed inside quotes in the WHERE clause
        ' below.
        Dim BarcodeText = BarcodeMultiTypeTextBox.Text.Trim.Replace("'", "")

        Dim myQueryWhere As String = DbTable.Product & "." & DbColumns.ProductID & "='" & BarcodeText & "' OR " & DbTable.Product & "." & DbColumns.BarcodeNo & "='" & BarcodeText & "'"

        myQueryWhere = SQL.ProductInQuery(myQueryWhere)

        Dim dtProd As DataTable = SQL.SelectProduct(EnumProductType.All, False, myQueryWhere, Nothing, Nothing, False)
        If dtProd.Rows.Count > 0 Then
            Dim r As Integer = VDataGridView1.Rows.Add
            Call UpdateRow(r, dtProd.Rows(0))
        End If

        BarcodeMultiTypeTextBox.Text = ""
        BarcodeMultiTypeTextBox.Focus()
    End Sub
    Private Sub QTabPage1_Activated(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Handling the event keeps the grid's default error dialog from appearing, for example when a
    ''' cell's value is not in its combo's list.
    ''' </summary>
    Private Sub VDataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles VDataGridView1.DataError
        e.Cancel = True
    End Sub

    Private Sub VDataGridView1_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles VDataGridView1.UserDeletedRow

    End Sub

    ''' <summary>
    ''' Prints or previews the grid as a report. The transfer number is the given one, then the
    ''' edited object's, or else empty. A real print is blocked when the user holds the reprint
    ''' restriction and the stored transfer has already been printed. Each grid row, components and
    ''' product-less rows included, becomes one report row carrying the header fields. An
    ''' already-open viewer for the same invoice is reused for previews.
    ''' </summary>
    Public Sub Print(isPreview As Boolean, Optional ItemTransferOut As String = Nothing, Optional InvoiceFileName As String = Nothing)
        Dim myModuleItem As OtherModuleItemTypes = OtherModuleItemTypes.ReprintItemTransferOut
        Dim ItemTransferOutNO As String = ""
        If ItemTransferOut IsNot Nothing Then
            ItemTransferOutNO = ItemTransferOut
        ElseIf _EditedObject IsNot Nothing Then
            ItemTransferOutNO = _EditedObject.ItemTransferOutNo
        End If
        ' Previews skip the reprint check, so a printed transfer can still be previewed.
        If Not isPreview Then
            If SQL.HasOtherModule(myModuleItem, ObjectTypes.User) Then
                Dim mySO As ItemTransferOut = SQL.SelectObject(Of ItemTransferOut)(DbColumns.ItemTransferOutNo, ItemTransferOutNO, "")
                If mySO IsNot Nothing Then
                    If mySO.TotalPrint > 0 Then
                        ShowDonotHaveReprintSalesAuthorize(mySO.ItemTransferOutID)
                        Return
                    End If
                End If
            End If
        End If

        Dim MyListPrint As New List(Of PrintItemTransferOutInvoice)


        For Each row As DataGridViewRow In VDataGridView1.Rows
            If row.IsNewRow Then Continue For

            Dim MyData As New PrintItemTransferOutInvoice

            ' A row with no product leaves ProductNo unset, while a blank value is stored
            ' explicitly as Nothing.
            If row.Cells(ProductNoColumn.Index).Value Is Nothing Then
            Else
                If row.Cells(ProductNoColumn.Index).Value.ToString.Trim = "" Then
                    MyData.ProductNo = Nothing
                Else
                    MyData.ProductNo = row.Cells(ProductNoColumn.Index).Value

                End If
            End If
            If row.Cells(ProductNameColumn.Index).Value Is Nothing Then
                MyData.ProductName = ""
            Else
                If row.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    MyData.ProductName = ""
                Else
                    MyData.ProductName = row.Cells(ProductNameColumn.Index).Value.ToString
                End If
            End If
            If row.Cells(QtyColumn.Index).Value Is Nothing Then
                MyData.Qty = 0
            Else
                MyData.Qty = CDec(row.Cells(QtyColumn.Index).Value)

            End If
            If row.Cells(UnitColumn.Index).Value Is Nothing Then
                MyData.Unit = ""
            Else
                If row.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    MyData.Unit = ""
                Else
                    MyData.Unit = row.Cells(UnitColumn.Index).Value.ToString
                End If
            End If
            'serial number
            If row.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then

                ' TryCast gives Nothing for a combination DataTable, so only serial lists produce
                ' serial text.
                Dim rowlis As List(Of ProductSerialNumberInherit) = TryCast(row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))

                If rowlis IsNot Nothing Then
                    For Each kso In rowlis
                        ' Serial IDs are joined with three spaces after each, including the last,
                        ' so two serials give both IDs each followed by three spaces.
                        MyData.SerialNumber = MyData.SerialNumber & kso.ProductSerialNumberID & "   "
                    Next
                End If
            End If

            MyData.Description = DescriptionMultiTypeTextBox.Text


            MyData.NoTransferOut = TransferNoMultiTypeTextBox.Text
            ' Only the source warehouse is put on the report rows; it is left Nothing when no
            ' warehouse is selected.
            If FromWarehouseMultiColumnComboBox.SelectedIndex <> -1 Then

                MyData.FromWarehouse = FromWarehouseMultiColumnComboBox.Text
            Else
                MyData.FromWarehouse = Nothing
            End If
            If SQL.TheCompanyProfile IsNot Nothing Then
                MyData.CompanyName = SQL.TheCompanyProfile.CompanyName
                MyData.CompanyPhoneNumber1 = SQL.TheCompanyProfile.FirstPhoneNumber
                MyData.CompanyAddress = SQL.TheCompanyProfile.Address
                MyData.Fax = SQL.TheCompanyProfile.FirstFaxNumber
            End If
            MyData.UserName = SQL.LoginUser.UserName

            MyListPrint.Add(MyData)
        Next

        ' The default template's file is used unless the caller passed one, as the template
        ' sub-items do.
        Dim ReportName As String = ""
        If DefaultItemTransferOutInvoice IsNot Nothing Then ReportName = DefaultItemTransferOutInvoice.FileName
        If InvoiceFileName IsNot Nothing Then ReportName = InvoiceFileName
        ' The extension check ignores case, so a name already ending in .REPX is kept and a bare
        ' name gets .repx added.
        If InStr(ReportName, ".repx", CompareMethod.Text) <= 0 Then ReportName &= ".repx"
        ReportName = MySettings.ReportFolder & "\" & ReportName

        ' A missing layout file stops with a warning before any viewer is created.
        If Not My.Computer.FileSystem.FileExists(ReportName) Then
            ShowReportNotFindWarning()
            Return
        End If


        ' Open viewers are matched by the edited object's number, or by the on-screen ID for a
        ' transfer that has not been loaded.
        Dim InvoiceNoToPrint As String = TransferNoMultiTypeTextBox.Text
        If _EditedObject IsNot Nothing Then InvoiceNoToPrint = _EditedObject.ItemTransferOutNo
        Dim ReportFormFinded = From x In My.Application.OpenForms.OfType(Of ReportForm)() Where x.IsInvoice AndAlso x.InvoiceType = ReportForm.InvoiceTypes.ItemTransferout AndAlso x.InvoiceNo = InvoiceNoToPrint

        ' For a preview the open viewer is brought to front as it is, without being rebuilt from
        ' the current grid.
        If ReportFormFinded.Count > 0 Then
            If isPreview Then
                Dim ReportViewer As ReportForm = ReportFormFinded.ToList(0)
                MainForm.TabControl1.SelectForm(ReportViewer)
            Else
                ' A print request with a matching viewer already open still builds a fresh report,
                ' prints it and disposes it.
                Dim MyReportView = New ReportForm
                MyReportView.InvoiceType = ReportForm.InvoiceTypes.ItemTransferout
                MyReportView.IsInvoice = True
                MyReportView.InvoiceNo = ItemTransferOutNO
                MyReportView.ReportPath = ReportName

                ' The layout comes from the .repx file and the data from the list built above.
                Dim report As New DevExpress.XtraReports.UI.XtraReport
                report.LoadLayout(ReportName)
                report.DataSource = MyListPrint

                MyReportView.DocumentViewer1.DocumentSource = report

                If isPreview Then
                    ShowForm(MyReportView, Nothing)
                    SelectForm(MyReportView)
                    Exit Sub
                End If
                ' The viewer is disposed straight after printing because it is never shown.
                MyReportView.PrintReport()

                MyReportView.Dispose()
            End If
        Else

            Dim MyReportView = New ReportForm
            MyReportView.InvoiceType = ReportForm.InvoiceTypes.ItemTransferout
            MyReportView.IsInvoice = True
            MyReportView.InvoiceNo = ItemTransferOutNO
            MyReportView.ReportPath = ReportName

            Dim report As New DevExpress.XtraReports.UI.XtraReport
            report.LoadLayout(ReportName)
            report.DataSource = MyListPrint

            MyReportView.DocumentViewer1.DocumentSource = report

            ' A preview is shown as a tab and stays open, so it is not disposed here.
            If isPreview Then
                ShowForm(MyReportView, Nothing)
                SelectForm(MyReportView)
                Exit Sub
            End If
            MyReportView.PrintReport()

            MyReportView.Dispose()
        End If


    End Sub

    ''' <summary>
    ''' While the split button's drop-down is open and template sub-items exist, a click on the
    ''' Preview item does nothing, so the user picks a template from the sub-menu; otherwise it
    ''' previews with the default template.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        If SplitExpand Then
            If Not PreviewToolStripMenuItem.DropDownItems Is Nothing AndAlso PreviewToolStripMenuItem.DropDownItems.Count <> 0 Then
            Else
                Print(True)
            End If
        Else
            Print(True)
        End If
    End Sub
    ''' <summary>
    ''' True only between the split button's drop-down opening and closing.
    ''' </summary>
    Private SplitExpand As Boolean = False
    Private Sub SplitButton2_DropDownClosing(ByVal sender As Object, ByVal e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub
    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True 'this flag is the key - since it stays false while hovering, but switches to true when clicked
    End Sub
    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click

        Call Print(False)
    End Sub
    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        ' Saves, prints the saved transfer, then closes the form with OK.
        Save(False, True)
    End Sub
    ''' <summary>
    ''' Set by the product browse button so CellEndEdit can tell a browsed product from a typed ID.
    ''' </summary>
    Private IsTextButtonClicked As Boolean = False
    ''' <summary>
    ''' Adds rows from clipboard text: one product per line, with tab-separated fields for ID, name,
    ''' quantity and unit. Lines are split on CR and LF separately, so the empty pieces produced by
    ''' CRLF endings are skipped. Lines whose ID matches no product are ignored. A second field only
    ''' refreshes the name from the product, a third sets the quantity, and a fourth selects the
    ''' unit.
    ''' </summary>
    Private Sub GetClipboardButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetClipboardButton.Click
        Dim tabline() As Char = {ChrW(13), ChrW(10)}
        Dim alllines() As String = Clipboard.GetText.Split(tabline)
        For iz As Integer = 0 To alllines.Length - 1

            If Not alllines(iz).Trim = "" Then
                Dim valueitem As String() = alllines(iz).Split(vbTab)

                Dim prodcket As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, valueitem(0).ToUpper, "")
                If prodcket Is Nothing Then
                Else
                    Dim iny As Integer = VDataGridView1.Rows.Add
                    Dim rowz As DataGridViewRow = VDataGridView1.Rows(iny)

                    ' The pasted ID is only temporary; UpdateRow overwrites it with the stored
                    ' product ID.
                    rowz.Cells(ProductIDColumn.Index).Value = valueitem(0)
                    UpdateRow(iny, prodcket)
                    If valueitem.Length > 1 Then
                        rowz.Cells(ProductNameColumn.Index).Value = prodcket.ProductName
                        If valueitem.Length > 2 Then
                            rowz.Cells(QtyColumn.Index).Value = valueitem(2)
                            If valueitem.Length > 3 Then

                                Dim unitCell As DataGridViewComboBoxCell = rowz.Cells(UnitColumn.Index)
                                Dim units As List(Of ProductUnit) = unitCell.DataSource
                                ' Units match ignoring case. A unit the product lacks is inserted
                                ' first with conversion 1, so the combo can still show it.
                                Dim matchingUnits = (From n As ProductUnit In units Where n.UnitName.ToUpper = valueitem(3).ToUpper)
                                If matchingUnits.Count = 0 Then
                                    Dim u As New ProductUnit
                                    u.ProductNo = prodcket.ProductNo
                                    u.UnitName = valueitem(3)
                                    u.ConvertionValue = 1

                                    units.Insert(0, u)

                                    unitCell.Value = u.UnitName
                                    unitCell.DataSource = units
                                Else
                                    unitCell.Value = matchingUnits(0).UnitName
                                    unitCell.DataSource = units
                                End If
                            End If
                        End If
                    End If
                    valueitem = Nothing
                End If
            End If

        Next
        alllines = Nothing
    End Sub


    ''' <summary>
    ''' Shows a saved transfer, with the received quantities, for editing by users with the update
    ''' right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As ItemTransferOut)
        ' Saving an existing transfer needs the update right; without it the transfer can only be
        ' viewed.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.ItemTransferOut, ObjectTypes.TransactionOrder)
        NextButton.Enabled = SaveButton.Enabled
        LoadHeader(obj)
        Dim details As List(Of ItemTransferOutDetail) = SQL.SelectItemTransferOutDetailByItemTransferOutNo(obj.ItemTransferOutNo, True)
        ' The combination rows of all details are read in one parameterized query and split per
        ' detail later in LoadDetail.
        Dim dtcomb As DataTable = SQL.SelectInherit(Query.EnumSelectInheritType.ItemTransferOutDetailCombinationView, " WHERE " & DbColumns.ItemTransferOutNo & "=@No", New List(Of System.Data.Common.DbParameter) From {New System.Data.SqlClient.SqlParameter("@No", obj.ItemTransferOutNo)}, False)
        LoadDetails(details, dtcomb, SQL.SelectSerialNumberByItemTransferOutNo(obj.ItemTransferOutNo))
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot. Nothing is shown if it holds no ItemTransferOut.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As ItemTransferOut = Allobj.OfType(Of ItemTransferOut).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        LoadHeader(obj)
        ' The table mirrors the columns that LoadDetail filters and copies, so logged combinations
        ' follow the same path as rows read from the database.
        Dim dtcomb As New DataTable
        dtcomb.Columns.Add(DbColumns.ItemTransferOutDetailNo)
        dtcomb.Columns.Add(DbColumns.ItemTransferOutNo)
        dtcomb.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
        dtcomb.Columns.Add(DbColumns.Qty, GetType(Decimal))
        For Each c In Allobj.OfType(Of ItemTransferOutDetailCombination)()
            dtcomb.Rows.Add(c.ItemTransferOutDetailNo, c.ItemTransferOutNo, c.CombinationNo, c.Qty)
        Next
        ' The snapshot's serial rows become the inherit objects LoadDetail reads, matched by detail.
        Dim snlist As List(Of ProductSerialNumberInherit) = (From p In Allobj.OfType(Of ItemTransferOutSN)()
                                                             Select New ProductSerialNumberInherit With {.DetailNo = p.ItemTransferOutDetailNo,
                                                                                                        .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                                                        .RefNo = obj.ItemTransferOutNo,
                                                                                                        .Qty = p.Qty}).ToList
        LoadDetails(Allobj.OfType(Of ItemTransferOutDetail).ToList, dtcomb, snlist)
    End Sub

    ''' <summary>
    ''' Fills the header controls and the created and edited audit line. It also shows the
    ''' received-quantity column, which ClearField hides again for new transfers.
    ''' </summary>
    Private Sub LoadHeader(ByVal obj As ItemTransferOut)
        TransferNoMultiTypeTextBox.Text = obj.ItemTransferOutID
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        TransferDateTimePicker.Value = obj.ItemTransferDate
        FromWarehouseMultiColumnComboBox.SelectedValue = obj.FromWarehouseNo
        ToWarehouseMultiColumnComboBox.SelectedValue = obj.ToWarehouseNo
        DescriptionMultiTypeTextBox.Text = obj.Description
        ' A transfer without a branch keeps whatever branch is already selected.
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value
        QtyReceiveColumn.Visible = True
    End Sub

    ''' <summary>
    ''' Top-level lines are loaded each with its components straight beneath it.
    ''' </summary>
    Private Sub LoadDetails(details As List(Of ItemTransferOutDetail), dtcomb As DataTable, snlist As List(Of ProductSerialNumberInherit))
        ' Rows and the serial registry are rebuilt together so AllRowSN only holds serials that
        ' belong to the loaded rows.
        VDataGridView1.Rows.Clear()
        AllRowSN.Clear()
        If details Is Nothing Then Return
        If snlist Is Nothing Then snlist = New List(Of ProductSerialNumberInherit)
        ' Details without a parent number are top-level. A detail whose parent number matches no
        ' top-level detail is never shown.
        For Each sd In details.Where(Function(d) d.ParentItemTransferOutDetailNo Is Nothing)
            Dim parentdetail As ItemTransferOutDetail = sd
            Dim Parent As DataGridViewRow = LoadDetail(sd, True, dtcomb, snlist, Nothing, Nothing)
            ' The parent product's component definitions are read once per parent and passed to
            ' SetReadonly for every child row.
            Dim pd As List(Of ProductDetail) = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "={0}", New Object() {sd.ProductNo})
            For Each child In details.Where(Function(d) d.ParentItemTransferOutDetailNo = parentdetail.ItemTransferOutDetailNo)
                SetReadonly(LoadDetail(child, False, dtcomb, snlist, Nothing, Nothing), Parent, pd)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Checks and saves the transfer. A new one takes a fresh number; an edited one is deleted and
    ''' saved again in one posting. IsNext offers a new entry afterwards, IsPrint prints the saved
    ''' transfer.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Ending and committing the edit pushes any cell still being typed into the cell values
        ' before they are read.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        If _State = StatusForm.View OrElse _State = StatusForm.None Then Exit Sub
        If FromWarehouseMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowWarehouseFromWarning()
            FromWarehouseMultiColumnComboBox.Focus()
            Exit Sub
        End If
        If ToWarehouseMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowWarehouseToWarning()
            ToWarehouseMultiColumnComboBox.Focus()
            Exit Sub
        End If
        ' The warehouse values are compared ignoring case.
        If ToWarehouseMultiColumnComboBox.SelectedValue.ToString.ToUpper = FromWarehouseMultiColumnComboBox.SelectedValue.ToString.ToUpper Then
            ShowWarehouseTransferCantSameWarning()
            FromWarehouseMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim NewTO As New ItemTransferOut
        If _State = StatusForm.Add Then
            ' A display ID already in use can be swapped for a newly generated one or corrected by
            ' hand; the internal number is always generated separately.
            If SQL.CheckCode(DbTable.ItemTransferOut, DbColumns.ItemTransferOutID, TransferNoMultiTypeTextBox.Text) Then
                If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    TransferNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.ItemTransferOut, DbColumns.ItemTransferOutID, PrimaryColumns.StrItemTransferOutNo)
                Else
                    TransferNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            NewTO.ItemTransferOutNo = SQL.GenerateNo(DbTable.ItemTransferOut, DbColumns.ItemTransferOutNo, PrimaryColumns.StrItemTransferOutNo, 10)
            NewTO.CreatedBy = SQL.LoginUser.UserName
            NewTO.CreatedOn = Now
        Else
            ' The stored row is re-read first. If it has been deleted meanwhile, the user may
            ' re-save it as a new transfer under the same internal number. Otherwise a clone of it
            ' becomes the row to delete, and the stored object itself is reused so fields the form
            ' does not edit keep their values.
            Dim curobj As ItemTransferOut = SQL.SelectObject(Of ItemTransferOut)(DbColumns.ItemTransferOutNo, _EditedObject.ItemTransferOutNo, "")
            If curobj Is Nothing Then
                If ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                NewTO.ItemTransferOutNo = _EditedObject.ItemTransferOutNo
                NewTO.CreatedBy = SQL.LoginUser.UserName
                NewTO.CreatedOn = Now
            Else
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(curobj), ItemTransferOut)
                NewTO = curobj
            End If
            ' A changed ID is refused when another transfer already uses it; an unchanged ID
            ' always passes.
            If _EditedObject.ItemTransferOutID.ToUpper <> TransferNoMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.ItemTransferOut, DbColumns.ItemTransferOutID, TransferNoMultiTypeTextBox.Text) Then
                ShowIDHasBeenUsed()
                TransferNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        NewTO.ItemTransferOutID = TransferNoMultiTypeTextBox.Text
        NewTO.ItemTransferDate = TransferDateTimePicker.Value
        NewTO.FromWarehouseNo = FromWarehouseMultiColumnComboBox.SelectedValue.ToString
        NewTO.ToWarehouseNo = ToWarehouseMultiColumnComboBox.SelectedValue.ToString
        NewTO.Description = DescriptionMultiTypeTextBox.Text
        ' With no branch selected, a new transfer has no branch and an edited one keeps its stored
        ' branch.
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then NewTO.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        NewTO.UpdateBy = SQL.LoginUser.UserName
        NewTO.UpdateOn = Now

        ' Parents are numbered first so their children can read the parent's detail number.
        Dim details As New List(Of ItemTransferOutDetail)
        Dim AllSN As New List(Of ProductSerialNumberInherit)
        Dim AllComb As New List(Of ItemTransferOutDetailCombination)
        Dim i As Integer = 0
        Dim rows As List(Of DataGridViewRow) = VDataGridView1.Rows.Cast(Of DataGridViewRow).ToList
        ' Children go in the second pass, after every parent already has its detail number written
        ' into the grid.
        If Not ConvertRowToObject(rows.Where(Function(r) r.Cells(ParentColumn.Index).Value Is Nothing).ToArray, NewTO, details, i, AllSN, AllComb) Then Exit Sub
        If Not ConvertRowToObject(rows.Where(Function(r) r.Cells(ParentColumn.Index).Value IsNot Nothing).ToArray, NewTO, details, i, AllSN, AllComb) Then Exit Sub
        ' A transfer needs at least one usable detail row.
        If details.Count = 0 Then
            ShowItemTransferDetailWarning()
            Exit Sub
        End If

        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' A new transfer is saved directly; an edited one has its stored version deleted first,
        ' and the same oldxml variable is handed from the delete call to the save call.
        If _State = StatusForm.Add Then
            result = SQL.SaveItemTransferOut(NewTO, details, AllSN, AllComb, oldxml, True)
        Else
            SQL.DeleteItemTransferOutWithSP(New List(Of ItemTransferOut) From {_EditedObject}, oldxml, False)
            result = SQL.SaveItemTransferOut(NewTO, details, AllSN, AllComb, oldxml, False)
        End If

        If Not result Then
            ShowSaveFailed()
            Exit Sub
        End If
        ' Printing uses the saved internal number and runs before the form is reset or closed.
        If IsPrint Then Print(False, NewTO.ItemTransferOutNo, Nothing)
        ' Only a Yes to save-and-continue keeps the form open for a new entry. Any other answer,
        ' or a plain save, closes the form with OK, which refreshes the transfer-in data.
        If IsNext AndAlso ShowSaveAndContinue() = MsgBoxResult.Yes Then
            _HasSaved = True
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
