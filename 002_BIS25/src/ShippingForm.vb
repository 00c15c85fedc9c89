Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports BIS25.BrowseForm

Public Class ShippingForm
    ''' <summary>
    ''' Save does nothing in View or None, and the title handler shows "[Ubah]" for every value
    ''' other than Add and View, None included.
    ''' </summary>
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Raised by the Status setter only when the value actually changes; the form handles its own
    ''' event to set its title.
    ''' </summary>
    Public Event StatusFormChanged(sender As Object, e As ShippingForm.StatusForm)
    ''' <summary>
    ''' In Edit this holds the record being changed; Save replaces it with the result of cloning a
    ''' freshly read row, and that value is what gets deleted before the new version is inserted.
    ''' </summary>
    Private _EditedObject As Shipping

    ''' <summary>
    ''' Read only in View mode, where its OldObject XML is deserialized into the shipping, its
    ''' details and its serial-number links.
    ''' </summary>
    Public Property EditedUserLog As UserLog

    Public Property EditedObject As Shipping
        Get
            Return Me._EditedObject
        End Get
        Set(value As Shipping)
            Me._EditedObject = value
        End Set
    End Property

#Region "Variables"

    ''' <summary>
    ''' Assigning _State directly skips StatusFormChanged; only the Status property raises it. Load
    ''' treats None like Add and generates an ID, but Save ignores None.
    ''' </summary>
    Dim _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set after a successful save-and-continue, so FormClosing still refreshes the shipping list
    ''' even if the last entry is abandoned.
    ''' </summary>
    Dim _HasSaved As Boolean = False
    ''' <summary>
    ''' Pool of serial numbers held by all grid rows; LoadData, LoadLogData and the sales import
    ''' append to it, and the serial-number dialog replaces it so a number chosen for one row can be
    ''' told apart from the others.
    ''' </summary>
    Dim AllRowSN As New List(Of ProductSerialNumberInherit)

#End Region

#Region "Properties"

    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _State is updated, so a handler reading Status still sees the
            ' old value while e carries the new one.
            If value <> _State Then RaiseEvent StatusFormChanged(Me, value)
            _State = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Sales numbers checked in the last multi-select; passed to the dialog as its Source on the
    ''' next browse and replaced by the checked objects when it returns OK.
    ''' </summary>
    Dim _SelectedShipping As New List(Of String)
    ''' <summary>
    ''' Set during the sales import to the open quantity (Qty minus QtyShipped) of the most recently
    ''' added line.
    ''' </summary>
    Private remainingQty As Decimal

#Region "Form Event"

    Private Sub ItemTransferInForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself once closed, so its controls are released as soon as the dialog
        ' ends.
        Me.Dispose()
    End Sub

    Private Sub ItemTransferInForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The shipping list is refreshed when the form closes with OK, or when shippings were saved
        ' earlier through save-and-continue, even if the form is then closed with Tutup.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then BISGlobalFunction.RefreshShipping()
    End Sub

    ''' <summary>
    ''' Applies the theme color to the buttons and sets opacity from the Transparancy setting read
    ''' as a percentage, so a setting of 85 gives an opacity of 0.85.
    ''' </summary>
    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor

        BrowseCustomerButton.BackColor = MainForm.ThemeColor

        SplitButton1.BackColor = MainForm.ThemeColor

        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub ItemTransferInForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetStatusLoading here pairs with SetStatusReady at the end of Load, both skipped while
        ' IsInitializing is true.
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()

        SetFormIcon(Me)
        ' The shipping date can be changed only when the LockShippingDate module is not present
        ' for forms.
        ShippingDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockShippingDate, ObjectTypes.Form)

        ' The customer combo receives the edited record's customer number, or an empty string when
        ' no record was passed in.
        Binding.BindCustomerToComboBox(CustomerMultiColumnComboBox, If(_EditedObject Is Nothing, "", _EditedObject.CustomerNo))
        Binding.BindShippingTypeToComboBox(ShippingTypeNoMultiColumnComboBox)
        Binding.BindShipmentToComboBox(ShipmentNoMultiColumnComboBox)

        ' The warehouse column lists warehouse names but stores WarehouseNo, which is what Save
        ' writes into each detail.
        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = SQL.SelectTable(Of Warehouse)()
        ' Quantities are typed as Decimal so Save's CDec check and the serial-number sum assign
        ' cleanly, and they display in the shared DecimalFormat.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat


        ' Edit re-reads the record by ShippingNo instead of using the passed object's fields; if
        ' the row no longer exists nothing is loaded and the ID box stays empty.
        If _State = StatusForm.Edit Then
            Dim obj As Shipping = SQL.SelectObject(Of Shipping)(DbColumns.ShippingNo, _EditedObject.ShippingNo, "")
            If Not obj Is Nothing Then
                _EditedObject = obj
                LoadData(obj)
            End If
        ElseIf _State = StatusForm.View Then
            ' View needs both the log entry and its OldObject; without them the form stays blank.
            ' Save and Next are disabled so a snapshot can never be written back.
            If EditedUserLog IsNot Nothing AndAlso EditedUserLog.OldObject IsNot Nothing Then
                Dim allobj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString(), ListType)
                LoadLogData(allobj)
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        Else
            ' Add and None start with a newly generated shipping ID; the internal ShippingNo is
            ' generated only at save time.
            ShippingNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Shipping, DbColumns.ShippingID, PrimaryColumns.StrShippingNo)
        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub

#End Region

#Region "Sub Form"


    ''' <summary>
    ''' Save and Next are enabled only when the user may update shippings, so a read-only user can
    ''' still open a record in Edit.
    ''' </summary>
    Private Sub LoadData(obj As Shipping)

        If SQL.CanUpdate(ModuleItemTypes.Shipping, ObjectTypes.Form) Then
            SaveButton.Enabled = True
        Else
            SaveButton.Enabled = False
        End If
        NextButton.Enabled = SaveButton.Enabled

        InfoLabel.Visible = True
        ' Dates show as day-month-two-digit-year with 24-hour time; vbCr puts the edit line under
        ' the creation line.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        ShippingNoMultiTypeTextBox.Text = obj.ShippingID
        CustomerMultiColumnComboBox.SelectedValue = obj.CustomerNo
        ShippingDateTimePicker.Value = obj.ShippingDate
        If obj.ShippingTypeNo IsNot Nothing Then ShippingTypeNoMultiColumnComboBox.SelectedValue = obj.ShippingTypeNo
        If obj.ShipmentNo IsNot Nothing Then ShipmentNoMultiColumnComboBox.SelectedValue = obj.ShipmentNo
        ShipDateDateTimePicker.Value = obj.ShipDate
        DescriptionMultiTypeTextBox.Text = obj.Description

        VDataGridView1.Rows.Clear()
        ' Single quotes in the number are doubled before being placed in the filter, so a value
        ' O'B becomes O''B inside the quoted literal.
        Dim AllItemTD As List(Of ShippingDetail) = SQL.SelectTable(Of ShippingDetail)(DbColumns.ShippingNo & "='" & Replace(_EditedObject.ShippingNo, "'", "''") & "'", -1, "")
        For i = 0 To AllItemTD.Count - 1
            Dim ridx As Integer = VDataGridView1.Rows.Add()
            Dim dr As DataGridViewRow = VDataGridView1.Rows(ridx)
            Dim ItemTD As ShippingDetail = AllItemTD.Item(i)
            Dim Item As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, ItemTD.ProductNo, "")
            ' UpdateRow runs first because it binds the unit combo's list; the stored unit name is
            ' written afterwards so it can match one of those items.
            UpdateRow(ridx, Item)

            dr.Cells(UnitColumn.Index).Value = ItemTD.UnitName.Trim
            dr.Cells(SalesNoColumn.Index).Value = ItemTD.SalesNo
            dr.Cells(SalesDetailNoColumn.Index).Value = ItemTD.SalesDetailNo
            dr.Cells(WarehouseColumn.Index).Value = ItemTD.WarehouseNo
            dr.Cells(QtyColumn.Index).Value = ItemTD.Qty

            ' Any non-Nothing list, even an empty one, locks the warehouse cell, since the serial
            ' numbers belong to the stock already chosen.
            Dim allSN As List(Of ProductSerialNumberInherit) = SQL.SelectSerialNumberByShippingDetailNo(ItemTD.ShippingDetailNo)
            dr.Cells(Me.SerialNumberColumn.Index).Tag = allSN
            If allSN IsNot Nothing Then
                dr.Cells(WarehouseColumn.Index).ReadOnly = True
                AllRowSN.AddRange(allSN)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the form from a deserialized snapshot; only the first Shipping in the list is used,
    ''' and without one the method returns leaving the form untouched.
    ''' </summary>
    Private Sub LoadLogData(AllObj As List(Of Object))
        If AllObj IsNot Nothing AndAlso AllObj.Count > 0 Then

            Dim objShipping As Shipping = Nothing
            objShipping = AllObj.OfType(Of Shipping)().FirstOrDefault()
            If objShipping Is Nothing Then Return

            InfoLabel.Visible = True
            InfoLabel.Text = "Created By: " & objShipping.CreatedBy & " On " & objShipping.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & objShipping.UpdateBy & " On " & objShipping.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
            ShippingNoMultiTypeTextBox.Text = objShipping.ShippingID
            CustomerMultiColumnComboBox.SelectedValue = objShipping.CustomerNo
            ShippingDateTimePicker.Value = objShipping.ShippingDate
            If objShipping.ShippingTypeNo IsNot Nothing Then ShippingTypeNoMultiColumnComboBox.SelectedValue = objShipping.ShippingTypeNo
            If objShipping.ShipmentNo IsNot Nothing Then ShipmentNoMultiColumnComboBox.SelectedValue = objShipping.ShipmentNo
            ShipDateDateTimePicker.Value = objShipping.ShipDate
            DescriptionMultiTypeTextBox.Text = objShipping.Description

            ' Products and their serial numbers are fetched in one round trip of two SELECT
            ' statements instead of one query per row.
            VDataGridView1.Rows.Clear()

            Dim AllItemsSI As List(Of ShippingDetail) = AllObj.OfType(Of ShippingDetail)().ToList()
            Dim AllSN As List(Of ShippingSN) = AllObj.OfType(Of ShippingSN)().ToList()
            Dim Query As String = ""
            If AllItemsSI IsNot Nothing AndAlso AllItemsSI.Count > 0 Then
                ' Each ProductNo has quotes doubled and the list is joined with "','", so P1 and
                ' P2 give P1','P2, which the format below wraps into IN ('P1','P2'); with no
                ' details the clause becomes IN ('').
                Dim productnos = AllItemsSI.Select(Function(p) Replace(p.ProductNo, "'", "''"))
                Query = String.Join("','", productnos.ToArray())
            End If

            Dim SNQuery As String = ""
            If AllSN IsNot Nothing AndAlso AllSN.Count > 0 Then
                Dim productsernos = AllSN.Select(Function(p) Replace(p.ProductSerialNumberNo, "'", "''"))
                SNQuery = String.Join("','", productsernos.ToArray())
            End If

            Dim Query1 As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.Product, DbColumns.ProductNo, Query)
            Dim Query2 As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductSerialNumber, DbColumns.ProductSerialNumberNo, SNQuery)

            ' The two result sets come back as one list and are split by type with OfType.
            Dim objs As List(Of Object) = SQL.SelectTable(Of Product, ProductSerialNumber)(Query1 & Query2)

            Dim AllItems As List(Of Product) = objs.OfType(Of Product)().ToList()
            Dim AllProductSN As List(Of ProductSerialNumber) = objs.OfType(Of ProductSerialNumber)().ToList()

            Dim AllProductSNRetur As New List(Of ProductSerialNumberInherit)

            If AllProductSN IsNot Nothing AndAlso AllProductSN.Count > 0 Then
                ' Group Join followed by From Q In grp1 acts as an inner join, so snapshot serial
                ' links whose number no longer exists in ProductSerialNumber are dropped. Both
                ' QtyInvoice and Qty take the snapshot quantity.
                AllProductSNRetur = (From p In AllSN
                         Group Join Q In AllProductSN On p.ProductSerialNumberNo Equals Q.ProductSerialNumberNo Into grp1 = Group
                         From Q In grp1
                         Select New ProductSerialNumberInherit With {
                             .DetailNo = p.ShippingDetailNo,
                             .ProductNo = Q.ProductNo,
                             .ProductSerialNumberID = Q.ProductSerialNumberID,
                             .ProductSerialNumberNo = p.ProductSerialNumberNo,
                             .RefNo = p.ShippingNo,
                             .QtyInvoice = p.Qty,
                             .Qty = p.Qty
                             }).ToList()

            End If

            For i = 0 To AllItemsSI.Count - 1
                Dim ridx As Integer = VDataGridView1.Rows.Add()
                Dim dr As DataGridViewRow = VDataGridView1.Rows(ridx)
                Dim ItemSI As ShippingDetail = AllItemsSI.Item(i)
                ' The product comes from the batched result; if it was deleted since, UpdateRow
                ' gets Nothing and clears the product cells.
                Dim Item As Product = (From p In AllItems Where p.ProductNo = ItemSI.ProductNo Select p).FirstOrDefault
                UpdateRow(ridx, Item)

                dr.Cells(UnitColumn.Index).Value = ItemSI.UnitName.Trim
                dr.Cells(SalesNoColumn.Index).Value = ItemSI.SalesNo
                dr.Cells(SalesDetailNoColumn.Index).Value = ItemSI.SalesDetailNo
                dr.Cells(WarehouseColumn.Index).Value = ItemSI.WarehouseNo
                dr.Cells(QtyColumn.Index).Value = ItemSI.Qty

                ' ToList never returns Nothing, so every row rebuilt from a log has its warehouse
                ' cell locked, with or without serial numbers.
                Dim rowSN As List(Of ProductSerialNumberInherit) = (From c In AllProductSNRetur Where c.DetailNo = ItemSI.ShippingDetailNo Select c).ToList()
                dr.Cells(SerialNumberColumn.Index).Tag = rowSN
                If rowSN IsNot Nothing Then
                    dr.Cells(WarehouseColumn.Index).ReadOnly = True
                    AllRowSN.AddRange(rowSN)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Prepares the form for the next entry after save-and-continue: a new shipping ID, current
    ''' dates, no selections and a grid with one blank row.
    ''' </summary>
    Private Sub ClearField()
        InfoLabel.Visible = False
        InfoLabel.Text = ""
        ShippingNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Shipping, DbColumns.ShippingID, PrimaryColumns.StrShippingNo)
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

    ''' <summary>
    ''' Title suffix follows the new state: Baru for Add, View for View, Ubah for anything else.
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

#End Region

#Region "Button"

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' With Cancel the closing handler refreshes the shipping list only if an earlier
        ' save-and-continue succeeded.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends a grid row and fills its product and unit cells from obj, which may be a Product,
    ''' DataRow or DataRowView.
    ''' </summary>
    Private Sub AddedToRow(obj As Object)
        Dim ridx As Integer = VDataGridView1.Rows.Add()
        UpdateRow(ridx, obj)
    End Sub

    ''' <summary>
    ''' Isnext selects the save-and-continue flow; both buttons share every validation and write
    ''' step.
    ''' </summary>
    Private Sub Save(Isnext As Boolean)
        ' Ending and committing the edit first pushes a value still being typed into its cell,
        ' otherwise Save would read the previous value.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)

        ' The first failed check below shows a warning and exits, so nothing is written unless
        ' every check passes.
        If ((_State <> StatusForm.View) And (_State <> StatusForm.None)) Then
            Dim objShipping As Shipping
            If ShippingNoMultiTypeTextBox.Text.Trim = "" Then
                ShowShippingNoWarning()
                ShippingNoMultiTypeTextBox.Focus()
                Exit Sub
            End If

            If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
                ShowCustomerWarning()
                CustomerMultiColumnComboBox.Focus()
                Exit Sub
            End If

            objShipping = New Shipping
            Dim isExist As Boolean
            ' A taken shipping ID in Add can be replaced with a freshly generated one if the user
            ' agrees; otherwise the save stops. The internal ShippingNo key is generated
            ' separately from the visible ID.
            If _State = StatusForm.Add Then
                isExist = SQL.CheckCode(DbTable.Shipping, DbColumns.ShippingID, ShippingNoMultiTypeTextBox.Text)
                If isExist Then
                    If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                        ShippingNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Shipping, DbColumns.ShippingID, PrimaryColumns.StrShippingNo)
                    Else
                        ShippingNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                objShipping.ShippingNo = SQL.GenerateNo(DbTable.Shipping, DbColumns.ShippingNo, PrimaryColumns.StrShippingNo, 10)
            ElseIf _State = StatusForm.Edit Then
                ' The record is re-read so the delete step acts on the stored version:
                ' _EditedObject takes the clone result while objShipping takes the row itself and
                ' is then overwritten with the form's values.
                objShipping.ShippingNo = _EditedObject.ShippingNo
                Dim obj As Shipping = SQL.SelectObject(Of Shipping)(DbColumns.ShippingNo, _EditedObject.ShippingNo, "")
                If obj IsNot Nothing Then
                    _EditedObject = Objects.Reflection.Clone(obj)
                    objShipping = obj
                Else
                    ' If the record was deleted meanwhile, answering Yes switches to Add, so
                    ' creation fields are stamped and the insert path runs below while the old
                    ' ShippingNo is kept.
                    If ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If
                ' The comparison ignores case, so changing shp-1 to SHP-1 is not treated as a new
                ' ID and skips the uniqueness check.
                If _EditedObject.ShippingID.ToUpper <> ShippingNoMultiTypeTextBox.Text.ToUpper Then
                    isExist = SQL.CheckCode(DbTable.Shipping, DbColumns.ShippingID, ShippingNoMultiTypeTextBox.Text)
                    If isExist Then
                        ShowIDHasBeenUsed()
                        ShippingNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' Only new records get CreatedBy and CreatedOn; in Edit these come from the re-read
            ' row.
            If _State = StatusForm.Add Then
                objShipping.CreatedBy = SQL.LoginUser.UserName
                objShipping.CreatedOn = Now()
            End If
            objShipping.ShippingID = ShippingNoMultiTypeTextBox.Text
            objShipping.ShippingDate = ShippingDateTimePicker.Value
            ' SelectedValue cannot be Nothing here because the customer check above already exited
            ' in that case.
            objShipping.CustomerNo = CustomerMultiColumnComboBox.SelectedValue.ToString()
            If ShippingTypeNoMultiColumnComboBox.SelectedValue IsNot Nothing Then
                objShipping.ShippingTypeNo = ShippingTypeNoMultiColumnComboBox.SelectedValue
            Else
                objShipping.ShippingTypeNo = Nothing
            End If
            If ShipmentNoMultiColumnComboBox.SelectedValue IsNot Nothing Then
                objShipping.ShipmentNo = ShipmentNoMultiColumnComboBox.SelectedValue
            Else
                objShipping.ShipmentNo = Nothing
            End If
            objShipping.ShipDate = ShipDateDateTimePicker.Value
            objShipping.Description = DescriptionMultiTypeTextBox.Text

            objShipping.UpdateOn = Now()
            objShipping.UpdateBy = SQL.LoginUser.UserName

            Dim AllSerialNumber As New List(Of ProductSerialNumberInherit)
            Dim AllShippingDetail As New List(Of ShippingDetail)

            Dim c As Integer = 0

            ' Rows with no product are skipped silently, but a product row with a missing, blank
            ' or non-positive quantity aborts the whole save.
            For Each dr As DataGridViewRow In VDataGridView1.Rows
                Dim Item As New ShippingDetail
                If dr.IsNewRow Then
                    Continue For
                End If
                If dr.Cells(ProductNoColumn.Index).Value Is Nothing Then
                    Continue For
                ElseIf dr.Cells(QtyColumn.Index).Value Is Nothing Then
                    ShowQtyWarning()
                    Exit Sub
                ElseIf dr.Cells(QtyColumn.Index).Value.ToString = "" Then
                    ShowQtyWarning()
                    Exit Sub
                ElseIf CDec(dr.Cells(QtyColumn.Index).Value) <= 0 Then
                    ShowQtyNegativeWarning()
                    Exit Sub
                End If

                c += 1
                ' The counter advances only for kept rows, so detail numbers stay consecutive: the
                ' third kept row gets the shipping number followed by -0003.
                Item.ShippingDetailNo = objShipping.ShippingNo & "-" & c.ToString("0000")
                Item.ShippingNo = objShipping.ShippingNo
                Item.ProductNo = dr.Cells(ProductNoColumn.Index).Value.ToString
                Item.WarehouseNo = dr.Cells(WarehouseColumn.Index).Value.ToString

                If dr.Cells(ProductNameColumn.Index).Value Is Nothing Then
                    Item.ProductName = ""
                ElseIf dr.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    Item.ProductName = ""
                Else
                    Item.ProductName = dr.Cells(ProductNameColumn.Index).Value.ToString
                End If
                ' Qty is a Decimal cell, so the value is assigned directly after the checks above
                ' confirmed it is positive.
                Item.Qty = dr.Cells(QtyColumn.Index).Value
                Dim cellunit As DataGridViewComboBoxCell = dr.Cells(UnitColumn.Index)
                If cellunit.Value Is Nothing Then
                    Item.UnitName = ""
                Else
                    Item.UnitName = cellunit.Value.ToString.Trim
                End If

                ' SalesDetailNo is copied only when SalesNo is non-blank; a row without a sales
                ' number leaves it unset.
                If dr.Cells(SalesNoColumn.Index).Value Is Nothing Then
                    Item.SalesNo = Nothing
                ElseIf dr.Cells(SalesNoColumn.Index).Value.ToString.Trim = "" Then
                    Item.SalesNo = Nothing
                Else
                    Item.SalesNo = dr.Cells(SalesNoColumn.Index).Value.ToString
                    Item.SalesDetailNo = dr.Cells(SalesDetailNoColumn.Index).Value.ToString
                End If

                ' UpdateRow stores the Product object in this cell's Tag, which is how Save learns
                ' the product's control type.
                Dim ProductNo As Product = dr.Cells(ProductIDColumn.Index).Tag
                If dr.Cells(Me.SerialNumberColumn.Index).Tag IsNot Nothing Then
                    Dim RowAllSerialNumbers As List(Of ProductSerialNumberInherit) = CType(dr.Cells(Me.SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList()
                    ' Serial- or expiry-controlled products must carry at least one serial number
                    ' or the save stops.
                    If ProductNo.ProductControlTypeNo = EnumProductControlType.SNControl Or ProductNo.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                        If dr.Cells(Me.SerialNumberColumn.Index).Tag Is Nothing Then
                            ShowSNCantNullWarning()
                            Exit Sub
                        ElseIf RowAllSerialNumbers.Count = 0 Then
                            ShowSNCantNullWarning()
                            Exit Sub
                        End If
                    End If

                    ' Each serial number is re-linked to the newly numbered detail through
                    ' DetailNo, and a blank RefNo defaults to this shipping's number.
                    Dim ShippingSerialNumbers = From r In RowAllSerialNumbers Select New ProductSerialNumberInherit() With {.DetailNo = Item.ShippingDetailNo, .ExpiredDate = r.ExpiredDate, .ProductNo = r.ProductNo, .ProductSerialNumberID = r.ProductSerialNumberID, .ProductSerialNumberNo = r.ProductSerialNumberNo, .Qty = r.Qty, .RefNo = If(r.RefNo Is Nothing OrElse r.RefNo.Trim = "", objShipping.ShippingNo, r.RefNo)}

                    AllSerialNumber.AddRange(ShippingSerialNumbers.ToList())

                End If
                AllShippingDetail.Add(Item)
            Next
            ' A shipping with no valid product rows is refused.
            If AllShippingDetail.Count = 0 Then
                ShowShippingDetailWarning()
                Exit Sub
            End If

            Dim IsSaveSuccess As Boolean = False
            Dim allObj As New List(Of Shipping)
            ' Add inserts directly; Edit deletes the stored record and then inserts the new
            ' version, handing messageall from the delete call to the save call. If the delete
            ' reports failure, IsSaveSuccess stays False and the failure message is shown.
            If _State = StatusForm.Add Then
                IsSaveSuccess = SQL.SaveShippingWithSP(objShipping, AllShippingDetail, AllSerialNumber, Nothing, True)
            Else
                'mark as delete pada yang lama
                Dim messageall As XElement = Nothing
                allObj.Add(_EditedObject)
                If SQL.DeleteShippingWithSP(allObj, messageall, False) Then
                    'insert yang baru
                    IsSaveSuccess = SQL.SaveShippingWithSP(objShipping, AllShippingDetail, AllSerialNumber, messageall, False)
                End If
            End If

            ' Save and a declined continue both close with OK, which refreshes the list; accepting
            ' continue keeps the form open in Add with cleared fields.
            If IsSaveSuccess Then
                If Isnext Then
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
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
                ShowSaveFailed()
            End If
        End If
    End Sub

#End Region

#Region "Grid"

    ''' <summary>
    ''' Accepts a DataRow, DataRowView or Product; anything else, Nothing included, takes the
    ''' clearing branch at the end.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object)
        Dim Item As Product = Nothing
        If TypeOf (obj) Is DataRow Then
            Item = SQL.ConvertToObject(Of Product)(obj)
        ElseIf TypeOf (obj) Is DataRowView Then
            Item = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf (obj) Is Product Then
            Item = obj
        End If

        If Not Item Is Nothing Then
            Dim dr As DataGridViewRow = VDataGridView1.Rows(RowIdx)

            ' For serial- or expiry-controlled products the quantity is locked because it is set
            ' from the sum of the chosen serial numbers.
            If Item.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                dr.Cells(Me.QtyColumn.Index).ReadOnly = True
            Else
                dr.Cells(Me.QtyColumn.Index).ReadOnly = False
            End If

            dr.Cells(ProductNoColumn.Index).Value = Item.ProductNo
            dr.Cells(ProductIDColumn.Index).Value = Item.ProductID
            dr.Cells(ProductIDColumn.Index).Tag = Item
            dr.Cells(ProductNameColumn.Index).Value = Item.ProductName
            ' The product's base unit is inserted at index 0 with a conversion value of 1, ahead
            ' of its other units, and selected as the default.
            If Not Item.Unit.Trim = "" Then
                Dim allUnit As List(Of ProductUnit) = SQL.SelectProductUnitByProductNo(Item.ProductNo, "")
                Dim UnitProduct As New ProductUnit
                UnitProduct.ConvertionValue = 1
                UnitProduct.ProductNo = Item.ProductNo
                UnitProduct.UnitName = Item.Unit
                allUnit.Insert(0, UnitProduct)
                Dim cellunit As DataGridViewComboBoxCell = CType(dr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                cellunit.DisplayMember = DbColumns.UnitName
                cellunit.ValueMember = DbColumns.UnitName
                ' DataSource is assigned after the display and value members and before Value, so
                ' the value can match an item in the list.
                cellunit.DataSource = allUnit
                cellunit.Value = Item.Unit
            Else
                ' A product with a blank base unit gets a locked unit cell whose only option is an
                ' empty unit name.
                Dim cellunit As DataGridViewComboBoxCell = CType(dr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                cellunit.ReadOnly = True
                Dim AllProductUnit As New List(Of ProductUnit)
                Dim prodUnit As New ProductUnit
                prodUnit.ProductNo = Item.ProductNo
                prodUnit.UnitName = ""
                prodUnit.ConvertionValue = 1
                AllProductUnit.Add(prodUnit)
                cellunit.ValueMember = DbColumns.UnitName
                cellunit.DisplayMember = DbColumns.UnitName
                cellunit.DataSource = AllProductUnit
            End If
        Else
            ' Clearing resets only the product and unit cells; warehouse, quantity, sales and
            ' serial-number cells keep their values.
            Dim dr As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            dr.Cells(ProductNoColumn.Index).Value = Nothing
            dr.Cells(ProductIDColumn.Index).Value = Nothing
            dr.Cells(ProductIDColumn.Index).Tag = Nothing
            dr.Cells(ProductNameColumn.Index).Value = Nothing
            Dim cellunit As DataGridViewComboBoxCell = CType(dr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
            cellunit.Value = Nothing
            cellunit = CType(dr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
            cellunit.DisplayMember = Nothing
            cellunit.ValueMember = Nothing
            cellunit.DataSource = Nothing
            cellunit.Value = Nothing
        End If
    End Sub

    Private Sub VDataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            Exit Sub
        ElseIf e.ColumnIndex = UnitColumn.Index Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Combo cells such as unit and warehouse switch to an editable drop-down whose typed text is
    ''' suggested from the list items.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf (e.Control) Is DataGridViewComboBoxEditingControl Then
            Dim cb As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

    ''' <summary>
    ''' The browse button in the product ID cell lets the user pick from all inventory items.
    ''' EndEdit runs first so a pending typed value does not overwrite the chosen product; the
    ''' dirty-notification pair wraps the row update.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim frm As New BrowseForm
            frm.BrowseType = BrowseTypes.AllInventoryItems
            If frm.ShowDialog() = DialogResult.OK Then
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, frm.SelectedObject)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            frm.Dispose()
        ElseIf e.ColumnIndex = SerialNumberColumn.Index Then
        End If
    End Sub


    Private Sub VDataGridView1_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        ' Deleting a row asks for confirmation only when ConfirmDeleteRow is on, and answering No
        ' cancels the delete.
        If MySettings.ConfirmDeleteRow Then
            If ShowUserDeletingRowWarning() = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A typed product ID is uppercased before the lookup, so abc1 finds ABC1; an unknown ID
    ''' returns Nothing and UpdateRow clears the row's product cells.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                Exit Sub
            End If
            Dim data As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
            VDataGridView1.NotifyCurrentCellDirty(True)
            UpdateRow(e.RowIndex, data)
            VDataGridView1.NotifyCurrentCellDirty(False)
        ElseIf e.ColumnIndex = UnitColumn.Index Then
        End If
    End Sub

    ''' <summary>
    ''' Clicking the serial-number cell opens the picker only for rows whose product is serial- or
    ''' expiry-controlled; IsIn False marks the selection as outgoing stock.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim dataProduct As Product = CType(VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag, Product)
            If dataProduct IsNot Nothing Then
                If dataProduct.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                    Dim frm As New SerialNumberForm
                    frm.Product = dataProduct
                    frm.IsIn = False

                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        ' A DataTable in the Tag is not passed on, so the dialog then starts
                        ' without a row selection.
                        If Not TypeOf (VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag) Is DataTable Then
                            frm.RowSN = CType(VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
                        End If
                    End If

                    ' Working copy of the pool without this row's own serial numbers, matched by
                    ' ID, so the row's new selection can replace them instead of being added
                    ' twice.
                    Dim AllProductSN = AllRowSN.ToList()

                    If frm.RowSN IsNot Nothing Then
                        AllProductSN = (From p In AllProductSN Where Not (From q In frm.RowSN Select q.ProductSerialNumberID).Contains(p.ProductSerialNumberID) Select p).ToList()
                    End If

                    frm.AllRowSN = AllRowSN
                    If frm.ShowDialog() = DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = frm.RowSN

                        ' The quantity becomes the sum of the selected serial quantities, so three
                        ' numbers of quantity 1 each give 3.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = frm.RowSN.Sum(Function(x) x.Qty)

                        AllProductSN.AddRange(frm.RowSN)

                        ' The pool becomes the other rows' numbers plus this row's new set; the
                        ' dialog itself received the full pool, this row included.
                        AllRowSN = AllProductSN
                    End If
                    frm.Dispose()
                End If
            End If
        End If
    End Sub
#End Region

#Region "Form Control Event Sub"
    ''' <summary>
    ''' Typing or leaving a shipping ID that already exists switches the form to Edit and loads that
    ''' record. In Edit it returns when the ID is unchanged, ignoring case and surrounding spaces.
    ''' An unknown ID leaves the form as it is.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.ShippingID.ToUpper.Trim = ShippingNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                Exit Sub
            End If
        End If

        Dim Item As Shipping = SQL.SelectObject(Of Shipping)(DbColumns.ShippingID, ShippingNoMultiTypeTextBox.Text, "")
        If Item IsNot Nothing Then
            Status = StatusForm.Edit
            _EditedObject = Item
            LoadData(Item)
        End If
    End Sub

    Private Sub TransferNoMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ShippingNoMultiTypeTextBox.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            FindData()
        End If
    End Sub

    Private Sub TransferNoMultiTypeTextBox_LostFocus(sender As Object, e As System.EventArgs) Handles ShippingNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    ''' <summary>
    ''' Returns True when any committed row already references the sales detail, which keeps the
    ''' sales import from adding the same line twice.
    ''' </summary>
    Private Function HasSalesDetailRow(ByVal SalesDetailNo As String) As Boolean
        For Each Row As DataGridViewRow In VDataGridView1.Rows
            If Not Row.IsNewRow AndAlso Row.Cells(SalesDetailNoColumn.Index).Value IsNot Nothing AndAlso Row.Cells(SalesDetailNoColumn.Index).Value.ToString = SalesDetailNo Then Return True
        Next
        Return False
    End Function

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    ''' <summary>
    ''' Imports open lines of the chosen customer's sales into the grid; a customer must be selected
    ''' first because it filters the sales list.
    ''' </summary>
    Private Sub BrowseSalesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrowseSalesToolStripMenuItem.Click
        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowCustomerWarning()
        Else
            Dim FrmMSF As New MultiSelectForm
            FrmMSF.WhereNo = CustomerMultiColumnComboBox.SelectedValue.ToString()
            FrmMSF.BrowseType = MultiSelectForm.BrowseTypes.SalesInShipping
            FrmMSF.Source = _SelectedShipping

            If FrmMSF.ShowDialog = DialogResult.OK Then
                ' Only newly added rows are created here; rows from earlier imports stay in the
                ' grid even if their sales number was unchecked.
                _SelectedShipping.Clear()
                _SelectedShipping.AddRange(FrmMSF.CheckedObjects.ToArray())
                For m = 0 To _SelectedShipping.Count - 1
                    Dim SalesNo As String = _SelectedShipping.Item(m)
                    Dim alldetail As List(Of SalesDetail) = SQL.SelectTable(Of SalesDetail)(DbColumns.SalesNo & "='" & Replace(SalesNo, "'", "''") & "'", -1, "")

                    For Each detail As SalesDetail In alldetail
                        Dim Item As SalesDetail = detail

                        ' Fully shipped sales lines, and lines already in the grid, are skipped.
                        If (Item.Qty - Item.QtyShipped) = 0 OrElse HasSalesDetailRow(Item.SalesDetailNo) Then
                            Continue For
                        End If

                        Dim ridx As Integer = VDataGridView1.Rows.Add()
                        Dim dr As DataGridViewRow = VDataGridView1.Rows(ridx)
                        Dim item2 As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, Item.ProductNo, "")
                        ' UpdateRow binds product and unit list first, then the sales line's own
                        ' unit is written so it can match that list.
                        UpdateRow(ridx, item2)

                        Dim it As Sales = SQL.SelectObject(Of Sales)(DbColumns.SalesNo, Item.SalesNo, "")
                        dr.Cells(SalesNoColumn.Index).Value = Item.SalesNo
                        dr.Cells(SalesDetailNoColumn.Index).Value = Item.SalesDetailNo
                        dr.Cells(WarehouseColumn.Index).Value = Item.WarehouseNo
                        ' The quantity is prefilled with what remains to ship: Qty 10 with
                        ' QtyShipped 4 gives 6.
                        dr.Cells(QtyColumn.Index).Value = Item.Qty - Item.QtyShipped
                        remainingQty = Item.Qty - Item.QtyShipped
                        dr.Cells(UnitColumn.Index).Value = Item.UnitName.Trim
                        ' Serial numbers tied to the sales detail are attached to the row and
                        ' added to the shared pool.
                        Dim allSN As List(Of ProductSerialNumberInherit) = SQL.SelectSerialNumberBySIDetailNo(Item.SalesDetailNo)
                        dr.Cells(SerialNumberColumn.Index).Tag = allSN
                        If allSN IsNot Nothing Then
                            AllRowSN.AddRange(allSN)
                        End If
                    Next
                Next
            End If
            FrmMSF.Dispose()
        End If
    End Sub

#End Region

#Region "Browse"
    ''' <summary>
    ''' The chosen customer is added to the combo's items before being selected, so customers
    ''' missing from the initial binding can still be set.
    ''' </summary>
    Private Sub BrowseCustomerButton_Click(sender As Object, e As EventArgs) Handles BrowseCustomerButton.Click
        Dim frm As New BrowseForm
        frm.BrowseType = BrowseTypes.Customer
        If frm.ShowDialog() = DialogResult.OK Then
            Binding.RebindingCustomerComboBox(CType(frm.SelectedObject(), Customer), Me.CustomerMultiColumnComboBox)
            Me.CustomerMultiColumnComboBox.SelectedValue = CType(frm.SelectedObject(), Customer).CustomerNo
        End If
        frm.Dispose()
    End Sub

#End Region

#Region "TextEvent"

    ''' <summary>
    ''' Lookups on the shipping ID run from KeyPress and LostFocus through FindData, not from text
    ''' changes.
    ''' </summary>
    Private Sub ShippingNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles ShippingNoMultiTypeTextBox.TextChanged

    End Sub
#End Region

End Class
