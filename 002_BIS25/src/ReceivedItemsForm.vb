' Edits one goods-received receipt: a header with number, date, supplier, delivery number,
' shipping terms, branch and validation flag, plus a grid of product lines holding quantity, unit,
' warehouse, price and per-line serial or combination data. Lines enter the grid from open
' purchase orders of the chosen supplier, from the product browser or a typed product ID, from a
' barcode box, or from tab-separated clipboard text, and each route fills the product, unit and
' warehouse cells through UpdateRow. On load, Status chooses between LoadData for Edit,
' LoadLogData for View and a fresh receipt number for Add, after the pickers and permissions are
' set up. Save turns the grid into detail, serial and combination lists, stores them, and then
' prints, clears for the next entry or closes. The form-wide AllRowSN list mirrors the serial
' numbers of every row and is kept in step whenever rows are loaded, cleared, edited or deleted.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports System.Data.SqlClient
Imports IxroRel.SharedObjects.SharedModule
Imports IxroRel.SharedObjects

''' <summary>
''' Callers set Status, and EditedObject or EditedUserLog, before the form loads, because Load reads
''' them to decide what to show. If Status is left None, Load still generates a receipt number, but
''' Save exits at once.
''' </summary>
Public Class ReceivedItemsForm


    ''' <summary>
    ''' Used only in View status: Load turns its OldObject text back into an object list and shows
    ''' it, and FindData makes no lookup while it is set, so the shown snapshot cannot be swapped
    ''' for a live receipt.
    ''' </summary>
    Public Property EditedUserLog As UserLog
    ''' <summary>
    ''' In Edit status this is the receipt being changed. FindData replaces it when another
    ''' receipt's ID is typed, and Save replaces it with a clone of the stored copy before deleting
    ''' and saving again.
    ''' </summary>
    Public Property EditedObject As ReceivedItem
    ''' <summary>
    ''' Gives the action buttons the main window's theme color and sets the form's opacity from the
    ''' Transparancy setting, read as a percentage; for example, a setting of 80 gives an opacity of
    ''' 0.8.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        BrowseSupplierButton.BackColor = MainForm.ThemeColor
        GetClipboardButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100

    End Sub
    ''' <summary>
    ''' Add is a new receipt, Edit a stored one, and View a read-only snapshot from the user log.
    ''' None is the starting value, and Save refuses to work in both View and None.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' Raised by the Status setter only when the value really changes; the form's own handler uses
    ''' it to retitle the window.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    ''' <summary>
    ''' Starts as None; it changes only through the Status property or is read directly by the grid
    ''' and save code.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Purchase order numbers whose lines fill the grid. The order picker uses this list as its
    ''' preselection, LoadReceivedItem rebuilds it from stored lines, and in Add status a supplier
    ''' change clears it together with the grid.
    ''' </summary>
    Private _SelectedPO As New List(Of String)
    ''' <summary>
    ''' Report template chosen by AddPriviewFileName; Print uses its file name unless a template
    ''' menu item supplies another.
    ''' </summary>
    Private DefaultRIInvoice As InvoiceTemplate = Nothing
    Private IsTextButtonClicked As Boolean = False
    ''' <summary>
    ''' Serial numbers held by all rows together, each row also keeping its own list in the serial
    ''' cell's Tag. The serial dialog receives a copy so it can see numbers already taken by other
    ''' rows.
    ''' </summary>
    Private AllRowSN As New List(Of ProductSerialNumberInherit)
    ''' <summary>
    ''' Set after a save with save and continue, so closing later with Cancel still refreshes the
    ''' receipt list.
    ''' </summary>
    Private _HasSaved As Boolean = False


    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _State is assigned, so a handler that reads Status still sees
            ' the old value, and setting the same value twice raises nothing.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    ''' <summary>
    ''' Resets the form for the next receipt after save and continue: a new receipt number, today's
    ''' dates, empty header fields and a grid holding one blank line.
    ''' </summary>
    Private Sub ClearField()

        ' Asks for the next free receipt ID, the same call Load uses for a new receipt.
        PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.ReceivedItem, DbColumns.ReceiptID, PrimaryColumns.StrReceivedItemNo)
        PurchaseDateTimePicker.Value = Now()
        SupplierMultiColumnComboBox.Text = ""
        DONoMultiTypeTextBox.Text = ""
        FOBMultiColumnComboBox.Text = ""
        ShipViaMultiColumnComboBox.Text = ""
        ShipDateDateTimePicker.Value = Now()
        DescriptionMultiTypeTextBox.Text = ""
        ' Clearing and then adding a row leaves exactly one empty line ready for input.
        VDataGridView1.Rows.Clear()

        VDataGridView1.Rows.Add()
        ' A new receipt has nothing invoiced or returned yet, so these columns are hidden for the
        ' fresh entry.
        QtyInvoicedColumn.Visible = False
        QtyReturnColumn.Visible = False

        PurchaseNoMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Disposing on close frees the form's controls; a closed instance is not reused.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()


    End Sub
    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The receipt list is refreshed when the form closes with OK, or when a receipt was saved
        ' earlier with save and continue.
        If DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshReceivedItems()
        End If

    End Sub


    Private Sub ReceivedItemsForm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub

    ''' <summary>
    ''' The pickers are bound before LoadData or LoadLogData run, because those set SelectedValue on
    ''' them and a value can only be selected once the combo has its data.
    ''' </summary>
    Private Sub ReceivedItemsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The loading and ready status calls are skipped while IsInitializing is set.
        If Not IsInitializing Then

            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' Binds the supplier list with the edited receipt's supplier preselected; a new receipt
        ' passes an empty supplier number.
        Binding.BindSupplierToComboBox(SupplierMultiColumnComboBox, If(EditedObject Is Nothing = True, "", EditedObject.SupplierNo))

        ' LockReceivedItemDate locks the receipt date.
        PurchaseDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockReceivedItemDate, ObjectTypes.Other)


        Dim lstShipType As List(Of Object) = Nothing
        ' One query returns shipping types, shipments and warehouses in a single mixed list, which
        ' is split below with OfType for each combo.
        lstShipType = SQL.SelectTable(Of ShippingType, Shipment, Warehouse)("")

        ' The validate check box is shown and usable only when the AllowValidateRI module is
        ' present; otherwise its stored value is still loaded but cannot be changed.
        ValidateCheckBox.Visible = SQL.HasOtherModule(OtherModuleItemTypes.AllowValidateRI, ObjectTypes.Other)
        ValidateCheckBox.Enabled = ValidateCheckBox.Visible
        Dim EnablePrintOption As Boolean
        ' LockPreview turns printing off in every case. Otherwise an existing, validated receipt
        ' cannot be printed unless BolehPreviewPrintDataYangSudahValidasi is present.
        EnablePrintOption = True
        If SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, ObjectTypes.Other) Then
            EnablePrintOption = False
        Else

        End If
        ' For a new receipt, EditedObject is Nothing and the first branch leaves the flag exactly
        ' as LockPreview set it.
        If EditedObject Is Nothing Then
        ElseIf SQL.HasOtherModule(OtherModuleItemTypes.BolehPreviewPrintDataYangSudahValidasi, ObjectTypes.Other) Then
            'OK
        ElseIf Not EditedObject.HasValidate Then
            'Jika belum validate maka bisa diprint
        Else
            EnablePrintOption = False
        End If
        PreviewToolStripMenuItem.Enabled = EnablePrintOption
        PrintToolStripMenuItem.Enabled = EnablePrintOption

        ' Both shipping combos receive their part of the mixed list split by type.
        Binding.BindShippingTypeToComboBox(FOBMultiColumnComboBox, lstShipType.OfType(Of ShippingType).ToList)
        Binding.BindShipmentToComboBox(ShipViaMultiColumnComboBox, lstShipType.OfType(Of Shipment).ToList)
        ' The branch combo is bound with no preselection; a selection comes from the login branch
        ' in Add, or from the stored receipt in LoadReceivedItem.
        Binding.BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)
        ' The user's own branch is only preset for a new receipt. AllowChangeBranchInReceivedItem
        ' is needed to change it.
        If Status = ReceivedItemsForm.StatusForm.Add Then BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInReceivedItem, ObjectTypes.Other)
        ' Decimal value types make the quantity columns sort and format as numbers, shown with the
        ' application's DecimalFormat.
        QtyInvoicedColumn.ValueType = GetType(System.Decimal)
        QtyInvoicedColumn.DefaultCellStyle.Format = DecimalFormat
        QtyReturnColumn.ValueType = GetType(System.Decimal)
        QtyReturnColumn.DefaultCellStyle.Format = DecimalFormat
        ' The warehouse column shows names but stores warehouse numbers; UpdateRow and
        ' LoadReceivedItem write WarehouseNo into the cell, and Save reads it back as text.
        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = lstShipType.OfType(Of Warehouse).ToList


        QtyColumn.ValueType = GetType(System.Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat

        ' Edit loads the stored receipt, View loads the logged snapshot and turns saving off, and
        ' any other status gets a fresh receipt ID.
        If Status = StatusForm.Edit Then
            If Not EditedObject Is Nothing Then

                LoadData(EditedObject)
            End If
        ElseIf Status = StatusForm.View Then
            If Not EditedUserLog Is Nothing Then
                If Not EditedUserLog.OldObject Is Nothing Then
                    ' The log's OldObject text is turned back into an object list, which
                    ' LoadLogData searches by type for the header, lines, combinations and
                    ' serials.
                    Dim objlst = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType)


                    LoadLogData(objlst)
                End If
            End If


            ' In View the form is read only, so save, save-and-next and the second split button
            ' are disabled.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        Else
            PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.ReceivedItem, DbColumns.ReceiptID, PrimaryColumns.StrReceivedItemNo)
        End If


        ' The preview template menu is built last, after the print permission has already been
        ' decided above.
        AddPriviewFileName()

        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' Picks the receipt template: the first one marked default, otherwise the first receipt
    ''' template found. For example, with three templates and none marked default, the first one is
    ''' used. With more than one template, each becomes a Preview submenu item whose Name holds the
    ''' template file name.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim InvTemplate = SQL.AllInvoiceTemplate
        If InvTemplate IsNot Nothing AndAlso InvTemplate.Count > 0 Then
            Dim lstInvTemplate = (From p In InvTemplate
                                  Where p.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.ReceivedItem
                             Select p).ToList
            If lstInvTemplate IsNot Nothing AndAlso lstInvTemplate.Count > 0 Then

                DefaultRIInvoice = (From p In lstInvTemplate
                                    Where p.IsDefault
                                   Select p).FirstOrDefault
                If DefaultRIInvoice Is Nothing Then
                    DefaultRIInvoice = lstInvTemplate(0)
                End If
                ' With a single template no submenu is added, so clicking Preview prints straight
                ' from DefaultRIInvoice.
                If lstInvTemplate.Count > 1 Then
                    For Each Inv In lstInvTemplate
                        Dim Menu = New ToolStripMenuItem(Inv.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        Menu.Name = Inv.FileName
                        Menu.BackColor = MainForm.ThemeColor

                        PreviewToolStripMenuItem.DropDownItems.Add(Menu)
                    Next
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Previews with the template file named in the clicked item's Name; no receipt number is
    ''' passed, so Print takes it from EditedObject when there is one.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim menu As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Print(True, , menu.Name)
    End Sub


    ''' <summary>
    ''' Any status other than Add or View, Edit included, gets the Ubah title.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As ReceivedItemsForm.StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Penerimaan Item " & "[Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Penerimaan Item " & "[View]"
        Else

            Me.Text = "Penerimaan Item " & "[Ubah]"
        End If
    End Sub


    ''' <summary>
    ''' A Cancel result skips the list refresh on closing unless a save with continue already
    ''' happened.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel

        Close()
    End Sub

    ''' <summary>
    ''' Builds one print record per grid line and shows or prints it with a report layout. The
    ''' receipt number comes from the ReceivedItem argument (Save passes the new ReceiptNo),
    ''' otherwise from EditedObject, and stays empty for an unsaved receipt.
    ''' </summary>
    Sub Print(ByVal isPreview As Boolean, Optional ByVal ReceivedItem As String = Nothing, Optional InvoiceFileName As String = Nothing)
        Dim ReportNo As String = ""
        If ReceivedItem IsNot Nothing Then
            ReportNo = ReceivedItem

        ElseIf EditedObject IsNot Nothing Then
            ReportNo = EditedObject.ReceiptNo
        End If
        ' The reprint check applies only to real printing; a preview is never blocked by it.
        If Not isPreview Then

            ' With TidakBolehRePrint, a receipt printed before cannot be printed again. A
            ' receipt not yet saved under this number is not blocked.
            If SQL.HasOtherModule(OtherModuleItemTypes.TidakBolehRePrint, ObjectTypes.Other) Then
                Dim RITemp As ReceivedItem

                ' The stored receipt is looked up by its internal ReceiptNo, and a TotalPrint
                ' above zero means it has been printed before.
                RITemp = SQL.SelectObject(Of ReceivedItem)(DbColumns.ReceiptNo, ReportNo, "")
                If RITemp IsNot Nothing Then
                    If RITemp.TotalPrint > 0 Then

                        MessageBox.ShowDonotHaveReprintSalesAuthorize(RITemp.ReceiptID)


                        Exit Sub
                    Else
                        'OK
                    End If
                Else
                    'No Sales
                End If
            End If
        End If

        ' The report is bound to a flat list, so the header fields (description, supplier, dates,
        ' number, shipping) are copied into every line record.
        Dim lstobj As New List(Of PrintReceivedItemsInvoice)
        For Each row As DataGridViewRow In VDataGridView1.Rows
            ' The grid's empty entry row for new input carries no data and is left out of the
            ' report.
            If row.IsNewRow Then
                Continue For
            End If
            Dim obj As New PrintReceivedItemsInvoice
            obj.Description = Me.DescriptionMultiTypeTextBox.Text

            ' A missing or blank cell becomes an empty string, and the same pattern below turns a
            ' missing or blank quantity into 0.
            If row.Cells(ProductNameColumn.Index).Value Is Nothing Then
                obj.ProductName = ""

            Else
                If row.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    obj.ProductName = ""
                Else
                    obj.ProductName = row.Cells(ProductNameColumn.Index).Value.ToString
                End If
            End If
            obj.SupplierName = Me.SupplierMultiColumnComboBox.Text
            If row.Cells(ProductIDColumn.Index).Value Is Nothing Then
                obj.ProductNo = ""

            Else
                If row.Cells(ProductIDColumn.Index).Value.ToString.Trim = "" Then
                    obj.ProductNo = ""
                Else
                    obj.ProductNo = row.Cells(ProductIDColumn.Index).Value.ToString
                End If
            End If

            If row.Cells(QtyColumn.Index).Value Is Nothing Then
                obj.Qty = 0

            Else
                If row.Cells(QtyColumn.Index).Value.ToString.Trim = "" Then
                    obj.Qty = 0
                Else
                    ' CDec converts whatever the cell holds, such as a Decimal or a numeric string
                    ' pasted from the clipboard.
                    obj.Qty = CDec(row.Cells(QtyColumn.Index).Value)
                End If
            End If
            If row.Cells(UnitColumn.Index).Value Is Nothing Then
                obj.UnitName = ""
            Else
                If row.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    obj.UnitName = ""
                Else
                    obj.UnitName = row.Cells(UnitColumn.Index).Value.ToString
                End If
            End If
            obj.ReceivedDate = Me.PurchaseDateTimePicker.Value
            obj.ReceiptID = Me.PurchaseNoMultiTypeTextBox.Text

            obj.ShippingTypeNo = Me.FOBMultiColumnComboBox.Text
            obj.ShipmentNo = Me.ShipViaMultiColumnComboBox.Text

            obj.ShipDate = Me.ShipDateDateTimePicker.Value
            ' Only a stored receipt has a print count; for a new one the record keeps its default.
            If EditedObject IsNot Nothing Then
                obj.TotalPrint = EditedObject.TotalPrint
            End If

            lstobj.Add(obj)
        Next


        ' The file name comes from the default template, is replaced by a menu-chosen file, and
        ' gets .repx appended when no .repx appears in it (checked without regard to case). For
        ' example, RI_A becomes RI_A.repx inside the report folder, while RI_A.REPX is kept as it
        ' is.
        Dim ReportPath As String = ""

        If DefaultRIInvoice IsNot Nothing Then ReportPath = DefaultRIInvoice.FileName
        If InvoiceFileName IsNot Nothing Then ReportPath = InvoiceFileName
        If InStr(ReportPath, ".repx", CompareMethod.Text) <= 0 Then ReportPath += ".repx"

        ReportPath = MySettings.ReportFolder & "\" & ReportPath

        ' Without the layout file a warning is shown and no report form is created.
        If Not My.Computer.FileSystem.FileExists(ReportPath) Then
            MessageBox.ShowReportNotFindWarning()

            Exit Sub
        End If


        ' Looks for a report form already open for this receipt: an invoice-type form of the
        ' received-item kind whose InvoiceNo matches. An unsaved receipt uses the ID from the text
        ' box, a stored one its ReceiptNo.
        Dim ListSf As IEnumerable(Of ReportForm)
        Dim InvoiceNoText As String = PurchaseNoMultiTypeTextBox.Text
        If EditedObject IsNot Nothing Then
            InvoiceNoText = EditedObject.ReceiptNo
        End If
        ListSf = From x In My.Application.OpenForms.OfType(Of ReportForm)()
                  Where x.IsInvoice AndAlso x.InvoiceType = ReportForm.InvoiceTypes.ReceivedItem AndAlso x.InvoiceNo = InvoiceNoText
        If ListSf.Count > 0 Then
            ' A preview that is already open is only brought to the front and is not rebuilt, so
            ' it keeps the data it was first built with.
            If isPreview Then

                Dim SF = ListSf.ToList(0)

                MainForm.TabControl1.SelectForm(SF)
            Else

                ' For printing, a new report form is built even when a preview is open, so the
                ' open preview stays as it is.
                Dim SF As New ReportForm
                SF.InvoiceType = ReportForm.InvoiceTypes.ReceivedItem
                SF.IsInvoice = True
                SF.InvoiceNo = ReportNo
                SF.ReportPath = ReportPath


                ' The layout is loaded from the .repx file, bound to the line records and handed
                ' to the form's document viewer.
                Dim report As New DevExpress.XtraReports.UI.XtraReport
                report.LoadLayout(ReportPath)
                report.DataSource = lstobj
                SF.DocumentViewer1.DocumentSource = report

                If isPreview Then

                    BISGlobalFunction.ShowForm(SF, Nothing)

                    BISGlobalFunction.SelectForm(SF)

                Else

                    ' A printed report form is never shown; it is disposed straight after
                    ' printing.
                    SF.PrintReport()

                    SF.Dispose()
                End If
            End If
        Else


            ' With no matching form open, the new one is tagged with InvoiceNoText, so a later
            ' preview of the same receipt finds it and reuses it.
            Dim SF As New ReportForm
            SF.InvoiceType = ReportForm.InvoiceTypes.ReceivedItem
            SF.IsInvoice = True
            SF.InvoiceNo = InvoiceNoText
            SF.ReportPath = ReportPath


            Dim report As New DevExpress.XtraReports.UI.XtraReport
            report.LoadLayout(ReportPath)
            report.DataSource = lstobj
            SF.DocumentViewer1.DocumentSource = report

            If isPreview Then

                ' ShowForm opens the preview and SelectForm brings it to the front.
                BISGlobalFunction.ShowForm(SF, Nothing)

                BISGlobalFunction.SelectForm(SF)

            Else

                SF.PrintReport()

                SF.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills one grid row from a product given as a DataRow (barcode search), a DataRowView or a
    ''' Product (browser, orders, clipboard, stored lines). A group product, or any value that is
    ''' none of these, clears the row instead. The optional unit lists let bulk loads avoid one
    ''' query per row; when productunit is Nothing, the units are read from the database.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal productdet As List(Of ProductDetail), ByVal productunit As List(Of ProductUnit))
        Dim Prod As Product = Nothing
        If TypeOf obj Is DataRow Then
            Prod = SQL.ConvertToObject(Of Product)(obj)
        ElseIf TypeOf obj Is DataRowView Then
            Prod = SQL.ConvertToObject(Of Product)(DirectCast(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            Prod = obj
        End If
        If Prod IsNot Nothing Then
            ' Group products are turned away here, so they end up in the clearing branch below
            ' just like an unknown product.
            If Prod.ProductTypeNo = EnumProductType.Group Then Prod = Nothing
        End If
        If Prod IsNot Nothing Then

            Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)

            ' For inventory and service products the quantity can be typed only with NoControl;
            ' serial, expiry and combination products get their quantity from their dialogs in
            ' CellContentClick. The warehouse stays editable.
            If Prod.ProductTypeNo = EnumProductType.Inventory Or Prod.ProductTypeNo = EnumProductType.Group Or Prod.ProductTypeNo = EnumProductType.Service Then
                If Prod.ProductControlTypeNo = EnumProductControlType.NoControl Then
                    row.Cells(QtyColumn.Index).ReadOnly = False
                Else
                    row.Cells(QtyColumn.Index).ReadOnly = True
                End If
                row.Cells(WarehouseColumn.Index).ReadOnly = False
                If Prod.ProductTypeNo = EnumProductType.Group Then
                    row.Cells(ProductIDColumn.Index).ReadOnly = True

                End If
            Else
                ' Other product types need no warehouse: the cell is locked, so Save's warehouse
                ' check skips it, and the quantity starts at 1.
                row.Cells(QtyColumn.Index).ReadOnly = False
                row.Cells(WarehouseColumn.Index).ReadOnly = True
                row.Cells(QtyColumn.Index).Value = 1
            End If
            row.Cells(ProductNoColumn.Index).Value = Prod.ProductNo
            row.Cells(ProductIDColumn.Index).Value = Prod.ProductID
            ' The Tag holds the Product object, and later code reads it to learn the control type:
            ' CellContentClick, the serial button, LoadReceivedItem and Save.
            row.Cells(ProductIDColumn.Index).Tag = Prod


            row.Cells(ProductNameColumn.Index).Value = Prod.ProductName


            row.Cells(WarehouseColumn.Index).Value = Prod.WarehouseNo
            ' A product with a base unit gets a unit list made of that unit, with conversion 1,
            ' followed by its other units. For example, base PCS and one extra unit BOX give the
            ' list PCS, BOX, with PCS selected.
            If Not Prod.Unit.Trim = "" Then
                Dim lstUnit As List(Of ProductUnit) = Nothing

                ' ToList makes a new list for this product, so inserting the base unit below does
                ' not change the shared productunit list.
                If productunit IsNot Nothing Then
                    lstUnit = (From p In productunit
                                            Where p.ProductNo = Prod.ProductNo
                                            Select p).ToList
                Else
                    lstUnit = SQL.SelectProductUnitByProductNo(Prod.ProductNo, "")

                End If


                Dim CurrPU As New ProductUnit
                With CurrPU
                    .ConvertionValue = 1
                    .ProductNo = Prod.ProductNo
                    .UnitName = Prod.Unit
                End With
                lstUnit.Insert(0, CurrPU)
                Dim Cell As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
                Cell.DisplayMember = DbColumns.UnitName
                Cell.ValueMember = DbColumns.UnitName

                ' The data source is set before the value, because a combo cell value must match
                ' one of its items; a mismatch would raise the grid's DataError.
                Cell.DataSource = lstUnit
                Cell.Value = Prod.Unit
            Else

                ' Without a base unit, the cell is locked and empty, and its source holds a single
                ' item named with three spaces. Save then stores an empty unit name because the
                ' cell value is Nothing.
                Dim Cell As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
                Cell.Value = Nothing
                Cell.ReadOnly = True
                Dim lstUnit As New List(Of ProductUnit)
                Dim CurrPU As New ProductUnit
                With CurrPU
                    .ProductNo = Prod.ProductNo
                    .UnitName = Space(3)
                    .ConvertionValue = 1
                End With
                lstUnit.Add(CurrPU)
                Cell.ValueMember = DbColumns.UnitName
                Cell.DisplayMember = DbColumns.UnitName
                Cell.DataSource = lstUnit
            End If

        Else


            ' Not found or rejected: the product, name, warehouse and unit cells are emptied,
            ' while quantity, price and order cells keep their values.
            Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            row.Cells(ProductNoColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Tag = Nothing
            row.Cells(ProductNameColumn.Index).Value = Nothing
            row.Cells(WarehouseColumn.Index).Value = Nothing

            Dim Cell As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
            Cell.Value = Nothing
            Cell = row.Cells(UnitColumn.Index)
            Cell.DisplayMember = Nothing
            Cell.ValueMember = Nothing
            Cell.DataSource = Nothing
            Cell.Value = Nothing

        End If

    End Sub


    ''' <summary>
    ''' The product ID of a line that came from a purchase order cannot be edited, which keeps the
    ''' line tied to its order detail.
    ''' </summary>
    Private Sub VDataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit


        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.Rows(e.RowIndex).Cells(PurchaseOrderNoColumn.Index).Value IsNot Nothing Then
                If Not VDataGridView1.Rows(e.RowIndex).Cells(PurchaseOrderNoColumn.Index).Value.ToString.Trim = "" Then

                    e.Cancel = True
                Else

                End If
            Else

            End If

        ElseIf e.ColumnIndex = UnitColumn.Index Then

        End If
    End Sub
    ''' <summary>
    ''' Combo cells become typeable, with suggestions drawn from their own items, so units and
    ''' warehouses can be picked by typing.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cmb As DataGridViewComboBoxEditingControl = DirectCast(e.Control, DataGridViewComboBoxEditingControl)
            cmb.DropDownStyle = ComboBoxStyle.DropDown
            cmb.DropDownStyle = ComboBoxStyle.DropDown
            cmb.AutoCompleteMode = AutoCompleteMode.Suggest
            cmb.AutoCompleteSource = AutoCompleteSource.ListItems

        End If
    End Sub

    ''' <summary>
    ''' The product ID button opens a browser without group products; the serial column button only
    ''' checks that the row has a product.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(ByVal sender As Object, ByVal e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then


            Dim Browser As New BrowseForm
            Browser.BrowseType = BrowseForm.BrowseTypes.AllProductExcludeGroup
            If (Browser.ShowDialog = DialogResult.OK) Then
                ' The flag is set before EndEdit so that CellEndEdit skips its own ProductID
                ' lookup for the text typed in the cell. It is reset after EndEdit.
                IsTextButtonClicked = True
                VDataGridView1.EndEdit()
                IsTextButtonClicked = False
                ' The cell is marked dirty while UpdateRow rewrites the row and clean afterwards,
                ' the same pattern CellEndEdit uses.
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, Browser.SelectedObject, Nothing, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If

            Browser.Dispose()
        ElseIf e.ColumnIndex = SerialNumberColumn.Index Then
            Dim Prod As Product = Nothing
            If VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag IsNot Nothing AndAlso TypeOf VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag Is Product Then
                Prod = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag
            Else
                MessageBox.ShowSelectItemsWarning()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Deleting a row asks for confirmation when the setting requires it. A row with any invoiced
    ''' or returned quantity is kept without a message. In Edit status, a row whose serial numbers
    ''' already appear in later documents is kept with a warning.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow

        If ZENTAVIO.AlriVio.MySettings.ConfirmDeleteRow Then

            If MessageBox.ShowUserDeletingRowWarning() = MsgBoxResult.No Then
                e.Cancel = True

                Exit Sub
            End If
        End If


        ' For example, a row with QtyInvoice 2 cannot be deleted, while 0 or an empty cell allows
        ' it.
        If Not e.Row.Cells(QtyInvoicedColumn.Index).Value Is Nothing Then
            If Not e.Row.Cells(QtyInvoicedColumn.Index).Value.ToString.Trim = "" Then
                If CDec(e.Row.Cells(QtyInvoicedColumn.Index).Value) > 0 Then
                    e.Cancel = True
                Else

                End If
            End If
        End If

        If Not e.Row.Cells(QtyReturnColumn.Index).Value Is Nothing Then
            If Not e.Row.Cells(QtyReturnColumn.Index).Value.ToString.Trim = "" Then
                If CDec(e.Row.Cells(QtyReturnColumn.Index).Value) > 0 Then
                    e.Cancel = True
                Else

                End If
            End If
        End If
        ' Combination rows keep a DataTable in the Tag and rows without serials keep nothing, so
        ' only serial lists go on to the checks below.
        If e.Cancel Then Exit Sub
        If e.Row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
            Exit Sub
        ElseIf TypeOf e.Row.Cells(SerialNumberColumn.Index).Tag Is DataTable Then
            Exit Sub

        End If
        ' A copy of the row's serial list is walked, so removing entries from AllRowSN does not
        ' touch the list being looped over.
        Dim dt = CType(e.Row.Cells(SerialNumberColumn.Index).Tag, List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)).ToList
        If dt IsNot Nothing Then
            For Each row As ZENTAVIO.AlriVio.ProductSerialNumberInherit In dt
                Dim SN = CType(row, ProductSerialNumber)

                ' In Add status nothing has been stored yet, so the row's serials are simply
                ' released from AllRowSN.
                If _State = StatusForm.Add Then
                    AllRowSN.Remove(row)
                Else

                    ' Serials with an empty number are neither checked nor released in Edit
                    ' status.
                    If SN.ProductSerialNumberNo IsNot Nothing AndAlso Not SN.ProductSerialNumberNo.Trim = "" Then
                        Dim Result As Double = 0
                        ' Counts the rows in a serial table that carry this serial number.
                        ' Transfer, purchase, delivery order, adjustment, purchase return, sales
                        ' and sales return tables are each checked in turn, and a count above zero
                        ' on any of them cancels the delete.
                        Result = SQL.SelectRecord("COUNT", DbTable.WarehouseTransferSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)

                        If Result > 0 Then
                            MessageBox.ShowSNInheritWarning()
                            e.Cancel = True
                            Exit Sub
                        End If

                        Result = SQL.SelectRecord("COUNT", DbTable.PurchaseSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)

                        If Result > 0 Then
                            MessageBox.ShowSNInheritWarning()
                            e.Cancel = True
                            Exit Sub
                        End If
                        Result = SQL.SelectRecord("COUNT", DbTable.DeliveryOrderSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)

                        If Result > 0 Then
                            MessageBox.ShowSNInheritWarning()
                            e.Cancel = True
                            Exit Sub
                        End If

                        Result = SQL.SelectRecord("COUNT", DbTable.AdjustmentSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)

                        If Result > 0 Then
                            MessageBox.ShowSNInheritWarning()
                            e.Cancel = True
                            Exit Sub
                        End If
                        Result = SQL.SelectRecord("COUNT", DbTable.PurchaseReturnSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)

                        If Result > 0 Then
                            MessageBox.ShowSNInheritWarning()
                            e.Cancel = True
                            Exit Sub
                        End If


                        Result = SQL.SelectRecord("COUNT", DbTable.SalesSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)

                        If Result > 0 Then
                            MessageBox.ShowSNInheritWarning()
                            e.Cancel = True
                            Exit Sub
                        End If
                        Result = SQL.SelectRecord("COUNT", DbTable.SalesReturnSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)

                        If Result > 0 Then
                            MessageBox.ShowSNInheritWarning()
                            e.Cancel = True
                            Exit Sub
                        End If

                        ' A serial leaves AllRowSN only after all seven checks have passed.
                        AllRowSN.Remove(row)
                    End If
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' A product ID typed in the grid is looked up in upper case, so abc12 finds ABC12. A found
    ''' non-service product fills the row, and an unknown ID clears it; in both cases the price is
    ''' reset to 0. A service product is cleared and its row removed.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then

            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
            ElseIf VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim = "" Then
            Else

                If Not IsTextButtonClicked Then


                    Dim Prod As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                    ' Prod is Nothing for an unknown ID, and UpdateRow then clears the row.
                    If Prod Is Nothing OrElse Not Prod.ProductTypeNo = EnumProductType.Service Then
                        VDataGridView1.NotifyCurrentCellDirty(True)
                        UpdateRow(e.RowIndex, Prod, Nothing, Nothing)

                        VDataGridView1.NotifyCurrentCellDirty(False)


                        VDataGridView1.Rows(e.RowIndex).Cells(PriceColumn.Index).Value = 0
                    Else
                        VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value = Nothing
                        ' The row is removed through BeginInvoke, so the removal runs after the
                        ' grid finishes ending the edit instead of inside its own end-edit event.
                        Me.BeginInvoke(New Action(Of DataGridViewRow)(AddressOf VDataGridView1.Rows.Remove), VDataGridView1.CurrentRow)
                    End If

                End If
                ' The flag is cleared, so the next edit does its lookup again.
                IsTextButtonClicked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking the serial cell opens the combination dialog for combination products and the
    ''' serial dialog for serial or expiry products; on OK the row's Tag and quantity take the
    ''' dialog's result.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim Prod As Product = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag
            If Prod IsNot Nothing Then
                If Prod.ProductControlTypeNo = EnumProductControlType.Combination Then
                    ' Combination 

                    Dim ComForm As New CombinationForms
                    ComForm.Product = Prod
                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            ' The row's earlier combination table is handed in, so the dialog
                            ' opens with what was entered before.
                            ComForm.dt = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag

                        End If
                    End If
                    If ComForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = ComForm.dt
                        ' The combination dialog's Total becomes the row quantity.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = ComForm.Total
                    End If
                    ComForm.Dispose()
                ElseIf Prod.ProductControlTypeNo = EnumProductControlType.ExpControl Or Prod.ProductControlTypeNo = EnumProductControlType.SNControl Then
                    ' Serial Number
                    Dim SNForm As New SerialNumberForm
                    SNForm.Product = Prod
                    ' IsIn marks an incoming movement; DetailNo is set only for a stored line.
                    SNForm.IsIn = True
                    If VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value IsNot Nothing Then
                        SNForm.DetailNo = VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value.ToString
                    End If
                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        If Not TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            SNForm.RowSN = CType(VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList

                        End If
                    End If
                    ' lstAccSN is AllRowSN without this row's current serials, matched by
                    ' ProductSerialNumberID. On OK the row's new list is appended, so the row's
                    ' entries are replaced, not doubled. For example, AllRowSN A, B, C with the
                    ' row holding B, and new row serials B and D, gives A, C, B, D.
                    Dim lstAccSN = AllRowSN.ToList
                    If SNForm.RowSN IsNot Nothing Then
                        lstAccSN = (From p In lstAccSN
                                    Where Not (From x In SNForm.RowSN Select x.ProductSerialNumberID).Contains(p.ProductSerialNumberID)).Select(Function(p) p).ToList
                    End If

                    SNForm.AllRowSN = AllRowSN.ToList
                    If SNForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = SNForm.RowSN
                        ' The quantity is the sum of the serial entries' Qty, so for three serials
                        ' with Qty 1 it becomes 3.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = SNForm.RowSN.Sum(Function(x) CType(x, ProductSerialNumber).Qty)
                        lstAccSN.AddRange(SNForm.RowSN)
                        AllRowSN = lstAccSN
                    End If
                    SNForm.Dispose()
                End If
            End If
        End If
    End Sub
    Private Sub SupplierMultiColumnComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Loads a stored receipt whose ID is typed in the number box, switching the form to Edit. In
    ''' Edit, an unchanged ID makes no lookup; in View with a log entry, no lookup is made at all.
    ''' If nothing matches, the form stays as it was, so in Add a typed new ID is simply kept.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.ReceiptID.ToUpper.Trim = PurchaseNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                Exit Sub
            End If
        End If
        Dim Purchase As ReceivedItem = SQL.SelectObject(Of ReceivedItem)(DbColumns.ReceiptID, PurchaseNoMultiTypeTextBox.Text, "")
        If Not Purchase Is Nothing Then
            Status = StatusForm.Edit
            _EditedObject = Purchase
            LoadData(Purchase)
        Else

        End If
    End Sub
    ''' <summary>
    ''' Both Enter and leaving the box call FindData. After Enter loads a receipt, the later focus
    ''' loss finds the same ID in Edit status and exits.
    ''' </summary>
    Private Sub PurchaseNoMultiTypeTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PurchaseNoMultiTypeTextBox.KeyPress
        If e.KeyChar = ChrW(13) Then

            FindData()

        End If
    End Sub
    Private Sub PurchaseNoMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles PurchaseNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub
    ''' <summary>
    ''' In Add status, lines taken from the previous supplier's orders are cleared together with
    ''' their serials and the order list once the supplier changes. Edit keeps its lines.
    ''' </summary>
    Private Sub SupplierMultiColumnComboBox_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedValueChanged
        If _State = StatusForm.Add Then
            If Me._SelectedPO.Count > 0 Then
                VDataGridView1.Rows.Clear()
                AllRowSN.Clear()
                _SelectedPO.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick open purchase orders of the selected supplier, with the current picks
    ''' preselected. On OK, the grid and AllRowSN are rebuilt from scratch from the chosen orders'
    ''' open lines.
    ''' </summary>
    Private Sub BrowsePOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowsePOToolStripMenuItem.Click

        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowSupplierWarning()

            Exit Sub

        End If


        Dim Browser = New MultiSelectForm

        Browser.WhereNo = SupplierMultiColumnComboBox.SelectedValue.ToString

        Browser.BrowseType = MultiSelectForm.BrowseTypes.PO
        Browser.Source = _SelectedPO
        If Browser.ShowDialog() = DialogResult.OK Then

            _SelectedPO.Clear()

            _SelectedPO.AddRange(Browser.CheckedObjects.ToArray)

            VDataGridView1.Rows.Clear()
            AllRowSN.Clear()

            Dim Counter As Integer = 0
            For Counter = 0 To _SelectedPO.Count - 1

                Dim PoNo As String = _SelectedPO(Counter)
                Dim lst As List(Of Object)
                Dim lsts As List(Of PurchaseOrderDetail)


                ' The stored procedure returns one mixed list for the order: details, the order
                ' header, serials, products, units and product details, split below with OfType.
                lst = SQL.SelectLoadDetailUsingSP(EnumSelectStoreProcedure.SelectOpenPO, PoNo, "")

                lsts = lst.OfType(Of PurchaseOrderDetail).ToList
                ' Only order lines not marked closed become receipt lines.
                lsts = (From p In lsts
                        Where (p.IsClosed = False)
                        Select p).ToList

                Dim PO As PurchaseOrder = lst.OfType(Of PurchaseOrder).FirstOrDefault

                ' Combination rows of this order are read with the order number's quotes doubled
                ' in the filter text.
                Dim tbs As DataTable = SQL.SelectInherit(Query.EnumSelectInheritType.PurchaseOrderDetailCombinationView, " WHERE " & DbTable.PurchaseOrderDetailCombination & "." & DbColumns.PurchaseOrderNo & "='" & PoNo.Replace("'", "''") & "'", False)

                Dim lstsn = lst.OfType(Of ProductSerialNumberInherit).ToList

                Dim lstProd = lst.OfType(Of Product).ToList
                Dim lstproduntit = lst.OfType(Of ProductUnit).ToList
                Dim lstproduntitDet = lst.OfType(Of ProductDetail).ToList
                For Each dr In lsts
                    Dim index As Integer = VDataGridView1.Rows.Add()
                    Dim row As DataGridViewRow = VDataGridView1.Rows(index)
                    Dim Prod = (From p In lstProd
                                                        Where p.ProductNo = dr.ProductNo
                                                        Select p).FirstOrDefault

                    If Prod IsNot Nothing Then

                        ' The bulk unit lists from the procedure are passed in, so UpdateRow makes
                        ' no unit query per line.
                        UpdateRow(index, Prod, lstproduntitDet, lstproduntit)
                    End If

                    If Not PO Is Nothing Then
                        Dim Price As Decimal = 0
                        ' The unit price is the line price less its discount, divided by the
                        ' line's conversion value, and then reduced by the order-level discount.
                        ' For example, price 120, discount 20 and conversion 10 give 10 before the
                        ' order discount.
                        Price = (dr.Price - dr.DiscountValue) / dr.ConvertionValue
                        Price = Price - Query.GetDiscountValue(PO.Discount, Price)

                        row.Cells(PriceColumn.Index).Value = Price
                        row.Cells(POIDColumn.Index).Value = PO.PurchaseOrderID


                    Else

                        row.Cells(PriceColumn.Index).Value = 0
                    End If

                    row.Cells(PurchaseOrderNoColumn.Index).Value = dr.PurchaseOrderNo
                    row.Cells(PurchaseOrderDetailNoColumn.Index).Value = dr.PurchaseOrderDetailNo
                    ' The quantity is what is still open on the order line; for example, 10
                    ' ordered with 4 received gives 6.
                    row.Cells(QtyColumn.Index).Value = dr.Qty - dr.QtyReceived
                    ' The order's unit name is set after UpdateRow, so it overrides the base unit
                    ' that UpdateRow selected.
                    row.Cells(UnitColumn.Index).Value = dr.UnitName


                    ' Serial or expiry lines take the order line's serials as their list and add
                    ' them to AllRowSN; combination lines take their matching combination rows as
                    ' a table.
                    If Prod.ProductControlTypeNo = EnumProductControlType.ExpControl Or Prod.ProductControlTypeNo = EnumProductControlType.SNControl Then
                        Dim dar = (From p In lstsn
                                Where p.DetailNo = dr.PurchaseOrderDetailNo Select p).ToList

                        row.Cells(SerialNumberColumn.Index).Tag = dar

                        If dar IsNot Nothing Then
                            AllRowSN.AddRange(dar)
                        End If


                    ElseIf Prod.ProductControlTypeNo = EnumProductControlType.Combination Then
                        Dim rowdetcom = tbs.Select(DbColumns.PurchaseOrderDetailNo & "='" & dr.PurchaseOrderDetailNo & "'")

                        If rowdetcom.Length > 0 Then
                            row.Cells(SerialNumberColumn.Index).Tag = rowdetcom.CopyToDataTable
                        End If
                        rowdetcom = Nothing
                    End If


                Next
            Next

        End If
        Browser.Dispose()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub SplitButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitButton1.Click


    End Sub

    Private Sub PurchaseNoMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseNoMultiTypeTextBox.TextChanged


    End Sub

    ''' <summary>
    ''' Picks a supplier in the browser, adds it to the combo through the rebinding call and selects
    ''' it. In Add status this selection change also clears lines taken from orders.
    ''' </summary>
    Private Sub BrowseSupplierButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseSupplierButton.Click


        Dim Browser As New BrowseForm
        Browser.BrowseType = BrowseForm.BrowseTypes.Supplier

        If Browser.ShowDialog = DialogResult.OK Then
            Binding.RebindingSupplierComboBox(DirectCast(Browser.SelectedObject, Supplier), SupplierMultiColumnComboBox)
            SupplierMultiColumnComboBox.SelectedValue = DirectCast(Browser.SelectedObject, Supplier).SupplierNo
        End If
        Browser.Dispose()
    End Sub
    ''' <summary>
    ''' True while the SplitButton2 dropdown is open.
    ''' </summary>
    Dim SplitExpand As Boolean = False
    ''' <summary>
    ''' While the dropdown is open and Preview has template items, clicking Preview itself does
    ''' nothing and a template item must be chosen; in all other cases it previews with the default
    ''' template.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click

        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems IsNot Nothing AndAlso PreviewToolStripMenuItem.DropDownItems.Count <> 0 Then
            Else
                Print(True)

            End If
        Else
            Print(True)
        End If

    End Sub

    Private Sub SplitButton2_DropDownClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    ''' <summary>
    ''' Prints with the default template and with the receipt number taken from EditedObject.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)

    End Sub


    ''' <summary>
    ''' Saves, prints under the newly saved ReceiptNo and closes, because IsNext is False.
    ''' </summary>
    Private Sub SavePrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePrintToolStripMenuItem.Click
        Save(False, True)
    End Sub

    ''' <summary>
    ''' Saves and then offers to start a new receipt.
    ''' </summary>
    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click


        Save(True, False)

    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        Save(False, False)
    End Sub

    ''' <summary>
    ''' Adds one line for a product whose product ID or barcode equals the typed text, with quotes
    ''' removed. Only the first match is added; with no match nothing is added. The box is always
    ''' cleared and refocused for the next scan.
    ''' </summary>
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click

        If BarcodeMultiTypeTextBox.Text.Trim = "" Then
            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()

            Exit Sub
        End If


        Dim Str As String = BarcodeMultiTypeTextBox.Text.Trim
        Dim Str1 As String = Str.Replace("'", "")
        Dim Str2 = ""
        Str2 = DbTable.Product & "." & DbColumns.ProductID & "='" & Str1 & "' OR " & DbTable.Product & "." & DbColumns.BarcodeNo & "='" & Str1 & "'"

        Str2 = SQL.ProductInQuery(Str2)

        Dim TB2 As DataTable = SQL.SelectProduct(EnumProductType.Product, False, Str2, Nothing, Nothing, False)


        If TB2.Rows.Count > 0 Then

            Dim index As Integer = VDataGridView1.Rows.Add

            UpdateRow(index, TB2.Rows(0), Nothing, Nothing)

        End If

        BarcodeMultiTypeTextBox.Text = ""
        BarcodeMultiTypeTextBox.Focus()
    End Sub


    ''' <summary>
    ''' Handling DataError suppresses the grid's default error dialog, such as for a combo value
    ''' missing from its items.
    ''' </summary>
    Private Sub VDataGridView1_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles VDataGridView1.DataError
        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Pastes lines from clipboard text: rows are split on CR or LF, so a CRLF pair leaves an empty
    ''' entry that is skipped, and columns are split on tabs. The columns are 0 product ID, 1
    ''' ignored (the name comes from the product), 2 quantity, 3 unit and 4 price. For example, P01,
    ''' Widget, 5, BOX, 2500 gives product P01 with quantity 5 in BOX at 2500.
    ''' </summary>
    Private Sub GetClipboardButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetClipboardButton.Click
        Dim lstproduntitDet As List(Of ProductDetail)
        Dim lstproduntit As List(Of ProductUnit)
        Dim lstProd As List(Of Product)
        Dim arrRow As String() = Clipboard.GetText().Split(Chr(13), Chr(10))
        ' All products and units are read once up front, so each pasted line is matched in memory.
        lstProd = SQL.SelectTable(Of Product)(Nothing)
        lstproduntitDet = SQL.SelectTable(Of ProductDetail)(Nothing)
        lstproduntit = SQL.SelectTable(Of ProductUnit)(Nothing)


        Dim i As Integer = 0

        For i = 0 To arrRow.Length - 1
            If Not arrRow(i).Trim = "" Then

                Dim arrColumn As String() = arrRow(i).Split(Chr(9))

                ' The match is an exact, case-sensitive product ID; a line with an unknown ID is
                ' skipped without a message.
                Dim Prod = (From p In lstProd
                                                        Where p.ProductID = arrColumn(0)
                                                        Select p).FirstOrDefault


                If Prod Is Nothing Then

                Else

                    Dim index As Integer = VDataGridView1.Rows.Add
                    Dim row As DataGridViewRow = VDataGridView1.Rows(index)

                    row.Cells(ProductIDColumn.Index).Value = arrColumn(0)

                    UpdateRow(index, Prod, lstproduntitDet, lstproduntit)
                    ' The price starts at 0 and is replaced only when a fifth column holds a
                    ' value.
                    row.Cells(PriceColumn.Index).Value = 0

                    row.Cells(ProductIDColumn.Index).Value = arrColumn(0)

                    If arrColumn.Length > 1 Then
                        row.Cells(ProductNameColumn.Index).Value = Prod.ProductName
                        If arrColumn.Length > 2 Then
                            row.Cells(QtyColumn.Index).Value = arrColumn(2)
                            If arrColumn.Length > 3 Then
                                Dim Cell As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
                                Dim lstUnit As List(Of ProductUnit) = Cell.DataSource
                                Dim findUnit = From p In lstUnit
                                                Where p.UnitName.ToUpper = arrColumn(3).ToUpper
                                                Select p
                                ' A unit name not in the row's list is added at the top with
                                ' conversion 1 and selected; an existing one is matched without
                                ' regard to case.
                                If findUnit.Count = 0 Then
                                    Dim CurrPU As New ProductUnit
                                    With CurrPU
                                        .ProductNo = Prod.ProductNo
                                        .UnitName = arrColumn(3)
                                        .ConvertionValue = 1
                                    End With
                                    lstUnit.Insert(0, CurrPU)
                                    Cell.Value = CurrPU.UnitName
                                    Cell.DataSource = lstUnit
                                Else

                                    Cell.Value = findUnit(0).UnitName
                                    Cell.DataSource = lstUnit
                                End If

                                If arrColumn.Length > 4 Then
                                    If arrColumn(4).Trim = "" Then
                                        row.Cells(PriceColumn.Index).Value = 0
                                    Else

                                        row.Cells(PriceColumn.Index).Value = arrColumn(4)
                                    End If


                                End If
                            End If
                        End If
                    End If
                End If
                arrColumn = Nothing
            End If
        Next
        arrRow = Nothing

    End Sub

    ''' <summary>
    ''' Shows a stored receipt with its lines, serial numbers and combinations. Save and Next follow the
    ''' update right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As ReceivedItem)
        ' Details and combinations are read with the receipt number as a query parameter, the
        ' header is placed first, and the serials of the receipt are read separately.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.ReceivedItemTab)
        NextButton.Enabled = SaveButton.Enabled
        Dim no As Object() = {obj.ReceiptNo}
        Dim where As String = DbColumns.ReceiptNo & "={0}"
        Dim all As New List(Of Object)(SQL.SelectTable(Of ReceivedItemDetail)(where, no))
        all.AddRange(SQL.SelectTable(Of ReceivedItemDetailCombination)(where, no))
        all.Insert(0, obj)
        LoadReceivedItem(all, SQL.SelectSerialNumberByRINo(obj.ReceiptNo, True))
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot; its serial rows become the lines' serial lists.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        ' Only the detail number, serial number, receipt number and quantity of each logged serial
        ' row are carried over.
        Dim snlist As List(Of ProductSerialNumberInherit) = (From p In Allobj.OfType(Of ReceivedItemSN)()
                                                             Select New ProductSerialNumberInherit With {.DetailNo = p.ReceiptDetailNo,
                                                                                                        .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                                                        .RefNo = p.ReceiptNo,
                                                                                                        .Qty = p.Qty}).ToList
        LoadReceivedItem(Allobj, snlist)
    End Sub

    ''' <summary>
    ''' Shared by Edit and View: fills the header from the first receipt in the list, then rebuilds
    ''' every line in OrderNo order. Each line is first filled from its product by UpdateRow, so the
    ''' Tag is set, and the stored name, quantity, price, unit and warehouse then override the
    ''' product's defaults. Serials and combinations are attached by detail number, and AllRowSN and
    ''' _SelectedPO are rebuilt to match.
    ''' </summary>
    Private Sub LoadReceivedItem(ByVal Allobj As List(Of Object), ByVal snlist As List(Of ProductSerialNumberInherit))
        Dim obj As ReceivedItem = Allobj.OfType(Of ReceivedItem).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        ' A missing serial list is treated as empty, so serial rows simply get empty lists.
        If snlist Is Nothing Then snlist = New List(Of ProductSerialNumberInherit)
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        PurchaseNoMultiTypeTextBox.Text = obj.ReceiptID
        PurchaseDateTimePicker.Value = obj.ReceivedDate
        SupplierMultiColumnComboBox.SelectedValue = obj.SupplierNo
        DONoMultiTypeTextBox.Text = obj.DoNo
        ' Nullable header fields are applied only when stored; otherwise the combo keeps its
        ' current value.
        If obj.ShippingTypeNo.HasValue Then FOBMultiColumnComboBox.SelectedValue = obj.ShippingTypeNo.Value
        If obj.ShipmentNo.HasValue Then ShipViaMultiColumnComboBox.SelectedValue = obj.ShipmentNo.Value
        ShipDateDateTimePicker.Value = obj.ShipDate
        DescriptionMultiTypeTextBox.Text = obj.Description
        ValidateCheckBox.Checked = obj.HasValidate
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value

        ' The combination table uses the same CombinationNo and Qty columns that Save reads back,
        ' so a loaded combination saves again unchanged.
        Dim dtcomb As New DataTable
        dtcomb.Columns.Add(DbColumns.ReceiptDetailNo)
        dtcomb.Columns.Add(DbColumns.ReceiptNo)
        dtcomb.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
        dtcomb.Columns.Add(DbColumns.Qty, GetType(Decimal))
        For Each c In Allobj.OfType(Of ReceivedItemDetailCombination)()
            dtcomb.Rows.Add(c.ReceiptDetailNo, c.ReceiptNo, c.CombinationNo, c.Qty)
        Next

        VDataGridView1.Rows.Clear()
        AllRowSN.Clear()
        _SelectedPO.Clear()
        For Each d In Allobj.OfType(Of ReceivedItemDetail).OrderBy(Function(x) x.OrderNo)
            Dim detail As ReceivedItemDetail = d
            Dim idx As Integer = VDataGridView1.Rows.Add()
            UpdateRow(idx, SQL.SelectObject(Of Product)(DbColumns.ProductNo, detail.ProductNo, ""), Nothing, Nothing)
            With VDataGridView1.Rows(idx)
                .Cells(DetailNoColumn.Index).Value = detail.ReceiptDetailNo
                .Cells(PurchaseOrderNoColumn.Index).Value = detail.PurchaseOrderNo
                .Cells(PurchaseOrderDetailNoColumn.Index).Value = detail.PurchaseOrderDetailNo
                .Cells(ProductNameColumn.Index).Value = detail.ProductName
                .Cells(QtyColumn.Index).Value = detail.Qty
                .Cells(PriceColumn.Index).Value = detail.Price
                ' A blank stored unit leaves the unit that UpdateRow chose.
                If detail.UnitName IsNot Nothing AndAlso detail.UnitName.Trim <> "" Then .Cells(UnitColumn.Index).Value = detail.UnitName
                .Cells(QtyInvoicedColumn.Index).Value = detail.QtyInvoice
                .Cells(QtyReturnColumn.Index).Value = detail.QtyReturn
                .Cells(WarehouseColumn.Index).Value = detail.WarehouseNo
                ' Each order number is collected once, so the order picker opens with the
                ' receipt's orders checked.
                If detail.PurchaseOrderNo IsNot Nothing AndAlso Not _SelectedPO.Contains(detail.PurchaseOrderNo) Then _SelectedPO.Add(detail.PurchaseOrderNo)
                Dim p As Product = TryCast(.Cells(ProductIDColumn.Index).Tag, Product)
                If p IsNot Nothing Then
                    If p.ProductControlTypeNo = EnumProductControlType.Combination Then
                        ' Quotes in the detail number are doubled so the filter text stays valid.
                        Dim combos As DataRow() = dtcomb.Select(DbColumns.ReceiptDetailNo & "='" & detail.ReceiptDetailNo.Replace("'", "''") & "'")
                        If combos.Length > 0 Then .Cells(SerialNumberColumn.Index).Tag = combos.CopyToDataTable
                    ElseIf p.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                        Dim rowsn As List(Of ProductSerialNumberInherit) = snlist.Where(Function(sn) sn.DetailNo = detail.ReceiptDetailNo).ToList
                        .Cells(SerialNumberColumn.Index).Tag = rowsn
                        AllRowSN.AddRange(rowsn)
                    End If
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Checks and saves the receipt with its lines, serial numbers and combinations: a new receipt takes
    ''' a fresh number, an edited one is deleted and saved again in one posting. IsNext offers a new
    ''' entry afterwards, IsPrint prints it.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Ending and committing the edit first makes a value still being typed in the current cell
        ' part of the grid before it is read.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        If _State = StatusForm.View Or _State = StatusForm.None Then Exit Sub
        If PurchaseNoMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowPurchaseNoWarning()
            PurchaseNoMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowSupplierWarning()
            SupplierMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim item As New ReceivedItem
        If _State = StatusForm.Add Then
            ' In Add, if the typed ID is already used, Yes replaces it with a newly generated one
            ' and No stops the save.
            If SQL.CheckCode(DbTable.ReceivedItem, DbColumns.ReceiptID, PurchaseNoMultiTypeTextBox.Text) Then
                If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.ReceivedItem, DbColumns.ReceiptID, PrimaryColumns.StrReceivedItemNo)
                Else
                    PurchaseNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            ' The internal ReceiptNo is generated apart from the visible ReceiptID, and every
            ' detail number is built from it.
            item.ReceiptNo = SQL.GenerateNo(DbTable.ReceivedItem, DbColumns.ReceiptNo, PrimaryColumns.StrReceivedItemNo, 10)
            item.CreatedBy = SQL.LoginUser.UserName
            item.CreatedOn = Now
        Else
            ' The stored receipt is read again. If it has gone, Yes saves it as new under the same
            ' ReceiptNo. Otherwise a clone of the stored copy becomes the record to delete, and
            ' the stored object itself is updated, so fields the form never sets keep their stored
            ' values.
            Dim cur As ReceivedItem = SQL.SelectObject(Of ReceivedItem)(DbColumns.ReceiptNo, _EditedObject.ReceiptNo, "")
            If cur Is Nothing Then
                If MessageBox.ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                item.ReceiptNo = _EditedObject.ReceiptNo
                item.CreatedBy = SQL.LoginUser.UserName
                item.CreatedOn = Now
            Else
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(cur), ReceivedItem)
                item = cur
            End If
            ' In Edit, an ID changed to one that belongs to another receipt stops the save.
            If _EditedObject.ReceiptID.ToUpper <> PurchaseNoMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.ReceivedItem, DbColumns.ReceiptID, PurchaseNoMultiTypeTextBox.Text) Then
                MessageBox.ShowIDHasBeenUsed()
                PurchaseNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        item.ReceiptID = PurchaseNoMultiTypeTextBox.Text
        item.ReceivedDate = PurchaseDateTimePicker.Value
        item.SupplierNo = SupplierMultiColumnComboBox.SelectedValue.ToString
        item.DoNo = DONoMultiTypeTextBox.Text
        ' An empty shipping selection is stored as no value instead of 0.
        item.ShippingTypeNo = If(FOBMultiColumnComboBox.SelectedValue Is Nothing, CType(Nothing, Integer?), CInt(FOBMultiColumnComboBox.SelectedValue))
        item.ShipmentNo = If(ShipViaMultiColumnComboBox.SelectedValue Is Nothing, CType(Nothing, Integer?), CInt(ShipViaMultiColumnComboBox.SelectedValue))
        item.ShipDate = ShipDateDateTimePicker.Value
        item.Description = DescriptionMultiTypeTextBox.Text
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then item.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        item.HasValidate = ValidateCheckBox.Checked
        ' Validator and time are filled only while the box is checked; unchecking clears them.
        item.ValidateBy = If(item.HasValidate, SQL.LoginUser.UserName, Nothing)
        item.ValidateOn = If(item.HasValidate, Now, CType(Nothing, Date?))
        item.UpdateBy = SQL.LoginUser.UserName
        item.UpdateOn = Now

        Dim details As New List(Of ReceivedItemDetail)
        Dim serials As New List(Of ProductSerialNumberInherit)
        Dim combinations As New List(Of ReceivedItemDetailCombination)
        ' Rows without a product number are skipped silently. Every other row needs a numeric
        ' quantity above 0 and, unless its warehouse cell is locked, a warehouse; the first
        ' failing row stops the whole save.
        For Each row As DataGridViewRow In VDataGridView1.Rows
            If row.IsNewRow OrElse row.Cells(ProductNoColumn.Index).Value Is Nothing Then Continue For
            If Not IsNumeric(row.Cells(QtyColumn.Index).Value) Then
                MessageBox.ShowQtyWarning()
                Exit Sub
            ElseIf CDec(row.Cells(QtyColumn.Index).Value) <= 0 Then
                MessageBox.ShowQtyNegativeWarning()
                Exit Sub
            End If
            If row.Cells(WarehouseColumn.Index).Value Is Nothing AndAlso Not row.Cells(WarehouseColumn.Index).ReadOnly Then
                MessageBox.ShowSelectWarehouseWarning()
                Exit Sub
            End If
            Dim d As New ReceivedItemDetail
            ' Detail numbers are the ReceiptNo, a dash and a four-digit counter, so the third line
            ' of R1 becomes R1-0003. They are numbered again on every save, so a line can get a
            ' new number after an edit.
            d.ReceiptDetailNo = item.ReceiptNo & "-" & (details.Count + 1).ToString("0000")
            d.ReceiptNo = item.ReceiptNo
            d.OrderNo = details.Count + 1
            d.ProductNo = row.Cells(ProductNoColumn.Index).Value.ToString
            d.ProductName = If(row.Cells(ProductNameColumn.Index).Value Is Nothing, "", row.Cells(ProductNameColumn.Index).Value.ToString)
            d.Qty = CDec(row.Cells(QtyColumn.Index).Value)
            ' A price that is not numeric is saved as 0.
            d.Price = If(IsNumeric(row.Cells(PriceColumn.Index).Value), CDec(row.Cells(PriceColumn.Index).Value), 0D)
            d.UnitName = If(row.Cells(UnitColumn.Index).Value Is Nothing, "", row.Cells(UnitColumn.Index).Value.ToString)
            d.WarehouseNo = If(row.Cells(WarehouseColumn.Index).Value Is Nothing, Nothing, row.Cells(WarehouseColumn.Index).Value.ToString)
            d.QtyInvoice = If(IsNumeric(row.Cells(QtyInvoicedColumn.Index).Value), CDec(row.Cells(QtyInvoicedColumn.Index).Value), 0D)
            d.QtyReturn = If(IsNumeric(row.Cells(QtyReturnColumn.Index).Value), CDec(row.Cells(QtyReturnColumn.Index).Value), 0D)
            d.CurrencyConvertion = 1D
            If row.Cells(PurchaseOrderNoColumn.Index).Value IsNot Nothing AndAlso row.Cells(PurchaseOrderNoColumn.Index).Value.ToString.Trim <> "" Then
                d.PurchaseOrderNo = row.Cells(PurchaseOrderNoColumn.Index).Value.ToString
                d.PurchaseOrderDetailNo = CStr(row.Cells(PurchaseOrderDetailNoColumn.Index).Value)
                ' A line from an order is priced in the order's currency, so it comes in at the order's rate,
                ' as a purchase does at its own (a typed line is priced in the book's currency).
                Dim PO As PurchaseOrder = SQL.SelectObject(Of PurchaseOrder)(DbColumns.PurchaseOrderNo, d.PurchaseOrderNo, "")
                ' Without an order, or with a rate of 0, the line keeps a rate of 1.
                If PO IsNot Nothing AndAlso PO.CurrencyConvertion <> 0 Then d.CurrencyConvertion = PO.CurrencyConvertion
            End If
            Dim p As Product = TryCast(row.Cells(ProductIDColumn.Index).Tag, Product)
            ' Combination tables become combination records for this line, and serial entries are
            ' stamped with the new detail and receipt numbers before they are collected.
            If p IsNot Nothing AndAlso row.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                If p.ProductControlTypeNo = EnumProductControlType.Combination AndAlso TypeOf row.Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                    For Each r As DataRow In CType(row.Cells(SerialNumberColumn.Index).Tag, DataTable).Rows
                        combinations.Add(New ReceivedItemDetailCombination With {.ReceiptNo = item.ReceiptNo, .ReceiptDetailNo = d.ReceiptDetailNo,
                                                                                 .CombinationNo = CLng(r(DbColumns.CombinationNo)), .Qty = CDec(r(DbColumns.Qty))})
                    Next
                ElseIf p.ProductControlTypeNo <> EnumProductControlType.NoControl AndAlso TypeOf row.Cells(SerialNumberColumn.Index).Tag Is List(Of ProductSerialNumberInherit) Then
                    For Each sn In CType(row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
                        sn.DetailNo = d.ReceiptDetailNo
                        sn.RefNo = item.ReceiptNo
                        serials.Add(sn)
                    Next
                End If
            End If
            details.Add(d)
        Next
        ' A receipt with no valid lines is not saved.
        If details.Count = 0 Then
            MessageBox.ShowReceivedItemDetailWarning()
            Exit Sub
        End If

        Dim oldxml As XElement = Nothing
        Dim refs As New List(Of RefProcess)
        Dim result As Boolean
        ' A new receipt is saved once. An edited one is deleted using the earlier copy and then
        ' saved again; AndAlso skips the save when the delete fails, and both calls share the refs
        ' list and oldxml.
        If _State = StatusForm.Add Then
            result = SQL.SaveReceivedItemWithSP(item, details, serials, combinations, refs, oldxml, True)
        Else
            result = SQL.DeleteReceivedItemWithSP(New List(Of ReceivedItem) From {_EditedObject}, details, refs, oldxml, False) AndAlso
                     SQL.SaveReceivedItemWithSP(item, details, serials, combinations, refs, oldxml, False)
        End If
        If Not result Then
            MessageBox.ShowSaveFailed()
            Exit Sub
        End If
        ' Printing runs after the save with the new ReceiptNo, so the reprint check finds the
        ' stored record.
        If IsPrint Then Print(False, item.ReceiptNo)
        ' On continue, the form switches to Add with empty fields and remembers the save for the
        ' refresh on close; otherwise it closes with OK, which also refreshes the list.
        If IsNext AndAlso MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
            _HasSaved = True
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
