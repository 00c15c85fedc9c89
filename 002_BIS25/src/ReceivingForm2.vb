' A receiving entry form that loads an existing receiving and its detail lines for editing,
' rebuilds one from a user-log snapshot for read-only viewing, or starts a new one with a
' generated ID. Save writes the header and grid lines back through stored-procedure calls. Each
' grid row keeps its Product in the Tag of the product ID cell. It also keeps either a
' serial-number list or a combination DataTable in the Tag of the serial-number cell: UpdateRow
' fills the product side, and LoadData, LoadLogData and the purchase browse fill the rest. Status
' must be set before the form loads, because Load branches on it. Print turns the grid into flat
' invoice rows for a report layout file.
Imports DevExpress.XtraBars
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Public Class ReceivingForm2

#Region "Declaration"

    ''' <summary>
    ''' The receiving being edited. LoadData replaces it with the freshly loaded header, Save's edit
    ''' path replaces it with a clone of the database copy, and it is cleared in View state and
    ''' after save-and-continue. Save, Print and FindData read its ReceivingNo or ReceivingID.
    ''' </summary>
    Private _EditedObject As Receivings2
    ''' <summary>
    ''' Log entry whose OldObject holds the serialized snapshot; it is read only when the form loads
    ''' in View state.
    ''' </summary>
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Starts at None, and Save returns at once while the state is None or View, so the caller has
    ''' to set Status to Add or Edit before saving is possible.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    ''' <summary>
    ''' Chosen by AddPriviewFileName; Print uses its FileName whenever no template file name is
    ''' passed in.
    ''' </summary>
    Private DefaultReceivingInvoice As InvoiceTemplate = Nothing
    ''' <summary>
    ''' Serial-number entries gathered from every row that LoadData, LoadLogData, the purchase
    ''' browse or the serial-number dialog has filled; the whole list is handed to SerialNumberForm.
    ''' </summary>
    Private AllRowSN As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
    ''' <summary>
    ''' Purchase numbers last checked in the multi-select dialog; it is passed back as the dialog's
    ''' Source on the next browse and replaced when the dialog returns OK.
    ''' </summary>
    Private _SelectedShipping As List(Of String) = New List(Of String)
    ''' <summary>
    ''' True only between SplitButton2's DropDownOpened and DropDownClosing, and read by
    ''' PreviewToolStripMenuItem_Click.
    ''' </summary>
    Private SplitExpand As Boolean = False
    ''' <summary>
    ''' Set only in the save-and-continue branch of Save and read by FormClosing.
    ''' </summary>
    Private _HasSaved As Boolean = False

#End Region
#Region "Properties"

    ''' <summary>
    ''' Set by the caller before showing the form in View state; Load deserializes its OldObject.
    ''' </summary>
    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    ''' <summary>
    ''' Set by the caller before showing the form in Edit state. Load only needs its ReceivingNo,
    ''' because LoadData reloads the full record and replaces this value.
    ''' </summary>
    Public Property EditedObject() As Receivings2
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Receivings2)
            _EditedObject = value
        End Set
    End Property

#End Region

#Region "Interface"
    ''' <summary>
    ''' Applies the theme color to the buttons. Transparancy is read as a percentage, so a setting
    ''' of 85 gives an Opacity of 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
#End Region

#Region "override"
    ''' <summary>
    ''' Add creates a new receiving, Edit changes an existing one, View shows a log snapshot
    ''' read-only, and None is the initial state, in which Save does nothing.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' The event is raised before _State is assigned, and only when the value differs. Handlers
    ''' must therefore read the new state from the event argument, because _State still holds the
    ''' old one.
    ''' </summary>
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            If value <> _State Then
                ' Setting the same state twice raises nothing, so the caption only changes on a
                ' real transition.
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

#End Region

#Region "Form"
    ''' <summary>
    ''' The form disposes itself once it closes, so a closed instance cannot be shown again.
    ''' </summary>
    Private Sub ItemTransferInForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub
    Private Sub ItemTransferInForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The receiving list is refreshed after a successful save, which is what sets OK, and also
        ' after one made with save and continue, even if the form is then closed with Cancel.
        If DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshReceiving()
        End If
    End Sub
    ''' <summary>
    ''' Load sets permissions from module flags, binds the lookup combos and the warehouse column
    ''' from one query, and then fills the form according to _State. The template menu is built
    ''' last, the same way in every state.
    ''' </summary>
    Private Sub ItemTransferInForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' The validate checkbox only appears, and can only be ticked, when the
        ' AllowValidateReceiving module is present. Otherwise it stays unchecked, and Save clears
        ' the validation stamp.
        ValidateCheckBox.Visible = SQL.HasOtherModule(OtherModuleItemTypes.AllowValidateReceiving, ObjectTypes.Form)
        ValidateCheckBox.Enabled = ValidateCheckBox.Visible
        ' LockReceivingDate freezes the shipping date picker. LockPreview turns off both preview
        ' and print, because Print follows Preview's enabled state.
        ShippingDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockReceivingDate, ObjectTypes.Form)
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, ObjectTypes.Form)
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        ' An empty filter is passed, and the generic call returns shipping types, shipments and
        ' warehouses mixed in one List(Of Object); OfType splits them for each binding.
        Dim alllist As List(Of Object) = SQL.SelectTable(Of ShippingType, Shipment, Warehouse)("")
        Binding.BindShippingTypeToComboBox(ShippingTypeNoMultiColumnComboBox, alllist.OfType(Of ShippingType).ToList)
        Binding.BindShipmentToComboBox(ShipmentNoMultiColumnComboBox, alllist.OfType(Of Shipment).ToList)

        ' The warehouse column stores WarehouseNo and shows WarehouseName, so detail rows put
        ' WarehouseNo into the cell, and Save reads it back with ToString.
        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = alllist.OfType(Of Warehouse).ToList
        ' Typing the column as Decimal lets the CDec calls in Save and Print work on numeric
        ' values; the display format comes from DecimalFormat.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat

        ' Edit reloads the record by its number. View deserializes the log snapshot and disables
        ' every save path. Add and None both get a freshly generated ID.
        If _State = StatusForm.Edit Then
            If _EditedObject IsNot Nothing Then
                LoadData(_EditedObject)
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' ListType tells the deserializer which types the snapshot may contain. The
                    ' result is a mixed list shaped like the stored-procedure result that LoadData
                    ' uses.
                    Dim allobj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(allobj)
                End If
                ' In View there is no edited object, so Print takes its number from its argument
                ' and FindData returns before looking anything up.
                _EditedObject = Nothing
            End If
            ' Save, save-and-continue and the split button are turned off, because a log snapshot
            ' must not be written back.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        Else

            ' Save checks this ID again for a clash before inserting, since another user may take
            ' it in the meantime.
            ShippingNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Receiving2, DbColumns.ReceivingID, PrimaryColumns.StrReceivingNo)
        End If
        AddPriviewFileName()
        If Not IsInitializing Then SetStatusReady()
    End Sub
    ''' <summary>
    ''' Picks the template that Print uses by default, and only builds a submenu when there is a
    ''' choice to make. For example, three Receiving templates give three submenu items, while a
    ''' single template gives none, and a Preview click then prints with that template directly.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim allinvoice As List(Of InvoiceTemplate) = SQL.AllInvoiceTemplate
        If allinvoice IsNot Nothing AndAlso allinvoice.Count > 0 Then
            ' Only Receiving templates are offered. The one marked IsDefault is used, otherwise
            ' the first.
            Dim rblinvoice As List(Of InvoiceTemplate) = (From p In allinvoice
                                                                       Where p.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Receiving
                                                                       Select p).ToList
            If rblinvoice IsNot Nothing AndAlso rblinvoice.Count > 0 Then
                DefaultReceivingInvoice = (From p In rblinvoice
                                           Where p.IsDefault = True
                                           Select p).FirstOrDefault
                If DefaultReceivingInvoice Is Nothing Then
                    DefaultReceivingInvoice = rblinvoice(0)
                End If

                If rblinvoice.Count > 1 Then
                    For Each invoice In rblinvoice
                        ' The item's Name carries the template file name, which
                        ' PreviewPurchaseFileNameClick hands to Print.
                        Dim item As New ToolStripMenuItem(invoice.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        item.Name = invoice.FileName
                        item.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(item)
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Previews with the chosen template's file instead of the default one; the receiving number
    ''' comes from _EditedObject inside Print.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim selectedInvoice As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Print(True, Nothing, selectedInvoice.Name)
    End Sub
