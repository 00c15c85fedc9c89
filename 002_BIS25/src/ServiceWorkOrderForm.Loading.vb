' Fills the service work order form's fields and grids from stored records and totals its lines.
' The Load handler binds the customer, product, down-payment, technician and salesman combo boxes
' first. Then, by form state, it loads a saved order through LoadData, prefills a new order from
' SelectedTicket, or shows a saved or logged order read-only, and it ends by building the preview
' menu from invoice templates. UpdateitemRow fills or clears one item grid row from a product and
' its units, and CalculateTotal sums the subtotal columns of both grids into the three total
' labels. Attachments from saved orders and from tickets are looked up in MySettings.ImageFolder
' and listed in ListView1; image files are also added to ImageList1, keyed by their full path.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.Control
Imports IxroRel.AdoNetOOP
Imports BIS.BISReport
Imports System.IO
Imports DevExpress.XtraEditors

Partial Public Class ServiceWorkOrderForm
    Inherits XtraForm

    ''' <summary>
    ''' Fills item grid row RowIdx from a product given as a DataRow, DataRowView or Product, and
    ''' sets which cells may be edited, the default quantity, discount, days, unit choices and unit
    ''' price. ProductUnit is the full list of extra units; only entries for this product are used.
    ''' Any other kind of obj leaves SelectedProduct as Nothing, so every product-related cell in
    ''' the row is cleared instead.
    ''' </summary>
    Private Sub UpdateitemRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal ProductUnit As List(Of ProductUnit))

        Dim SelectedProduct As Product

        ' DataRow and DataRowView inputs are converted into a Product; a Product is used as it is.
        If TypeOf (obj) Is DataRow Then
            SelectedProduct = SQL.ConvertToObject(Of Product)(obj)
        ElseIf TypeOf (obj) Is DataRowView Then
            SelectedProduct = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf (obj) Is Product Then
            SelectedProduct = CType(obj, Product)
        End If

        If Not SelectedProduct Is Nothing Then
            ' Stays 1 in every branch below, so the price is never scaled down by it.
            Dim ConvertionValue As Decimal = 1


            With ItemVDataGridView.Rows(RowIdx)
                ' The print cells are kept only when the same product is chosen again. A different
                ' product, or a row that had no product yet, resets itemPrintColumn to Nothing and
                ' TotalPrintColumn to 0.
                If Not .Cells(ItemVDataGridView.Columns(ProductNoColumn.Index).Name).Value Is Nothing Then
                    If .Cells(ItemVDataGridView.Columns(ProductNoColumn.Index).Name).Value.ToString = SelectedProduct.ProductNo Then

                    Else
                        .Cells(itemPrintColumn.Index).Value = Nothing
                        .Cells(TotalPrintColumn.Index).Value = 0
                    End If
                Else
                    .Cells(itemPrintColumn.Index).Value = Nothing
                    .Cells(TotalPrintColumn.Index).Value = 0
                End If
                .Cells(ItemVDataGridView.Columns(ProductNoColumn.Index).Name).Value = SelectedProduct.ProductNo
                .Cells(ItemVDataGridView.Columns(ProductIDColumn.Index).Name).Value = SelectedProduct.ProductID
                ' The whole Product object is kept on the ID cell's Tag, so later code can read
                ' the row's product without another lookup.
                .Cells(ItemVDataGridView.Columns(ProductIDColumn.Index).Name).Tag = SelectedProduct
                .Cells(ItemVDataGridView.Columns(ProductNameColumn.Index).Name).Value = SelectedProduct.ProductName
                .Cells(ItemVDataGridView.Columns(WareHouseColumn.Index).Name).Value = SelectedProduct.WarehouseNo

                ' For Manufacture, Bundling and FA products, the warehouse can be edited. Quantity
                ' is locked whenever the product has any control type other than NoControl. All
                ' other product types get a fixed warehouse, an editable quantity and a quantity
                ' reset to "1".
                If SelectedProduct.ProductTypeNo = EnumProductType.Manufacture Or SelectedProduct.ProductTypeNo = EnumProductType.Bundling Or SelectedProduct.ProductTypeNo = EnumProductType.FA Then
                    If SelectedProduct.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                        .Cells(ItemVDataGridView.Columns(QtyColumn.Index).Name).ReadOnly = True
                    Else
                        .Cells(ItemVDataGridView.Columns(QtyColumn.Index).Name).ReadOnly = False
                    End If
                    .Cells(ItemVDataGridView.Columns(WareHouseColumn.Index).Name).ReadOnly = False
                    ' Bundling products also lock the product ID cell, so the bundle cannot be
                    ' swapped in place.
                    If SelectedProduct.ProductTypeNo = EnumProductType.Bundling Then
                        .Cells(ItemVDataGridView.Columns(ProductIDColumn.Index).Name).ReadOnly = True
                    End If
                Else
                    .Cells(ItemVDataGridView.Columns(QtyColumn.Index).Name).ReadOnly = False
                    .Cells(ItemVDataGridView.Columns(WareHouseColumn.Index).Name).ReadOnly = True
                    .Cells(ItemVDataGridView.Columns(QtyColumn.Index).Name).Value = "1"
                End If

                ' Expiry-, serial- and combination-controlled products always start with a
                ' quantity of 1, which also overrides what the block above set.
                If SelectedProduct.ProductControlTypeNo <> EnumProductControlType.ExpControl And SelectedProduct.ProductControlTypeNo <> EnumProductControlType.SNControl And SelectedProduct.ProductControlTypeNo <> EnumProductControlType.Combination Then
                Else
                    .Cells(ItemVDataGridView.Columns(QtyColumn.Index).Name).Value = 1
                End If
                ' The default sales discount is copied only for percent discounts; for other
                ' discount types the discount cell keeps its earlier value.
                If SelectedProduct.DiscountTypeNo = EnumDiscountType.Percent Then
                    .Cells(ItemVDataGridView.Columns(DiscountColumn.Index).Name).Value = SelectedProduct.DefaultSalesDiscount
                End If

                ' EstimatedDay may be Nothing, in which case the days column shows 0.
                If Not SelectedProduct.EstimatedDay Is Nothing Then
                    .Cells(ItemVDataGridView.Columns(HariColumn.Index).Name).Value = SelectedProduct.EstimatedDay
                Else
                    .Cells(ItemVDataGridView.Columns(HariColumn.Index).Name).Value = 0
                End If


                Dim Price As Decimal = 0

                ' Keeps only the units that belong to this product, and builds a new list so the
                ' caller's ProductUnit list is not changed by the Insert below.
                Dim ListProductUnit As List(Of ProductUnit) = (From p In ProductUnit
                                                               Where p.ProductNo = SelectedProduct.ProductNo
                                                               Select p).ToList

                Dim NewUnit As ProductUnit

                ' The unit combo box becomes a real choice only when the product has a base unit
                ' and at least one extra unit. Otherwise the row gets a locked placeholder unit
                ' and the plain sales price.
                If SelectedProduct.Unit.Trim <> "" AndAlso ListProductUnit IsNot Nothing AndAlso ListProductUnit.Count > 0 Then

                    Dim UnitCombobox As DataGridViewComboBoxCell

                    NewUnit = New ProductUnit
                    NewUnit.ConvertionValue = 1
                    NewUnit.ProductNo = SelectedProduct.ProductNo
                    NewUnit.UnitName = SelectedProduct.Unit
                    ' The product's base unit is put first with a conversion of 1, so the combo
                    ' box offers it next to the extra units.
                    ListProductUnit.Insert(0, NewUnit)
                    UnitCombobox = .Cells(UnitColumn.Index)
                    ' DataSource is cleared before the members are set and the new list is bound,
                    ' so the new member names are not checked against the previous row's list.
                    UnitCombobox.DataSource = Nothing
                    UnitCombobox.DisplayMember = DbColumns.UnitName
                    UnitCombobox.ValueMember = DbColumns.UnitName
                    UnitCombobox.DataSource = ListProductUnit

                    ' A default unit missing from the list falls back to the product's own unit.
                    Dim UnitValue As String = ShownUnit(SelectedProduct, ListProductUnit)
                    UnitCombobox.Value = UnitValue
                    UnitCombobox.ReadOnly = False

                    ' ConvertionValue is always 1 here, so the divisor has no effect. First throws
                    ' if no entry matches, but ShownUnit takes the unit shown from this list, so a
                    ' match exists. For example, a SalesPrice of 50,000 with a default unit of
                    ' conversion 12 gives a Price of 600,000.
                    If SelectedProduct.Unit <> SelectedProduct.DefaultUnit Then
                        ' Takes the conversion of the unit now shown in the cell and multiplies
                        ' the base-unit sales price by it.
                        Dim NewConvertionValue = (From p In ListProductUnit
                                                 Where p.UnitName = UnitValue
                                                 Select UnitConvertionValue = p.ConvertionValue).First
                        Price = (SelectedProduct.SalesPrice * NewConvertionValue) / ConvertionValue
                    Else
                        Price = SelectedProduct.SalesPrice / ConvertionValue
                    End If
                Else
                    Dim UnitCombobox As DataGridViewComboBoxCell

                    UnitCombobox = .Cells(UnitColumn.Index)
                    UnitCombobox.DataSource = Nothing
                    UnitCombobox.Value = Nothing
                    UnitCombobox.ReadOnly = True
                    ' The placeholder is a single three-space unit with conversion 1, so the
                    ' locked cell still has a data source holding one entry.
                    ListProductUnit = New List(Of ProductUnit)
                    NewUnit = New ProductUnit
                    NewUnit.ProductNo = SelectedProduct.ProductNo
                    NewUnit.UnitName = Space(3)
                    NewUnit.ConvertionValue = 1
                    ListProductUnit.Add(NewUnit)
                    UnitCombobox.ValueMember = DbColumns.UnitName
                    UnitCombobox.DisplayMember = DbColumns.UnitName
                    UnitCombobox.DataSource = ListProductUnit
                    Price = SelectedProduct.SalesPrice / ConvertionValue

                End If
                ' Price is written after the unit is chosen, so it always matches the unit shown
                ' in the cell.
                .Cells(ItemVDataGridView.Columns(PriceColumn.Index).Name).Value = Price


            End With
        Else

            ' With no product, every value cell in the row is emptied, and so is the Tag on the ID
            ' cell, so nothing from the previous product stays behind.
            With ItemVDataGridView.Rows(RowIdx)
                .Cells(ItemVDataGridView.Columns(ProductNoColumn.Index).Name).Value = Nothing
                .Cells(ItemVDataGridView.Columns(ProductIDColumn.Index).Name).Value = Nothing
                .Cells(ItemVDataGridView.Columns(ProductIDColumn.Index).Name).Tag = Nothing
                .Cells(ItemVDataGridView.Columns(ProductNameColumn.Index).Name).Value = Nothing
                .Cells(ItemVDataGridView.Columns(PriceColumn.Index).Name).Value = Nothing
                .Cells(ItemVDataGridView.Columns(HariColumn.Index).Name).Value = Nothing
                .Cells(ItemVDataGridView.Columns(QtyColumn.Index).Name).Value = Nothing
                .Cells(ItemVDataGridView.Columns(DiscountColumn.Index).Name).Value = Nothing
                .Cells(ItemVDataGridView.Columns(DiscountValueColumn.Index).Name).Value = Nothing
                .Cells(ItemVDataGridView.Columns(WareHouseColumn.Index).Name).Value = Nothing
                .Cells(ItemVDataGridView.Columns(SubtotalColumn.Index).Name).Value = Nothing
                .Cells(ItemVDataGridView.Columns(UnitColumn.Index).Name).Value = Nothing
                .Cells(ItemVDataGridView.Columns(RemarksColumn.Index).Name).Value = Nothing
            End With

        End If

    End Sub

    ''' <summary>
    ''' Adds the subtotal cells of the detail grid (VDataGridView3) and of the item grid into their
    ''' own labels, and puts their sum in the grand total label. The uncommitted new row and cells
    ''' that are Nothing or blank are skipped. A non-numeric subtotal text makes CDec throw. For
    ''' example, detail subtotals 100 and 250.5 with one item subtotal of 40 show 350.5, 40 and
    ''' 390.5.
    ''' </summary>
    Public Sub CalculateTotal()
        Dim DetailSubTotal As Decimal = 0
        Dim ItemSubtotal As Decimal = 0

        ' When both grids have no rows at all, the labels are set to a plain "0" rather than a
        ' formatted value.
        If VDataGridView3.Rows.Count > 0 Or ItemVDataGridView.Rows.Count > 0 Then

            Dim ObjDetailSubtotal As Decimal = 0
            Dim ObjItemSubtotal As Decimal = 0

            For Each objDetailRow As DataGridViewRow In VDataGridView3.Rows

                If objDetailRow.IsNewRow Then Continue For

                If Not objDetailRow.Cells(VDataGridView3.Columns(SWODetailSubTotalColumn.Name).Index).Value Is Nothing Then
                    If Not objDetailRow.Cells(VDataGridView3.Columns(SWODetailSubTotalColumn.Name).Index).Value.ToString.Trim = "" Then
                        ObjDetailSubtotal = CDec(objDetailRow.Cells(VDataGridView3.Columns(SWODetailSubTotalColumn.Name).Index).Value)
                        DetailSubTotal += ObjDetailSubtotal
                    End If
                End If

            Next

            ' The detail total label is set before the item rows are summed, so it is filled even
            ' if an item cell later fails to convert.
            DetailTotalValueLabel.Text = DetailSubTotal.ToString(DecimalFormat)

            For Each objItemRow As DataGridViewRow In ItemVDataGridView.Rows

                If objItemRow.IsNewRow Then Continue For

                If Not objItemRow.Cells(ItemVDataGridView.Columns(SubtotalColumn.Name).Index).Value Is Nothing Then
                    If Not objItemRow.Cells(ItemVDataGridView.Columns(SubtotalColumn.Name).Index).Value.ToString.Trim = "" Then
                        ObjItemSubtotal = CDec(objItemRow.Cells(ItemVDataGridView.Columns(SubtotalColumn.Name).Index).Value)
                        ItemSubtotal += ObjItemSubtotal
                    End If
                End If

            Next

            itemTotalValueLabel.Text = ItemSubtotal.ToString(DecimalFormat)

            GrandtotalValueLabel.Text = (DetailSubTotal + ItemSubtotal).ToString(DecimalFormat)
        Else
            DetailTotalValueLabel.Text = "0"
            itemTotalValueLabel.Text = "0"
            GrandtotalValueLabel.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Shows a saved order: it sets the save buttons from the user's update right on the module,
    ''' shows who created and last edited the order, and fills the header fields. It then lists the
    ''' order's attachment files and adds one technician grid row for each linked technician that
    ''' can still be found. It is called after the combo boxes are bound, so the SelectedValue
    ''' assignments can match bound items.
    ''' </summary>
    Private Sub LoadData(obj As ServiceWorkOrder)
        ' Save, Next and Save and Print all follow the same update permission.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.ServiceWorkOrder, Query.ObjectTypes.Menu)
        NextButton.Enabled = SaveButton.Enabled
        SaveandPrintToolStripMenuItem.Enabled = SaveButton.Enabled

        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")

        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        If obj Is Nothing Then Exit Sub

        If Not obj.SalesNo Is Nothing Then
            ' The order stores the sales key, but the text box shows the sales ID, so the sales
            ' record is read to get it.
            Dim Sales As Sales = SQL.SelectObject(Of Sales)(DbColumns.SalesNo, obj.SalesNo, "")
            If Not Sales Is Nothing Then
                SalesMultiTypeTextBox.Text = Sales.SalesID
            End If
        End If

        If Not obj.CustomerDownPaymentNo Is Nothing Then
            DPMultiColumnComboBox.SelectedValue = obj.CustomerDownPaymentNo
        End If

        TitleMultiTypeTextBox.Text = obj.ServiceWorkOrderTitle
        HPMultiTypeTextBox.Text = obj.HP
        Hp2TextBox.Text = obj.HP2

        EmailMultiTypeTextBox.Text = obj.Email
        AddressMultiTextBox.Text = obj.Address
        CustomerMultiColumnComboBox.SelectedValue = obj.CustomerNo
        If Not obj.TechnicianNo Is Nothing AndAlso Not obj.TechnicianNo.Trim = "" Then
            TechnicianMultiColumnComboBox.SelectedValue = obj.TechnicianNo
        End If
        If Not obj.ProductNo Is Nothing Then
            ProductMultiColumnComboBox.SelectedValue = obj.ProductNo
        End If
        If Not obj.ProductSerialNumberID Is Nothing AndAlso Not obj.ProductSerialNumberID.Trim = "" Then
            SerialNumberTextBox.Text = obj.ProductSerialNumberID
        End If
        DescriptionMultiTypeTextBox.Text = obj.Remarks
        IdServiceTextBox.Text = obj.ServiceWorkOrderID
        ServiceDateTimePicker.Value = obj.ServiceWorkOrderDate

        If Not obj.TicketNo Is Nothing AndAlso Not obj.TicketNo.Trim = "" Then
            ' The linked ticket is loaded into SelectedTicket, so the rest of the form can use it
            ' for this order.
            SelectedTicket = SQL.SelectObject(Of Ticket)(DbColumns.TicketNo, obj.TicketNo, "")
        End If

        If Not obj.SalesmanNo Is Nothing AndAlso Not obj.SalesmanNo.Trim = "" Then
            SalesmanMultiColumnComboBox.SelectedValue = obj.SalesmanNo
        End If

        If Not obj.Alias Is Nothing AndAlso Not obj.Alias.Trim = "" Then
            AliasMultiTypeTextBox.Text = obj.Alias
        End If

        Dim ListServiceWorkOrderFile As List(Of ServiceWorkOrderFile) = SQL.SelectTable(Of ServiceWorkOrderFile)(DbColumns.ServiceWorkOrderNo, obj.ServiceWorkOrderNo, "")

        If Not ListServiceWorkOrderFile Is Nothing AndAlso ListServiceWorkOrderFile.Count > 0 Then

            For i As Integer = 0 To ListServiceWorkOrderFile.Count - 1
                Dim Filename As String = ListServiceWorkOrderFile(i).Filename
                Dim Folder As String
                ' Adds a trailing backslash only when ImageFolder lacks one, so Folder & Filename
                ' is a valid path either way.
                If Strings.Right(MySettings.ImageFolder, 1) = "\" Then
                    Folder = MySettings.ImageFolder
                Else
                    Folder = MySettings.ImageFolder & "\"
                End If

                ' Files missing from disk are skipped without a message.
                If File.Exists(Folder & Filename) Then
                    Dim FileInfo As New FileInfo(Folder & Filename)
                    ' Images are added to ImageList1 under their full path, and the list item uses
                    ' that same path as its image key. Other files are listed without an image. In
                    ' both cases the Tag holds the full path, and the caption is the file name
                    ' without its extension, so "photo.jpg" shows as "photo".
                    If IsImage(FileInfo) Then
                        ImageList1.Images.Add(Folder & Filename, LoadImageCopy(Folder & Filename))
                        Dim LvI As ListViewItem = ListView1.Items.Add(FileInfo.Name.Replace(FileInfo.Extension, ""), Folder & Filename)
                        LvI.Tag = (Folder & Filename)
                    Else
                        Dim LvI As ListViewItem = ListView1.Items.Add(FileInfo.Name.Replace(FileInfo.Extension, ""))
                        LvI.Tag = (Folder & Filename)
                    End If
                End If

            Next
        End If

        Dim ListSWOTechnician As List(Of ServiceWorkOrderTechnician) = SQL.SelectTable(Of ServiceWorkOrderTechnician)(DbColumns.ServiceWorkOrderNo, obj.ServiceWorkOrderNo, "")

        If Not ListSWOTechnician Is Nothing AndAlso ListSWOTechnician.Count > 0 Then

            For Each SWOTechnician In ListSWOTechnician
                ' Each link row is resolved to its technician record, and a technician that no
                ' longer exists adds no grid row.
                Dim Technician As Technician = SQL.SelectObject(Of Technician)(DbColumns.TechnicianNo, SWOTechnician.TechnicianNo, "")
                Dim RowIndex As Integer
                Dim objDataGridViewRow As DataGridViewRow

                If Not Technician Is Nothing Then

                    RowIndex = VDataGridView1.Rows.Add
                    objDataGridViewRow = VDataGridView1.Rows(RowIndex)

                    With objDataGridViewRow
                        .Cells(VDataGridView1.Columns(TechnicianNoColumn.Name).Index).Value = Technician.TechnicianNo
                        .Cells(VDataGridView1.Columns(TechnicianIDColumn.Name).Index).Value = Technician.TechnicianID
                        .Cells(VDataGridView1.Columns(TechnicianNameColumn.Name).Index).Value = Technician.TechnicianName
                    End With
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Prepares the form on load. Combo boxes are bound first, with the customer and product of the
    ''' edited order, or an empty string for a new one, so the later SelectedValue assignments can
    ''' find their items. The rest depends on _State: Edit loads the order, Add creates a new ID and
    ''' may prefill from a ticket, and View shows a saved order or a logged old version and then
    ''' disables every input. The loading status is shown only when the form is not initializing.
    ''' </summary>
    Private Sub CustomerQForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' Whether the service date can be changed depends on a separate module right, not on the
        ' update right.
        ServiceDateTimePicker.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowGantiTanggalServiceWorkOrder, Query.ObjectTypes.Menu)

        Binding.BindCustomerToComboBox(CustomerMultiColumnComboBox, If(_EditedObject Is Nothing, "", _EditedObject.CustomerNo))

        Binding.BindProductToComboBox(ProductMultiColumnComboBox, If(_EditedObject Is Nothing, "", _EditedObject.ProductNo), False, "")

        Binding.BindCustomerDPToComboBox(DPMultiColumnComboBox, If(_EditedObject Is Nothing, "", _EditedObject.CustomerNo))

        Binding.BindTechnicianToComboBox(TechnicianMultiColumnComboBox)


        Binding.BindSalesmanToComboBox(SalesmanMultiColumnComboBox, Nothing)


        If _State = StatusForm.Edit Then
            LoadData(_EditedObject)
        ElseIf _State = StatusForm.Add Then
            ClearFieldAdd()

            ' The new order ID is generated from the ServiceWorkOrder table's ID column using the
            ' configured prefix.
            IdServiceTextBox.Text = SQL.GenerateID(DbTable.ServiceWorkOrder, DbColumns.ServiceWorkOrderID, PrimaryColumns.StrNoServiceWorkOrder)

            ' When the order is opened from a ticket, its customer is fixed, and the ticket and
            ' customer buttons are disabled so it cannot be changed. Each ticket field is copied
            ' only when it is not Nothing, so empty ticket fields keep the defaults from
            ' ClearFieldAdd.
            If Not SelectedTicket Is Nothing Then
                CustomerMultiColumnComboBox.SelectedValue = SelectedTicket.CustomerNo
                CustomerMultiColumnComboBox.Enabled = False
                GetTicketButton.Enabled = False
                CancelTicketButton.Enabled = False
                BrowseCustomerButton.Enabled = False
                If Not SelectedTicket.HP Is Nothing Then
                    HPMultiTypeTextBox.Text = SelectedTicket.HP
                End If
                If Not SelectedTicket.HP2 Is Nothing Then
                    Hp2TextBox.Text = SelectedTicket.HP2
                End If
                If Not SelectedTicket.Address Is Nothing Then
                    AddressMultiTextBox.Text = SelectedTicket.Address
                End If
                If Not SelectedTicket.Email Is Nothing Then
                    EmailMultiTypeTextBox.Text = SelectedTicket.Email
                End If
                If Not SelectedTicket.ProductNo Is Nothing Then
                    ProductMultiColumnComboBox.SelectedValue = SelectedTicket.ProductNo
                End If
                If Not SelectedTicket.ProductSerialNumberNo Is Nothing And Not SelectedTicket.ProductSerialNumberID Is Nothing Then
                    SerialNumberTextBox.Text = SelectedTicket.ProductSerialNumberID
                End If
                If Not SelectedTicket.CustomerDownPaymentNo Is Nothing Then
                    DPMultiColumnComboBox.SelectedValue = SelectedTicket.CustomerDownPaymentNo
                End If
                If Not SelectedTicket.Alias Is Nothing Then
                    AliasMultiTypeTextBox.Text = SelectedTicket.Alias
                End If
                If Not SelectedTicket.TicketMessage Is Nothing Then
                    DescriptionMultiTypeTextBox.Text = SelectedTicket.TicketMessage
                End If
                If Not SelectedTicket.ProductSerialNumberID Is Nothing Then
                    SerialNumberTextBox.Text = SelectedTicket.ProductSerialNumberID
                End If

                TitleMultiTypeTextBox.Text = SelectedTicket.TicketSubject


                ' The ticket's attachments are listed in the same way as a saved order's files, so
                ' they show on the new order.
                Dim ListTicketFile As List(Of TicketFile) = SQL.SelectTable(Of TicketFile)(DbColumns.TicketNo, SelectedTicket.TicketNo, "")

                If ListTicketFile.Count > 0 Then

                    For i As Integer = 0 To ListTicketFile.Count - 1
                        Dim Filename As String = ListTicketFile.Item(i).FileName
                        Dim Folder As String

                        If Strings.Right(MySettings.ImageFolder, 1) = "\" Then
                            Folder = MySettings.ImageFolder
                        Else
                            Folder = MySettings.ImageFolder & "\"
                        End If

                        If File.Exists(Folder & Filename) Then
                            Dim FileInfo As New FileInfo(Folder & Filename)
                            If IsImage(FileInfo) Then
                                ImageList1.Images.Add(Folder & Filename, LoadImageCopy(Folder & Filename))
                                Dim LvI As ListViewItem = ListView1.Items.Add(FileInfo.Name.Replace(FileInfo.Extension, ""), Folder & Filename)
                                LvI.Tag = (Folder & Filename)
                            Else
                                Dim LvI As ListViewItem = ListView1.Items.Add(FileInfo.Name.Replace(FileInfo.Extension, ""))
                                LvI.Tag = (Folder & Filename)
                            End If
                        End If

                    Next

                End If
            End If

        ElseIf _State = StatusForm.View Then

            If Not _EditedObject Is Nothing Then
                LoadData(_EditedObject)
            ElseIf Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim OldObject As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(OldObject)
                End If
            End If

            ' DisableALL runs after the data is loaded, so View mode ends read-only whichever
            ' source filled it.
            DisableALL()

        End If

        ' The preview menu is built in every state, after the data is loaded.
        AddPriviewFileName()
        If Not IsInitializing Then SetStatusReady()

    End Sub

    ''' <summary>
    ''' Sets DefaultSWOInvoice from the invoice templates of the ServiceWorkOrder type. When there
    ''' is more than one such template, it also adds one preview menu item for each template. Each
    ''' item shows the report name, stores the template's file name in its Name, and uses
    ''' PreviewPurchaseFileNameClick as its click handler. With no matching templates,
    ''' DefaultSWOInvoice is left as it was.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim ListInvoiceTemplate As List(Of InvoiceTemplate) = SQL.AllInvoiceTemplate
        If ListInvoiceTemplate IsNot Nothing AndAlso ListInvoiceTemplate.Count > 0 Then

            Dim ListPurchaseTemplate As List(Of InvoiceTemplate) = (From p In ListInvoiceTemplate
                                                                    Where p.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.ServiceWorkOrder
                                                                    Select p).ToList

            If ListPurchaseTemplate IsNot Nothing AndAlso ListPurchaseTemplate.Count > 0 Then

                ' The default layout is the first default template for this module, or else the
                ' first template for this module.
                DefaultSWOInvoice = (From p In ListPurchaseTemplate
                                                          Where p.IsDefault = True
                                                          Select p).FirstOrDefault
                If DefaultSWOInvoice Is Nothing Then DefaultSWOInvoice = ListPurchaseTemplate(0)
                ' A single template adds no menu entries, so preview then has only that one
                ' default layout.
                If ListPurchaseTemplate.Count > 1 OrElse DefaultSWOInvoice Is Nothing Then
                    For Each obj As InvoiceTemplate In ListPurchaseTemplate
                        Dim Item As New ToolStripMenuItem(obj.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        Item.Name = obj.FileName
                        Item.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(Item)
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves every template menu item. The clicked item's Name holds the template's
    ''' file name, and that name is passed to Print so the chosen layout is used.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim ReportName As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Print(True, Nothing, Nothing, ReportName.Name)
    End Sub

End Class