#Region "Get Data"
    ''' <summary>
    ''' The ReceivingEdit stored procedure returns the header, details, serial numbers, products,
    ''' units and product details in one mixed list, and each kind is pulled out with OfType. If no
    ''' header comes back, the method exits before touching buttons or fields.
    ''' </summary>
    Private Sub LoadData(ByVal obj As Receivings2)
        Dim allobj As List(Of Object) = SQL.SelectLoadDetailUsingSP(EnumSelectStoreProcedure.ReceivingEdit, obj.ReceivingNo, "")
        ' The argument only supplies the ReceivingNo; from here on obj is the freshly loaded
        ' header.
        obj = (From p In allobj.OfType(Of Receivings2)()).FirstOrDefault
        If obj IsNot Nothing Then
            _EditedObject = obj
        Else
            Exit Sub
        End If

        ' Save is enabled only with update rights on Receiving. A validated receiving stays editable
        ' just for its validator (compared ignoring case) or for users with AllowEditValidateReceiving.
        If SQL.CanUpdate(ModuleItemTypes.Receiving, ObjectTypes.Form) Then
            If obj.HasValidate Then
                If obj.ValidateBy.ToUpper = SQL.LoginUser.UserName.ToUpper Then
                    SaveButton.Enabled = True
                Else
                    If SQL.HasOtherModule(OtherModuleItemTypes.AllowEditValidateReceiving, ObjectTypes.Form) Then
                        SaveButton.Enabled = True
                    Else
                        SaveButton.Enabled = False
                    End If
                End If
            Else
                SaveButton.Enabled = True
            End If
        Else
            SaveButton.Enabled = False
        End If
        ' Save-and-continue and save-and-print follow the Save button, so the rights check above
        ' governs all three.
        NextButton.Enabled = SaveButton.Enabled
        SavePrintToolStripMenuItem.Enabled = SaveButton.Enabled

        InfoLabel.Visible = True
        ' Shows a two-digit day, month and year followed by 24-hour time with seconds.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        ' vbCr puts the edited line under the created line in the label.
        InfoLabel.Text &= vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        DriverNameMultiTypeTextBox.Text = obj.ReceivedBy
        ShippingNoMultiTypeTextBox.Text = obj.ReceivingID
        ShippingDateTimePicker.Value = obj.ShippingDate
        ' The combos are only set when the stored value is present, so an empty value leaves the
        ' current selection in place.
        If obj.ShippingTypeNo IsNot Nothing Then ShippingTypeNoMultiColumnComboBox.SelectedValue = obj.ShippingTypeNo
        If obj.ShipmentNo IsNot Nothing Then ShipmentNoMultiColumnComboBox.SelectedValue = obj.ShipmentNo
        ShipDateDateTimePicker.Value = obj.ShipDate
        DescriptionMultiTypeTextBox.Text = obj.Description
        ' The rows are cleared before the refill, so loading another receiving through FindData
        ' replaces the grid instead of adding to it.
        VDataGridView1.Rows.Clear()
        Dim alldetail As List(Of ZENTAVIO.ReceivingDetails2) = allobj.OfType(Of ZENTAVIO.ReceivingDetails2).ToList
        ' The combination view for the whole receiving is fetched once, with quotes doubled in the
        ' number (O'B becomes O''B), and filtered per detail further down.
        Dim fulltable As DataTable = SQL.SelectInherit(EnumSelectInheritType.ReceivingDetailCombinationView, " WHERE " & ZENTAVIO.AlriVio.DbTable.ReceivingDetailCombination & "." & ZENTAVIO.AlriVio.DbColumns.ReceivingNo & "='" & Replace(obj.ReceivingNo, "'", "''") & "'", False)
        Dim allserialnumber As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = allobj.OfType(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit).ToList
        Dim allproduct As List(Of ZENTAVIO.Product) = allobj.OfType(Of ZENTAVIO.Product).ToList
        Dim allproductunit As List(Of ZENTAVIO.ProductUnit) = allobj.OfType(Of ZENTAVIO.ProductUnit).ToList
        Dim allproductdetail As List(Of ZENTAVIO.ProductDetail) = allobj.OfType(Of ZENTAVIO.ProductDetail).ToList
        ' Each detail gets a new row. UpdateRow receives the preloaded product lists, so it does
        ' not query per row. The stored unit, purchase link, warehouse and quantity are then
        ' written over what UpdateRow set.
        For iCount As Integer = 0 To alldetail.Count - 1
            Dim rowIdx As Integer = VDataGridView1.Rows.Add()
            Dim myRow As DataGridViewRow = VDataGridView1.Rows(rowIdx)
            Dim detail As ZENTAVIO.ReceivingDetails2 = alldetail(iCount)
            Dim rowproduct As Product = (From p In allproduct
                                 Where p.ProductNo = detail.ProductNo
                                 Select p).FirstOrDefault
            ' This must run before the unit is written, because UpdateRow replaces the unit
            ' combo's data source and sets the product's base unit as its value.
            UpdateRow(rowIdx, rowproduct, allproduct, allproductdetail, allproductunit)
            myRow.Cells(UnitColumn.Index).Value = detail.UnitName.Trim
            myRow.Cells(SalesNoColumn.Index).Value = detail.PurchaseNo
            ' The purchase is looked up per line to fill the purchase ID and supplier cells. If it
            ' is not found, those cells stay empty, and the line still loads.
            Dim allpurchase As DataTable = SQL.SelectInherit(EnumSelectInheritType.PurchaseInherit, " WHERE " & ZENTAVIO.AlriVio.DbColumns.PurchaseNo & " = '" & Replace(detail.PurchaseNo, "'", "''") & "'", False)
            If allpurchase IsNot Nothing AndAlso allpurchase.Rows.Count > 0 Then
                myRow.Cells(PurchaseIDColumn.Index).Value = allpurchase.Rows(0)(ZENTAVIO.AlriVio.DbColumns.PurchaseID)
                myRow.Cells(SupplierNoColumn.Index).Value = allpurchase.Rows(0)(ZENTAVIO.AlriVio.DbColumns.SupplierNo)
                myRow.Cells(SupplierNameColumn.Index).Value = allpurchase.Rows(0)(ZENTAVIO.AlriVio.DbColumns.SupplierName)
            End If
            myRow.Cells(SalesDetailNoColumn.Index).Value = detail.PurchaseDetailNo
            myRow.Cells(WarehouseColumn.Index).Value = detail.WarehouseNo
            myRow.Cells(QtyColumn.Index).Value = detail.Qty
            ' The kind of Tag depends on the control type: a List of serial entries for expiry- or
            ' serial-controlled products, and a DataTable for combinations. CellContentClick, Save
            ' and Print all test the Tag's type or the product's control type to tell them apart.
            If rowproduct.ProductControlTypeNo = EnumProductControlType.ExpControl Or rowproduct.ProductControlTypeNo = EnumProductControlType.SNControl Then
                Dim rowserialnumber As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = (From q In allserialnumber
                                                                                   Where q.DetailNo = detail.ReceivingDetailNo
                                                                                   Select q).ToList
                myRow.Cells(SerialNumberColumn.Index).Tag = rowserialnumber
                ' ToList never returns Nothing, so for these control types the warehouse cell is
                ' always locked and the entries are added to AllRowSN, even when the list is
                ' empty.
                If Not rowserialnumber Is Nothing Then
                    myRow.Cells(WarehouseColumn.Index).ReadOnly = True
                    AllRowSN.AddRange(rowserialnumber)
                End If
            ElseIf rowproduct.ProductControlTypeNo = EnumProductControlType.Combination Then
                ' CopyToDataTable throws on an empty sequence, which is why the Tag is only set
                ' when at least one row matches.
                Dim combinationrow() As DataRow = fulltable.Select(ZENTAVIO.AlriVio.DbColumns.ReceivingDetailNo & "='" & detail.ReceivingDetailNo & "'")
                If combinationrow.Length > 0 Then myRow.Cells(SerialNumberColumn.Index).Tag = combinationrow.CopyToDataTable
                combinationrow = Nothing
            End If

        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from a log snapshot. The snapshot holds the header, details, combination
    ''' rows and ReceivingSN rows but no product data, so products, units, product details and
    ''' serial numbers are queried again by key from the current tables.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim obj As Receivings2 = (From p In Allobj.OfType(Of Receivings2)()).FirstOrDefault
            ' A snapshot without a header leaves the form untouched.
            If obj Is Nothing Then Exit Sub
            DriverNameMultiTypeTextBox.Text = obj.ReceivedBy

            InfoLabel.Visible = True
            InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text &= vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

            ShippingNoMultiTypeTextBox.Text = obj.ReceivingID
            ShippingDateTimePicker.Value = obj.ShippingDate
            If obj.ShippingTypeNo IsNot Nothing Then ShippingTypeNoMultiColumnComboBox.SelectedValue = obj.ShippingTypeNo
            If obj.ShipmentNo IsNot Nothing Then ShipmentNoMultiColumnComboBox.SelectedValue = obj.ShipmentNo
            ShipDateDateTimePicker.Value = obj.ShipDate
            DescriptionMultiTypeTextBox.Text = obj.Description

            VDataGridView1.Rows.Clear()
            Dim alldetail As List(Of ZENTAVIO.ReceivingDetails2) = Allobj.OfType(Of ZENTAVIO.ReceivingDetails2).ToList
            Dim allcombination As List(Of ZENTAVIO.ReceivingDetailCombination) = Allobj.OfType(Of ZENTAVIO.ReceivingDetailCombination).ToList
            ' The table is built by hand with the columns the combination view provides, so the
            ' per-row filter and the Tag below work exactly as they do in LoadData.
            Dim fulltable As New DataTable
            fulltable.Columns.Add(DbColumns.ReceivingDetailNo)
            fulltable.Columns.Add(DbColumns.ReceivingNo)
            fulltable.Columns.Add(DbColumns.CombinationNo, GetType(Long))
            fulltable.Columns.Add(DbColumns.Qty, GetType(Decimal))
            fulltable.Columns.Add(DbColumns.CombinationName)
            If allcombination IsNot Nothing AndAlso allcombination.Count > 0 Then
                ' Combination numbers are joined without quotes for a numeric IN list (for example
                ' 4,9,12), and their names are then read from ProductCombinationView in one query.
                Dim allcombinationid As String = ""
                Dim allcombinationq = (From p In allcombination Select p.CombinationNo)
                allcombinationid = String.Join(",", allcombinationq.ToArray)
                Dim tblcombination As DataTable = SQL.SelectInherit(EnumSelectInheritType.ProductCombinationView, " Where " & DbColumns.CombinationNo & " IN (" & allcombinationid & ")", False)
                For Each row As ZENTAVIO.ReceivingDetailCombination In allcombination
                    Dim combinationdr As DataRow = fulltable.NewRow
                    combinationdr(DbColumns.ReceivingDetailNo) = row.ReceivingDetailNo
                    combinationdr(DbColumns.ReceivingNo) = row.ReceivingNo
                    combinationdr(DbColumns.CombinationNo) = row.CombinationNo
                    combinationdr(DbColumns.Qty) = row.Qty
                    ' CombinationNo is a Long column, so the filter has no quotes. When no name is
                    ' found, the name column stays DBNull.
                    Dim combinationname() As DataRow = tblcombination.Select(DbColumns.CombinationNo & " = " & row.CombinationNo)
                    If combinationname.Length > 0 Then combinationdr(DbColumns.CombinationName) = CStr(combinationname(0)(DbColumns.CombinationName))
                    fulltable.Rows.Add(combinationdr)
                    combinationname = Nothing
                Next
            End If
            Dim allsalesseriesnumber As List(Of ZENTAVIO.ReceivingSN) = Allobj.OfType(Of ZENTAVIO.ReceivingSN).ToList
            ' The numbers are escaped and joined with "','", and the format string adds the outer
            ' quotes. For example, A1 and B'2 become IN ('A1','B''2'). An empty list gives IN
            ' (''), which matches nothing.
            Dim allproductstring As String = ""
            If alldetail IsNot Nothing AndAlso alldetail.Count > 0 Then
                Dim productno = (From p In alldetail Select Replace(p.ProductNo, "'", "''"))
                allproductstring = String.Join("','", productno.ToArray)
            End If
            Dim allsnstring As String = ""
            If allsalesseriesnumber IsNot Nothing AndAlso allsalesseriesnumber.Count > 0 Then
                Dim snno = (From p In allsalesseriesnumber Select Replace(p.ProductSerialNumberNo, "'", "''"))
                allsnstring = String.Join("','", snno.ToArray)
            End If
            ' Four SELECT statements go as one batch, and the generic call returns their rows
            ' mixed in one list, split by OfType below.
            Dim allproduct As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.Product, DbColumns.ProductNo, allproductstring)
            Dim allproductunit As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductUnit, DbColumns.ProductNo, allproductstring)
            Dim allproductdetail As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductDetail, DbColumns.ProductNo, allproductstring)
            Dim allproductserialnumber As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductSerialNumber, DbColumns.ProductSerialNumberNo, allsnstring)
            Dim alllist As List(Of Object) = SQL.SelectTable(Of Product, ProductUnit, ProductDetail, ProductSerialNumber)(allproduct & allproductunit & allproductdetail & allproductserialnumber)
            Dim allproductserialnumberobj As List(Of ProductSerialNumber) = alllist.OfType(Of ProductSerialNumber).ToList
            Dim allsalesserialnumberinherit As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)()
            ' A Group Join followed by From over the group behaves as an inner join, so a
            ' ReceivingSN entry without a matching serial-number row is dropped. Each joined entry
            ' takes its product and ID from the master row, and its quantity, detail and receiving
            ' numbers from the snapshot.
            If allproductserialnumberobj IsNot Nothing AndAlso allproductserialnumberobj.Count > 0 Then
                allsalesserialnumberinherit = (From n In allsalesseriesnumber
                                              Group Join t In allproductserialnumberobj
                                              On n.ProductSerialNumberNo Equals t.ProductSerialNumberNo Into grp = Group
                                          From Q In grp
                                          Select New ZENTAVIO.AlriVio.ProductSerialNumberInherit With {.DetailNo = n.ReceivingDetailNo, .ProductNo = Q.ProductNo, .ProductSerialNumberID = Q.ProductSerialNumberID, .ProductSerialNumberNo = n.ProductSerialNumberNo, .RefNo = n.ReceivingNo, .QtyInvoice = n.Qty, .Qty = n.Qty}).ToList
            End If
            Dim allproductobj As List(Of Product) = alllist.OfType(Of Product).ToList
            Dim allproductunitobj As List(Of ProductUnit) = alllist.OfType(Of ProductUnit).ToList
            Dim alldetailobj As List(Of ProductDetail) = alllist.OfType(Of ProductDetail).ToList

            ' Fills the rows the same way LoadData does, but from the lists queried above instead
            ' of the stored-procedure result.
            For iCount As Integer = 0 To alldetail.Count - 1
                Dim rowIdx As Integer = VDataGridView1.Rows.Add()
                Dim myRow As DataGridViewRow = VDataGridView1.Rows(rowIdx)
                Dim detail As ZENTAVIO.ReceivingDetails2 = alldetail(iCount)
                Dim rowproduct As Product = (From p In allproductobj
                                     Where p.ProductNo = detail.ProductNo
                                     Select p).FirstOrDefault
                UpdateRow(rowIdx, rowproduct, allproductobj, alldetailobj, allproductunitobj)
                myRow.Cells(UnitColumn.Index).Value = detail.UnitName.Trim
                myRow.Cells(SalesNoColumn.Index).Value = detail.PurchaseNo
                Dim allpurchase As DataTable = SQL.SelectInherit(EnumSelectInheritType.PurchaseInherit, " WHERE " & ZENTAVIO.AlriVio.DbColumns.PurchaseNo & " = '" & Replace(detail.PurchaseNo, "'", "''") & "'", False)
                If allpurchase IsNot Nothing AndAlso allpurchase.Rows.Count > 0 Then
                    myRow.Cells(PurchaseIDColumn.Index).Value = allpurchase.Rows(0)(ZENTAVIO.AlriVio.DbColumns.PurchaseID)
                    myRow.Cells(SupplierNoColumn.Index).Value = allpurchase.Rows(0)(ZENTAVIO.AlriVio.DbColumns.SupplierNo)
                    myRow.Cells(SupplierNameColumn.Index).Value = allpurchase.Rows(0)(ZENTAVIO.AlriVio.DbColumns.SupplierName)
                End If
                myRow.Cells(SalesDetailNoColumn.Index).Value = detail.PurchaseDetailNo
                myRow.Cells(WarehouseColumn.Index).Value = detail.WarehouseNo
                myRow.Cells(QtyColumn.Index).Value = detail.Qty
                ' Serial entries are matched on the snapshot's ReceivingDetailNo, which the join
                ' above copied into DetailNo.
                If rowproduct.ProductControlTypeNo = EnumProductControlType.ExpControl Or rowproduct.ProductControlTypeNo = EnumProductControlType.SNControl Then
                    Dim rowserialnumber As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = (From s In allsalesserialnumberinherit
                                                  Where s.DetailNo = detail.ReceivingDetailNo
                                                  Select s).ToList
                    myRow.Cells(SerialNumberColumn.Index).Tag = rowserialnumber
                    If Not rowserialnumber Is Nothing Then
                        myRow.Cells(WarehouseColumn.Index).ReadOnly = True
                        AllRowSN.AddRange(rowserialnumber)
                    End If
                ElseIf rowproduct.ProductControlTypeNo = EnumProductControlType.Combination Then
                    Dim combinationrow() As DataRow = fulltable.Select(ZENTAVIO.AlriVio.DbColumns.ReceivingDetailNo & "='" & detail.ReceivingDetailNo & "'")
                    If combinationrow.Length > 0 Then myRow.Cells(SerialNumberColumn.Index).Tag = combinationrow.CopyToDataTable
                    combinationrow = Nothing
                End If
            Next

        End If

    End Sub
#End Region

    ''' <summary>
    ''' Resets the form for the next entry after save-and-continue: a new ID, both dates set to now,
    ''' no combo selection and one blank grid row. Focus goes to the ID box, so leaving it later
    ''' runs FindData against the new ID.
    ''' </summary>
    Private Sub ClearField()
        InfoLabel.Visible = False
        InfoLabel.Text = ""
        ShippingNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Receiving2, DbColumns.ReceivingID, PrimaryColumns.StrReceivingNo)
        ShippingDateTimePicker.Value = Now()
        ShippingTypeNoMultiColumnComboBox.SelectedIndex = -1
        ShipmentNoMultiColumnComboBox.SelectedIndex = -1
        ShipDateDateTimePicker.Value = Now()
        DescriptionMultiTypeTextBox.Text = ""
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()
        ShippingNoMultiTypeTextBox.Focus()
    End Sub

    Private Sub ReceivingForm2_LocationChanged(sender As Object, e As EventArgs) Handles MyBase.LocationChanged

    End Sub

    ''' <summary>
    ''' Add gives "[Baru]", View gives "[View]", and every other state, Edit and None included,
    ''' gives "[Ubah]". The new state is read from e because _State has not been updated yet.
    ''' </summary>
    Private Sub ItemTransferInForm_StatusFormChanged(ByVal sender As System.Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Receiving [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Receiving [View]"
        Else
            Me.Text = "Receiving [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Cancel on its own does not refresh the receiving list; FormClosing only refreshes when
    ''' _HasSaved is set.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' Validates the ID, the driver and each line, builds a Receivings2 header and collects
    ''' details, serial numbers and combinations from the grid. An Add is inserted directly. An Edit
    ''' deletes the previous record and saves the new one, and the save only runs if the delete
    ''' reports success. Any validation failure exits before anything is written.
    ''' </summary>
    Private Sub Save(ByVal Isnext As Boolean, ByVal IsPrint As Boolean)
        ' Ending and committing the edit first makes sure a value still being typed in a cell is
        ' in the grid before the rows are read.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        If _State = StatusForm.View OrElse _State = StatusForm.None Then Exit Sub

        If ShippingNoMultiTypeTextBox.Text.Trim <> "" Then
            'ok
        Else
            MessageBox.ShowShippingNoWarning()
            ShippingNoMultiTypeTextBox.Focus()
            Exit Sub
        End If

        If DriverNameMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowDriverWarning()
            DriverNameMultiTypeTextBox.Focus()
            Exit Sub
        End If
        Dim obj As New Receivings2
        ' A clashing ID can be swapped for a newly generated one or corrected by the user. The
        ' internal ReceivingNo is always generated separately from the user-visible ReceivingID.
        If _State = StatusForm.Add Then
            Dim isExists As Boolean = SQL.CheckCode(DbTable.Receiving2, DbColumns.ReceivingID, ShippingNoMultiTypeTextBox.Text)
            If isExists Then
                If MessageBox.ShowIDHasBeenUsedContinuous = MsgBoxResult.Yes Then
                    ShippingNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Receiving2, DbColumns.ReceivingID, PrimaryColumns.StrReceivingNo)
                Else
                    ShippingNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            obj.ReceivingNo = SQL.GenerateNo(DbTable.Receiving2, DbColumns.ReceivingNo, PrimaryColumns.StrReceivingNo, 10)

        ElseIf _State = StatusForm.Edit Then
            ' The current database copy becomes the base object, keeping fields not set below such
            ' as the creator and branch, and a clone of it goes into _EditedObject for the delete
            ' step. If the record is gone, the user may save it as new: Status turns to Add, the
            ' old ReceivingNo is kept, and the Add block below stamps the creator.
            obj.ReceivingNo = _EditedObject.ReceivingNo
            Dim oldobj As Receivings2 = SQL.SelectObject(Of Receivings2)(DbColumns.ReceivingNo, _EditedObject.ReceivingNo, "")
            If Not oldobj Is Nothing Then
                _EditedObject = IxroRel.Objects.Reflection.Clone(oldobj)
                obj = oldobj
            Else
                If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                    Status = StatusForm.Add
                Else
                    Exit Sub
                End If
            End If
            ' The ID is compared without regard to case. Only a changed ID has to be checked for a
            ' clash, so keeping the record's own ID is accepted.
            If Not _EditedObject.ReceivingID.ToUpper = ShippingNoMultiTypeTextBox.Text.ToUpper Then
                Dim isExists As Boolean = SQL.CheckCode(DbTable.Receiving2, DbColumns.ReceivingID, ShippingNoMultiTypeTextBox.Text)
                If isExists Then
                    MessageBox.ShowIDHasBeenUsed()
                    ShippingNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' The creation fields are stamped only for a new record; in an edit they come over
        ' unchanged from the database copy.
        If _State = StatusForm.Add Then
            obj.CreatedBy = SQL.LoginUser.UserName
            obj.CreatedOn = Now()
            If SQL.LoginUser.BranchNo IsNot Nothing Then obj.BranchNo = SQL.LoginUser.BranchNo
        End If
        obj.ReceivingID = ShippingNoMultiTypeTextBox.Text

        If DriverNameMultiTypeTextBox.Text.Trim <> "" Then
            obj.ReceivedBy = DriverNameMultiTypeTextBox.Text
        End If
        obj.ShippingDate = ShippingDateTimePicker.Value
        ' A combo with no selection stores Nothing, so clearing a combo also clears the saved
        ' value.
        If ShippingTypeNoMultiColumnComboBox.SelectedValue IsNot Nothing Then
            obj.ShippingTypeNo = ShippingTypeNoMultiColumnComboBox.SelectedValue
        Else
            obj.ShippingTypeNo = Nothing
        End If
        If ShipmentNoMultiColumnComboBox.SelectedValue IsNot Nothing Then
            obj.ShipmentNo = ShipmentNoMultiColumnComboBox.SelectedValue
        Else
            obj.ShipmentNo = Nothing
        End If
        obj.ShipDate = ShipDateDateTimePicker.Value
        obj.Description = DescriptionMultiTypeTextBox.Text
        obj.UpdateOn = Now()
        obj.UpdateBy = SQL.LoginUser.UserName
        ' A ticked box stamps the current user and time as validator, and an unticked one clears
        ' both. Every save therefore re-stamps the validation with whoever saved last.
        obj.HasValidate = ValidateCheckBox.Checked
        If obj.HasValidate Then
            obj.ValidateBy = SQL.LoginUser.UserName
            obj.ValidateOn = Now
        Else
            obj.ValidateBy = Nothing
            obj.ValidateOn = Nothing
        End If

        Dim serialnumberlist As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
        Dim details As New List(Of ZENTAVIO.ReceivingDetails2)
        Dim combinations As New List(Of ZENTAVIO.ReceivingDetailCombination)
        ' The sequence only counts saved lines. With ReceivingNo R and a blank first row followed
        ' by two product rows, the detail numbers are R-0001 and R-0002; skipped rows use up no
        ' number.
        Dim urutan As Integer = 0
        For Each myrow As DataGridViewRow In VDataGridView1.Rows
            Dim rowdetail As New ZENTAVIO.ReceivingDetails2

            With myrow
                ' New rows and rows without a product are skipped quietly. A missing, blank or
                ' non-positive quantity aborts the whole save with a warning, and nothing is
                ' written.
                If .IsNewRow Then
                    Continue For
                End If
                If .Cells(ProductNoColumn.Index).Value Is Nothing Then
                    Continue For
                End If
                If .Cells(QtyColumn.Index).Value Is Nothing Then
                    MessageBox.ShowQtyWarning()
                    Exit Sub
                End If
                If .Cells(QtyColumn.Index).Value.ToString = "" Then
                    MessageBox.ShowQtyWarning()
                    Exit Sub
                End If
                If CDec(.Cells(QtyColumn.Index).Value) <= 0 Then
                    MessageBox.ShowQtyNegativeWarning()
                    Exit Sub
                End If
                urutan += 1
                rowdetail.ReceivingDetailNo = obj.ReceivingNo & "-" & urutan.ToString("0000")
                rowdetail.ReceivingNo = obj.ReceivingNo

                rowdetail.ProductNo = .Cells(ProductNoColumn.Index).Value.ToString
                rowdetail.WarehouseNo = .Cells(WarehouseColumn.Index).Value.ToString
                If .Cells(ProductNameColumn.Index).Value Is Nothing Then
                    rowdetail.ProductName = ""
                Else
                    If .Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                        rowdetail.ProductName = ""
                    Else
                        rowdetail.ProductName = .Cells(ProductNameColumn.Index).Value.ToString
                    End If
                End If
                rowdetail.Qty = CDec(.Cells(QtyColumn.Index).Value)
                Dim unitcell As DataGridViewComboBoxCell = .Cells(UnitColumn.Index)
                If unitcell.Value Is Nothing Then
                    rowdetail.UnitName = ""
                Else
                    rowdetail.UnitName = unitcell.Value.ToString
                End If
                ' The purchase link is only kept when the purchase number cell is not blank, and
                ' its detail number is read together with it.
                If .Cells(SalesNoColumn.Index).Value Is Nothing Then
                    rowdetail.PurchaseNo = Nothing
                Else
                    If .Cells(SalesNoColumn.Index).Value.ToString.Trim = "" Then
                        rowdetail.PurchaseNo = Nothing
                    Else
                        rowdetail.PurchaseNo = .Cells(SalesNoColumn.Index).Value.ToString
                        rowdetail.PurchaseDetailNo = .Cells(SalesDetailNoColumn.Index).Value.ToString
                    End If
                End If

                ' This is the Product that UpdateRow stored, so it matches the product number cell
                ' read above.
                Dim rowproduct As Product = .Cells(ProductIDColumn.Index).Tag

                ' Combination rows become ReceivingDetailCombination records under this detail's
                ' number. Serial entries are copied with DetailNo rewritten to this detail, and a
                ' blank RefNo becomes the receiving number, so entries brought in from a purchase
                ' keep their own RefNo. A row whose Tag is Nothing carries neither.
                If Not .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                    If rowproduct.ProductControlTypeNo = EnumProductControlType.Combination Then 'combination
                        If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                            MessageBox.ShowCombinationCantNullWarning()
                            Exit Sub
                        End If
                        Dim combinationdt As DataTable = .Cells(SerialNumberColumn.Index).Tag
                        Dim query = From p As System.Data.DataRow In combinationdt.AsEnumerable()
                                    Select New ZENTAVIO.ReceivingDetailCombination With {.ReceivingDetailNo = rowdetail.ReceivingDetailNo, .ReceivingNo = rowdetail.ReceivingNo, .CombinationNo = p.Item(DbColumns.CombinationNo), .Qty = p.Item(DbColumns.Qty)}
                        combinations.AddRange(query)
                    ElseIf rowproduct.ProductControlTypeNo = EnumProductControlType.SNControl Or rowproduct.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                        Dim allsaleserialnumber As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = CType(.Cells(SerialNumberColumn.Index).Tag, List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)).ToList
                        If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                            MessageBox.ShowSNCantNullWarning()
                            Exit Sub
                        End If
                        If allsaleserialnumber.Count = 0 Then
                            MessageBox.ShowSNCantNullWarning()
                            Exit Sub
                        End If
                        Dim query = From p As ZENTAVIO.AlriVio.ProductSerialNumberInherit In allsaleserialnumber
                                    Select New ZENTAVIO.AlriVio.ProductSerialNumberInherit With {.DetailNo = rowdetail.ReceivingDetailNo, .ExpiredDate = p.ExpiredDate, .ProductNo = p.ProductNo, .ProductSerialNumberID = p.ProductSerialNumberID, .ProductSerialNumberNo = p.ProductSerialNumberNo, .Qty = p.Qty, .RefNo = If(p.RefNo Is Nothing OrElse p.RefNo.Trim = "", obj.ReceivingNo, p.RefNo)}
                        serialnumberlist.AddRange(query.ToList)
                    End If
                End If

                details.Add(rowdetail)
            End With
        Next
        ' A receiving needs at least one valid line.
        If details.Count = 0 Then
            MessageBox.ShowShippingDetailWarning()
            Exit Sub
        End If

        Dim IsSuccessfullySaving As Boolean = False

        ' In an edit, the delete of the previous record (the clone in _EditedObject) and the save
        ' of the new one share the allexecute XElement. AndAlso means the save is only attempted
        ' after the delete returns True.
        Dim allselect As New List(Of ZENTAVIO.Receivings2)
        If _State = StatusForm.Add Then
            IsSuccessfullySaving = SQL.SaveReceiving2WithSP(obj, details, serialnumberlist, combinations, Nothing, True)
        Else
            Dim allexecute As XElement = Nothing
            allselect.Add(_EditedObject)
            IsSuccessfullySaving = SQL.DeleteReceiving2WithSP(allselect, allexecute, False) AndAlso
                                   SQL.SaveReceiving2WithSP(obj, details, serialnumberlist, combinations, allexecute, False)
        End If

        If IsSuccessfullySaving Then
            ' Printing runs before the form closes or is cleared, so Print still reads the saved
            ' lines from the grid.
            If IsPrint = True Then
                Print(False, obj.ReceivingNo)
            End If
            ' With save-and-continue, Yes returns the form to Add with empty fields and marks that
            ' a save happened; No closes with OK like a plain save.
            If Isnext = True Then
                If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                    _HasSaved = True
                    Me.Status = StatusForm.Add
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

    End Sub

    ''' <summary>
    ''' Accepts a product as a DataRow, a DataRowView or a Product. A group product is treated like
    ''' no product, which clears the row's product cells and unit combo. Any controlled product gets
    ''' a read-only quantity, because the serial or combination dialog sets it from its total.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal productlist As List(Of Product), ByVal productdet As List(Of ProductDetail), ByVal productunit As List(Of ProductUnit))


        Dim selectedproduct As Product = Nothing
        If TypeOf (obj) Is DataRow Then
            selectedproduct = SQL.ConvertToObject(Of Product)(obj)
        ElseIf TypeOf (obj) Is DataRowView Then
            selectedproduct = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf (obj) Is Product Then
            selectedproduct = obj
        End If
        If selectedproduct IsNot Nothing AndAlso selectedproduct.ProductTypeNo = EnumProductType.Group Then
            selectedproduct = Nothing
        End If
        If selectedproduct IsNot Nothing Then
            Dim myRow As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            If selectedproduct.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                myRow.Cells(QtyColumn.Index).ReadOnly = True
            Else
                myRow.Cells(QtyColumn.Index).ReadOnly = False
            End If

            myRow.Cells(ProductNoColumn.Index).Value = selectedproduct.ProductNo
            myRow.Cells(ProductIDColumn.Index).Value = selectedproduct.ProductID
            myRow.Cells(ProductIDColumn.Index).Tag = selectedproduct
            myRow.Cells(ProductNameColumn.Index).Value = selectedproduct.ProductName

            ' The base unit is inserted first with a conversion of 1, ahead of the product's other
            ' units. The other units come from the supplied list or, when that list is Nothing,
            ' from a database query. For example, base PCS with an extra BOX unit gives [PCS, BOX]
            ' with PCS selected.
            If selectedproduct.Unit.Trim <> "" Then
                Dim allunit As List(Of ProductUnit) = Nothing
                If Not productunit Is Nothing Then
                    allunit = (From p In productunit
                              Where p.ProductNo = selectedproduct.ProductNo
                              Select p).ToList
                Else
                    allunit = SQL.SelectProductUnitByProductNo(selectedproduct.ProductNo, "")
                End If

                Dim pu As New ProductUnit
                pu.ConvertionValue = 1
                pu.ProductNo = selectedproduct.ProductNo
                pu.UnitName = selectedproduct.Unit
                allunit.Insert(0, pu)
                Dim uc As DataGridViewComboBoxCell = myRow.Cells(UnitColumn.Index)
                uc.DisplayMember = ZENTAVIO.AlriVio.DbColumns.UnitName
                uc.ValueMember = ZENTAVIO.AlriVio.DbColumns.UnitName
                uc.DataSource = allunit
                uc.Value = selectedproduct.Unit
            Else
                Dim uc As DataGridViewComboBoxCell = myRow.Cells(UnitColumn.Index)
                uc.ReadOnly = True
                Dim allunit As New List(Of ProductUnit)
                Dim pu As New ProductUnit
                pu.ProductNo = selectedproduct.ProductNo
                pu.UnitName = ""
                pu.ConvertionValue = 1
                allunit.Add(pu)
                uc.ValueMember = ZENTAVIO.AlriVio.DbColumns.UnitName
                uc.DisplayMember = ZENTAVIO.AlriVio.DbColumns.UnitName
                uc.DataSource = allunit
            End If
        Else
            Dim myRow As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            myRow.Cells(ProductNoColumn.Index).Value = Nothing
            myRow.Cells(ProductIDColumn.Index).Value = Nothing
            myRow.Cells(ProductIDColumn.Index).Tag = Nothing
            myRow.Cells(ProductNameColumn.Index).Value = Nothing
            Dim uc As DataGridViewComboBoxCell = myRow.Cells(UnitColumn.Index)
            uc.Value = Nothing
            uc = myRow.Cells(UnitColumn.Index)
            uc.DisplayMember = Nothing
            uc.ValueMember = Nothing
            uc.DataSource = Nothing
            uc.Value = Nothing
        End If
    End Sub

    Private Sub VDataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
        ElseIf e.ColumnIndex = UnitColumn.Index Then
        End If
    End Sub

    ''' <summary>
    ''' Combo editors become editable text boxes that suggest matches from their own items.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        Dim combo As DataGridViewComboBoxEditingControl
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            combo = e.Control
            combo.DropDownStyle = ComboBoxStyle.DropDown
            combo.DropDownStyle = ComboBoxStyle.DropDown
            combo.AutoCompleteMode = AutoCompleteMode.Suggest
            combo.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

    ''' <summary>
    ''' The product ID cell's button opens a browser limited to non-group products. The edit is
    ''' ended before UpdateRow so that typed text does not overwrite the chosen product, and the
    ''' dirty flags wrap the change made in code.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(ByVal sender As Object, ByVal e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim FormBrowse As BrowseForm = Nothing
            FormBrowse = New BrowseForm
            FormBrowse.BrowseType = BrowseForm.BrowseTypes.AllProductExcludeGroup
            If FormBrowse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, FormBrowse.SelectedObject, Nothing, Nothing, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            FormBrowse.Dispose()
        ElseIf e.ColumnIndex = SerialNumberColumn.Index Then

        End If
    End Sub

    ''' <summary>
    ''' The delete is only confirmed when the ConfirmDeleteRow setting is on, and answering No
    ''' cancels it.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning = MsgBoxResult.No Then e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' A typed product ID is upper-cased and looked up. If nothing matches, UpdateRow receives
    ''' Nothing and clears the row.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then 'partno / NoProduct
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then Exit Sub
            Dim foundproduct As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
            VDataGridView1.NotifyCurrentCellDirty(True)
            UpdateRow(e.RowIndex, foundproduct, Nothing, Nothing, Nothing)
            VDataGridView1.NotifyCurrentCellDirty(False)
        ElseIf e.ColumnIndex = UnitColumn.Index Then
        End If
    End Sub

    ''' <summary>
    ''' Combination products open CombinationForms with the row's DataTable, and OK stores the table
    ''' and sets the quantity to its Total. Other controlled products open SerialNumberForm with the
    ''' row's list. On OK the row gets the new list and the sum of its Qty, and AllRowSN is rebuilt
    ''' without the row's old IDs but with its new entries. For example, {A,B,C} with this row's old
    ''' {B} and a new {B,D} becomes {A,C,B,D}.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim rowproduct As Product = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag
            If rowproduct IsNot Nothing Then
                If rowproduct.ProductControlTypeNo = EnumProductControlType.Combination Then
                    Dim fcombination As CombinationForms = New CombinationForms
                    fcombination.Product = rowproduct
                    If Not VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        If TypeOf (VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag) Is DataTable Then
                            fcombination.dt = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If
                    End If
                    If fcombination.ShowDialog = DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = fcombination.dt
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = fcombination.Total
                    End If
                    fcombination.Dispose()
                ElseIf rowproduct.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                    Dim snform As SerialNumberForm
                    snform = New SerialNumberForm
                    snform.Product = rowproduct
                    snform.IsIn = False
                    If Not VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        If Not TypeOf (VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag) Is DataTable Then
                            snform.RowSN = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If
                    End If
                    Dim ListAllSN As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = AllRowSN.ToList
                    If Not snform.RowSN Is Nothing Then
                        ListAllSN = (From p In ListAllSN
                                     Where Not snform.RowSN.Select(Function(q) q.ProductSerialNumberID).Contains(p.ProductSerialNumberID)
                                     Select p).ToList
                    End If
                    snform.AllRowSN = AllRowSN

                    If snform.ShowDialog = DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = snform.RowSN
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = snform.RowSN.Sum(Function(x) x.Qty)
                        ListAllSN.AddRange(snform.RowSN)
                        AllRowSN = ListAllSN
                    End If
                    snform.Dispose()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on Enter or when the ID box loses focus. In Edit with the same ID (ignoring case and
    ''' spaces), and always in View, it does nothing. Otherwise a receiving with that ID switches
    ''' the form to Edit and loads it; no match leaves the form as it is.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.ReceivingID.ToUpper.Trim = ShippingNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            Exit Sub
        End If
        Dim oldobj As Receivings2 = SQL.SelectObject(Of Receivings2)(DbColumns.ReceivingID, ShippingNoMultiTypeTextBox.Text, "")
        If oldobj IsNot Nothing Then
            ' Status is set before loading, so the caption shows Edit and Save takes the edit path
            ' with this record.
            Status = StatusForm.Edit
            _EditedObject = oldobj
            LoadData(oldobj)
        Else

        End If
    End Sub

#Region "Header"
    ''' <summary>
    ''' Only Enter triggers the lookup; other keys pass through to the text box.
    ''' </summary>
    Private Sub ShippingNoMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles ShippingNoMultiTypeTextBox.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            FindData()
        End If

    End Sub

    Private Sub ShippingNoMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShippingNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub
#End Region

#Region "Save"
    ''' <summary>
    ''' Save-and-continue: Save asks afterwards whether to start a new entry.
    ''' </summary>
    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub
    ''' <summary>
    ''' Plain save: closes with OK after a successful write.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub
#End Region

#Region "Sales"
    ''' <summary>
    ''' Loads each checked purchase through a stored procedure and appends one row per line that
    ''' still has an outstanding quantity. For example, Qty 10 with 4 received gives a row of 6, and
    ''' 10 of 10 is skipped. The grid is not cleared first, so browsing twice adds rows twice.
    ''' </summary>
    Private Sub BrowseSalesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseSalesToolStripMenuItem.Click
        Dim f As New MultiSelectForm
        f.BrowseType = MultiSelectForm.BrowseTypes.PurchaseInReceiving2
        f.Source = _SelectedShipping
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            _SelectedShipping.Clear()
            _SelectedShipping.AddRange(f.CheckedObjects.ToArray)
            For iCount As Integer = 0 To _SelectedShipping.Count - 1
                Dim sales As String = _SelectedShipping(iCount)
                Dim allobj As List(Of Object) = SQL.SelectLoadDetailUsingSP(EnumSelectStoreProcedure.PurchaseLoadForOrderAndShipping, sales, "")
                Dim alldetail As List(Of PurchaseDetail) = allobj.OfType(Of PurchaseDetail).ToList
                Dim allserialnumber As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = allobj.OfType(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit).ToList
                Dim fulltable As DataTable = SQL.SelectInherit(EnumSelectInheritType.PurchaseDetailCombinationView, " WHERE " & ZENTAVIO.AlriVio.DbTable.PurchaseDetailCombination & "." & ZENTAVIO.AlriVio.DbColumns.PurchaseNo & " = '" & Replace(sales, "'", "''") & "'", False)
                Dim allproduct As List(Of ZENTAVIO.Product) = allobj.OfType(Of ZENTAVIO.Product).ToList
                Dim alldetailproduct As List(Of ZENTAVIO.ProductDetail) = allobj.OfType(Of ZENTAVIO.ProductDetail).ToList
                Dim allproductunit As List(Of ZENTAVIO.ProductUnit) = allobj.OfType(Of ZENTAVIO.ProductUnit).ToList
                For Each hd As ZENTAVIO.PurchaseDetail In alldetail
                    If hd.Qty - hd.QtyReceived = 0 Then Continue For
                    Dim rowIdx As Integer = VDataGridView1.Rows.Add()
                    Dim myRow As DataGridViewRow = VDataGridView1.Rows(rowIdx)
                    Dim rowproduct As ZENTAVIO.Product = (From p In allproduct
                                         Where p.ProductNo = hd.ProductNo
                                         Select p).FirstOrDefault
                    UpdateRow(rowIdx, rowproduct, allproduct, alldetailproduct, allproductunit)
                    ' The purchase header and its supplier are read per line to fill the purchase
                    ' ID and supplier cells.
                    Dim pur As Purchase = SQL.SelectObject(Of Purchase)(DbColumns.PurchaseNo, hd.PurchaseNo, "")
                    Dim sup As Supplier = SQL.SelectObject(Of Supplier)(DbColumns.SupplierNo, pur.SupplierNo, "")
                    myRow.Cells(PurchaseIDColumn.Index).Value = pur.PurchaseID
                    myRow.Cells(SupplierNoColumn.Index).Value = sup.SupplierNo
                    myRow.Cells(SupplierNameColumn.Index).Value = sup.SupplierName
                    myRow.Cells(SalesNoColumn.Index).Value = hd.PurchaseNo
                    myRow.Cells(SalesDetailNoColumn.Index).Value = hd.PurchaseDetailNo
                    myRow.Cells(WarehouseColumn.Index).Value = hd.WarehouseNo
                    myRow.Cells(QtyColumn.Index).Value = hd.Qty - hd.QtyReceived
                    myRow.Cells(UnitColumn.Index).Value = hd.UnitName.Trim
                    ' Serial entries are matched on PurchaseDetailNo and added to AllRowSN; Save
                    ' later rewrites their DetailNo to the receiving detail.
                    If rowproduct.ProductControlTypeNo = EnumProductControlType.ExpControl Or rowproduct.ProductControlTypeNo = EnumProductControlType.SNControl Then
                        Dim query = (From q In allserialnumber
                                     Where q.DetailNo = hd.PurchaseDetailNo
                                     Select q).ToList
                        myRow.Cells(SerialNumberColumn.Index).Tag = query
                        If Not query Is Nothing Then
                            AllRowSN.AddRange(query)
                        End If
                    ElseIf rowproduct.ProductControlTypeNo = EnumProductControlType.Combination Then
                        Dim combinationrow() As DataRow = fulltable.Select(ZENTAVIO.AlriVio.DbColumns.PurchaseDetailNo & "='" & hd.PurchaseDetailNo & "'")
                        If combinationrow.Length > 0 Then myRow.Cells(SerialNumberColumn.Index).Tag = combinationrow.CopyToDataTable
                        combinationrow = Nothing
                    End If
                Next
            Next
        End If
        f.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' The number comes from the argument, then from the edited object, and is otherwise empty. For
    ''' a direct print with the ReprintReceiving2 module, a stored receiving whose TotalPrint is
    ''' above zero is refused. Each non-new grid row becomes one invoice row that also carries the
    ''' header fields.
    ''' </summary>
    Public Sub Print(ByVal isPreview As Boolean, Optional ByVal Receiving As String = Nothing, Optional ByVal InvoiceFileName As String = Nothing)
        Dim transferno As String = ""
        If Not Receiving Is Nothing Then
            transferno = Receiving
        ElseIf Not _EditedObject Is Nothing Then
            transferno = _EditedObject.ReceivingNo
        End If
        If Not isPreview Then
            If SQL.HasOtherModule(OtherModuleItemTypes.ReprintReceiving2, ObjectTypes.Form) Then
                Dim obj As Receivings2 = SQL.SelectObject(Of Receivings2)(DbColumns.ReceivingNo, transferno, "")
                If obj IsNot Nothing Then
                    If obj.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(obj.ReceivingID)
                        Exit Sub
                    End If
                End If
            End If
        End If

        Dim allobj As New List(Of PrintShipping2AndReceiving2Invoice)
        For Each myrow As DataGridViewRow In VDataGridView1.Rows
            If myrow.IsNewRow Then
                Continue For
            End If
            Dim tmp As New PrintShipping2AndReceiving2Invoice
            If Not myrow.Cells(ProductNoColumn.Index).Value Is Nothing Then
                If myrow.Cells(ProductNoColumn.Index).Value.ToString.Trim = "" Then
                    tmp.ProductNo = Nothing
                Else
                    tmp.ProductNo = myrow.Cells(ProductNoColumn.Index).Value
                End If
            End If
            If myrow.Cells(ProductNameColumn.Index).Value Is Nothing Then
                tmp.ProductName = ""
            Else
                If myrow.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    tmp.ProductName = ""
                Else
                    tmp.ProductName = myrow.Cells(ProductNameColumn.Index).Value.ToString
                End If
            End If
            If myrow.Cells(PurchaseIDColumn.Index).Value Is Nothing Then
                tmp.FakturNo = Nothing
            Else
                If myrow.Cells(PurchaseIDColumn.Index).Value.ToString.Trim = "" Then
                    tmp.FakturNo = Nothing
                Else
                    tmp.FakturNo = myrow.Cells(PurchaseIDColumn.Index).Value
                End If
            End If
            If myrow.Cells(QtyColumn.Index).Value Is Nothing Then
                tmp.Qty = Nothing
            Else
                tmp.Qty = CDec(myrow.Cells(QtyColumn.Index).Value)
            End If
            If myrow.Cells(UnitColumn.Index).Value Is Nothing Then
                tmp.Unit = ""
            Else
                If myrow.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    tmp.Unit = ""
                Else
                    tmp.Unit = myrow.Cells(UnitColumn.Index).Value.ToString
                End If
            End If
            If myrow.Cells(SupplierNameColumn.Index).Value Is Nothing Then
                tmp.SupplierName = ""
            Else
                If myrow.Cells(SupplierNameColumn.Index).Value.ToString.Trim = "" Then
                    tmp.SupplierName = ""
                Else
                    tmp.SupplierName = myrow.Cells(SupplierNameColumn.Index).Value.ToString
                End If
            End If
            If myrow.Cells(UnitColumn.Index).Value Is Nothing Then
                tmp.Unit = ""
            Else
                If myrow.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    tmp.Unit = ""
                Else
                    tmp.Unit = myrow.Cells(UnitColumn.Index).Value.ToString
                End If
            End If
            If myrow.Cells(WarehouseColumn.Index).Value Is Nothing Then
                tmp.Unit = ""
            Else
                If myrow.Cells(WarehouseColumn.Index).Value.ToString.Trim = "" Then
                    tmp.Unit = ""
                Else
                    tmp.Unit = myrow.Cells(WarehouseColumn.Index).Value.ToString
                End If
            End If
            ' Serial-controlled rows list their serial IDs separated by three spaces; combination
            ' rows carry no serial text.
            If TypeOf myrow.Cells(SerialNumberColumn.Index).Tag Is List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) Then
                Dim allserialnumber As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = CType(myrow.Cells(SerialNumberColumn.Index).Tag, List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)).ToList
                For Each sn As ZENTAVIO.AlriVio.ProductSerialNumberInherit In allserialnumber
                    tmp.SerialNumber &= sn.ProductSerialNumberID & "   "
                Next
            End If

            tmp.ShippingNo = ShippingNoMultiTypeTextBox.Text
            tmp.ShippingDate = ShippingDateTimePicker.Value

            tmp.DriverName = DriverNameMultiTypeTextBox.Text
            tmp.FOB = ShippingTypeNoMultiColumnComboBox.Text
            tmp.ShipVia = ShipmentNoMultiColumnComboBox.Text
            tmp.ShipDate = ShipDateDateTimePicker.Value

            tmp.Description = DescriptionMultiTypeTextBox.Text

            allobj.Add(tmp)
        Next

        ' The default template's file is used unless a file name is passed in, and ".repx" is
        ' added when it is missing, compared without case. For example, Recv becomes Recv.repx,
        ' while Recv.REPX stays as it is. A missing file stops with a warning.
        Dim invoicefile As String = ""
        If Not DefaultReceivingInvoice Is Nothing Then invoicefile = DefaultReceivingInvoice.FileName
        If Not InvoiceFileName Is Nothing Then invoicefile = InvoiceFileName
        If InStr(invoicefile, ".repx", CompareMethod.Text) <= 0 Then invoicefile = invoicefile & ".repx"

        Dim path As String = MySettings.ReportFolder & "\" & invoicefile
        If Not My.Computer.FileSystem.FileExists(path) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If

        ' An open invoice viewer is matched on this number. For a preview, an existing viewer is
        ' brought to the front instead of opening another; a print always builds a new viewer.
        Dim reffno As String = ShippingNoMultiTypeTextBox.Text
        If Not EditedObject Is Nothing Then reffno = EditedObject.ReceivingNo
        Dim query = From item As ReportForm In My.Application.OpenForms.OfType(Of ReportForm)
                    Where item.IsInvoice = True AndAlso item.InvoiceType = ReportForm.InvoiceTypes.ReceivedItem2 AndAlso item.InvoiceNo = reffno
        If query.Count > 0 Then
            If isPreview Then
                Dim allform = query.ToList
                MainForm.TabControl1.SelectForm(allform(0))
            Else
                Dim reportviewer As New ReportForm
                reportviewer.InvoiceType = ReportForm.InvoiceTypes.ReceivedItem2
                reportviewer.IsInvoice = True
                reportviewer.InvoiceNo = transferno
                reportviewer.ReportPath = path

                Dim report As New DevExpress.XtraReports.UI.XtraReport
                report.LoadLayout(path)
                report.DataSource = allobj
                reportviewer.DocumentViewer1.DocumentSource = report
                If isPreview Then
                    ShowForm(reportviewer, Nothing)
                    SelectForm(reportviewer)
                Else
                    ' The printing viewer is never shown and is disposed as soon as it has
                    ' printed.
                    reportviewer.PrintReport()
                    reportviewer.Dispose()
                End If
            End If
        Else
            Dim reportviewer As New ReportForm
            reportviewer.InvoiceType = ReportForm.InvoiceTypes.ReceivedItem2
            reportviewer.IsInvoice = True
            reportviewer.InvoiceNo = transferno
            reportviewer.ReportPath = path

            Dim report As New DevExpress.XtraReports.UI.XtraReport
            report.LoadLayout(path)
            report.DataSource = allobj
            reportviewer.DocumentViewer1.DocumentSource = report
            If isPreview Then
                ShowForm(reportviewer, Nothing)
                SelectForm(reportviewer)
            Else
                reportviewer.PrintReport()
                reportviewer.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' While the split drop-down is open and the Preview item has template subitems, a click on it
    ''' does nothing, so the user picks a template from the submenu. Otherwise it previews with the
    ''' default template.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True)
            End If
        Else
            Print(True)
        End If
    End Sub

    ''' <summary>
    ''' Clears SplitExpand so that later clicks on Preview preview directly again.
    ''' </summary>
    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub

    ''' <summary>
    ''' Marks the drop-down as open for PreviewToolStripMenuItem_Click.
    ''' </summary>
    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    ''' <summary>
    ''' Prints directly with the default template, subject to the reprint check inside Print.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)
    End Sub
    ''' <summary>
    ''' Saves, prints the saved receiving and then closes, because Isnext is False.
    ''' </summary>
    Private Sub SavePrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePrintToolStripMenuItem.Click
        Save(False, True)
    End Sub
#End Region


End Class
