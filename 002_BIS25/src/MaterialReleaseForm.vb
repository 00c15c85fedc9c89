' Runs a Windows Forms screen that records, edits, views and prints a material release: a header
' tied to one work order and branch, and a grid of product lines. Each line is filled by
' UpdateRow, whether it comes from a product browse, a work order's material list, the clipboard
' or a saved release through LoadDetails. Save turns the grid into detail, serial-number and
' combination objects through ConvertRowToObject and hands them to the SQL layer. The Status
' property drives the title bar and decides which combo filters and save path apply. Serial
' numbers picked on all rows are kept in AllRowSN so each picker dialog knows what the other rows
' already use.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Public Class MaterialReleaseForm

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' Assigned only from the serial-number dialog result in the grid click handler.
    ''' </summary>
    Dim DefaultSerialNumber As New List(Of ProductSerialNumberInherit)
    ''' <summary>
    ''' Backing field for Status; Load and Save read this field directly instead of the property.
    ''' </summary>
    Dim _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set once a release is saved with save-and-continue, so closing the form later still
    ''' refreshes the release list even though DialogResult is not OK then.
    ''' </summary>
    Dim _HasSaved As Boolean = False
    ''' <summary>
    ''' Log entry whose serialized old object is rebuilt on screen when the form opens in View
    ''' state.
    ''' </summary>
    Public Property EditedUserLog As UserLog
    ''' <summary>
    ''' Release being edited; Save replaces it with a fresh copy from the database before deleting
    ''' and saving again.
    ''' </summary>
    Public Property EditedObject As MaterialRelease

    Public Property Status As StatusForm
        Get
            Return _state
        End Get
        Set(value As StatusForm)
            ' The event fires before _state changes, so a handler must use the value passed to it,
            ' not Status or _state. Setting the same value again raises nothing.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    ''' <summary>
    ''' Keys of the materials checked in the multi-select dialog, each the work order detail number
    ''' followed directly by the product number.
    ''' </summary>
    Dim _SelectedMaterial As New List(Of String)
    ''' <summary>
    ''' Report template used when Print gets no file name: the template flagged as default, or else
    ''' the first material release template found.
    ''' </summary>
    Dim DefaultSOInvoice As InvoiceTemplate = Nothing
    Private Sub ClearField()
        ' Used after save-and-continue: a fresh release ID, the current time and one blank grid
        ' row. Title, description, work order and branch keep their values for the next entry.
        ReleaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.MaterialRelease, DbColumns.MaterialReleaseID, PrimaryColumns.StrMaterialRelease)
        ReleaseDateTimePicker.Value = Now()
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()
    End Sub

    'Membuat properti Theme warna
    Public Sub SetbuttonBackColor()
        ' Called from Load; repaints the action buttons with the main form's theme colour.
        GetMaterialButton.BackColor = MainForm.ThemeColor
        BrowseWorkOrderButton.BackColor = MainForm.ThemeColor

        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        GetFromCLipboard2Button.BackColor = MainForm.ThemeColor

        'Transparancy
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' Fills one grid row from a product or a work order material. obj may be a DataRow, a
    ''' DataRowView or the object itself. ProductUnit and WorkOrderDetailList are optional preloaded
    ''' lists; when Nothing, units and work order details are read from the database for this row
    ''' alone. With IsFromGetMaterial a new row is always appended and RowIdx is overwritten, so
    ''' callers may pass any index there.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal IsFromGetMaterial As Boolean, ByVal ProductUnit As List(Of ProductUnit), ByVal WorkOrderDetailList As List(Of WorkOrderDetail))
        Dim Produk As Product = Nothing
        Dim WorkOrderMaterial As WorkOrderMaterial = Nothing
        Dim RowData As DataGridViewRow


        If IsFromGetMaterial Then
            If TypeOf obj Is DataRow Then
                ' A work order material carries only the product number, so the product itself is
                ' read separately afterwards.
                WorkOrderMaterial = SQL.ConvertToObject(Of WorkOrderMaterial)(obj)
            ElseIf TypeOf obj Is DataRowView Then
                WorkOrderMaterial = SQL.ConvertToObject(Of WorkOrderMaterial)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is WorkOrderMaterial Then
                WorkOrderMaterial = obj
            End If
            Produk = SQL.SelectObject(Of Product)(DbColumns.ProductNo, WorkOrderMaterial.ProductNo)
        Else
            If TypeOf obj Is DataRow Then
                Produk = SQL.ConvertToObject(Of Product)(obj)
            ElseIf TypeOf obj Is DataRowView Then
                Produk = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is Product Then
                Produk = obj
            End If

            ' Service products are turned into Nothing here, so picking one clears the row in the
            ' Else branch below instead of filling it.
            If Produk IsNot Nothing AndAlso Produk.ProductTypeNo = ProductForm.ProductTypes.Services Then
                Produk = Nothing
            End If
        End If


        If Produk IsNot Nothing Then
            If IsFromGetMaterial Then
                RowIdx = VDataGridView1.Rows.Add
                RowData = VDataGridView1.Rows(RowIdx)
            Else
                RowData = VDataGridView1.Rows(RowIdx)
            End If


            ' The Product object goes into the ID cell's Tag; ConvertRowToObject, the
            ' serial-number click handler and LoadDetails read the product from there.
            RowData.Cells(ProductNoColumn.Index).Value = Produk.ProductNo
            RowData.Cells(ProductIDColumn.Index).Value = Produk.ProductID
            RowData.Cells(ProductIDColumn.Index).Tag = Produk
            RowData.Cells(ProductNameColumn.Index).Value = Produk.ProductName

            RowData.Cells(WarehouseColumn.Index).Value = Produk.WarehouseNo
            ' Only quantity-controlled products take a typed quantity; for serial and combination
            ' products the grid click handler writes the total returned by their dialog into this
            ' cell.
            If Produk.ProductControlTypeNo <> ProductControlTypes.Quantity Then
                RowData.Cells(QtyColumn.Index).ReadOnly = True
            Else
                RowData.Cells(QtyColumn.Index).ReadOnly = False
            End If
            If WorkOrderMaterial IsNot Nothing Then
                RowData.Cells(QtyColumn.Index).Value = WorkOrderMaterial.Qty
            End If

            If Produk.Unit.Trim <> "" Then
                Dim ProdUnit As List(Of ProductUnit) = Nothing
                If ProductUnit IsNot Nothing Then
                    ' The query builds a new list, so the base unit inserted below never changes
                    ' the caller's preloaded list.
                    ProdUnit = (From p In ProductUnit Where p.ProductNo = Produk.ProductNo Select p).ToList
                Else
                    ProdUnit = SQL.SelectProductUnitByProductNo(Produk.ProductNo)

                End If
                ' The product's own unit goes first in the list with a conversion value of 1, so
                ' it is always offered besides any extra units.
                Dim ProUnt As New ProductUnit
                ProUnt.ConvertionValue = 1
                ProUnt.ProductNo = Produk.ProductNo
                ProUnt.UnitName = Produk.Unit
                ProdUnit.Insert(0, ProUnt)
                Dim UnitCol As DataGridViewComboBoxCell = CType(RowData.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                UnitCol.DisplayMember = DbColumns.UnitName
                UnitCol.ValueMember = DbColumns.UnitName

                UnitCol.DataSource = ProdUnit

                ' A default unit missing from the list falls back to the product's own unit.
                Dim UnitValue As String = Produk.Unit
                ' Example: Unit "PCS", DefaultUnit "BOX". If "BOX" is among the listed unit names
                ' the cell shows "BOX", otherwise it shows "PCS".
                For Each pu In ProdUnit
                    If pu.UnitName = Produk.DefaultUnit.Trim Then UnitValue = Produk.DefaultUnit.Trim
                Next
                UnitCol.Value = UnitValue
            Else
                ' A product without a unit gets a read-only cell whose one-item list holds three
                ' spaces, with conversion value 1.
                Dim RowCB As DataGridViewComboBoxCell = CType(RowData.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                RowCB.DataSource = Nothing
                RowCB.Value = Nothing
                RowCB.ReadOnly = True
                Dim DC As New List(Of ProductUnit)
                Dim ProUnt As New ProductUnit
                ProUnt.ProductNo = Produk.ProductNo
                ProUnt.UnitName = Space(3)
                ProUnt.ConvertionValue = 1
                DC.Add(ProUnt)
                RowCB.ValueMember = DbColumns.UnitName
                RowCB.DisplayMember = DbColumns.UnitName

                RowCB.DataSource = DC
            End If

            ' Without a selected work order the detail column is left alone; both branches below
            ' bind the details of the selected work order.
            If WorkOrderMultiColumnComboBox.SelectedIndex >= 0 Then
                Dim WODS As New List(Of WorkOrderDetail)
                If WorkOrderDetailList Is Nothing Then
                    WODS = SQL.SelectTable(Of WorkOrderDetail)(DbColumns.WorkOrderNo, WorkOrderMultiColumnComboBox.SelectedValue)
                Else
                    WODS = (From p In WorkOrderDetailList Where p.WorkOrderNo = CStr(WorkOrderMultiColumnComboBox.SelectedValue) Select p).ToList
                End If

                ' The detail value is reset so the row starts with no job chosen;
                ' ConvertRowToObject refuses to save a line until one is picked.
                If WODS.Count > 0 Then
                    Dim WODCB As DataGridViewComboBoxCell = CType(RowData.Cells(WODetailTitleColumn.Index), DataGridViewComboBoxCell)
                    WODCB.DataSource = WODS
                    WODCB.DisplayMember = ZENTAVIO.AlriVio.DbColumns.WorkOrderDetailTitle
                    WODCB.ValueMember = ZENTAVIO.AlriVio.DbColumns.WorkOrderDetailNo
                    WODCB.Value = Nothing
                Else
                    Dim WODCB As DataGridViewComboBoxCell = CType(RowData.Cells(WODetailTitleColumn.Index), DataGridViewComboBoxCell)
                    WODCB.DataSource = Nothing
                    WODCB.DisplayMember = ZENTAVIO.AlriVio.DbColumns.WorkOrderDetailTitle
                    WODCB.ValueMember = ZENTAVIO.AlriVio.DbColumns.WorkOrderDetailNo
                End If
            End If
            ' Values from the work order material are written after the unit and detail lists are
            ' bound, so they replace the defaults chosen above.
            If WorkOrderMaterial IsNot Nothing Then
                RowData.Cells(WarehouseColumn.Index).Value = WorkOrderMaterial.WarehouseNo
                RowData.Cells(UnitColumn.Index).Value = WorkOrderMaterial.UnitName
                RowData.Cells(WODetailTitleColumn.Index).Value = WorkOrderMaterial.WorkOrderDetailNo
            End If
        Else
            If IsFromGetMaterial Then
                RowIdx = VDataGridView1.Rows.Add
                RowData = VDataGridView1.Rows(RowIdx)
            Else
                RowData = VDataGridView1.Rows(RowIdx)

            End If
            ' No usable product: the product, name and warehouse cells are emptied and the unit
            ' combo is unbound, but the quantity cell is not touched.
            RowData.Cells(ProductNoColumn.Index).Value = Nothing
            RowData.Cells(ProductIDColumn.Index).Value = Nothing
            RowData.Cells(ProductIDColumn.Index).Tag = Nothing
            RowData.Cells(ProductNameColumn.Index).Value = Nothing
            RowData.Cells(WarehouseColumn.Index).Value = Nothing

            Dim RowCB2 As DataGridViewComboBoxCell = CType(RowData.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
            RowCB2.Value = Nothing
            RowCB2 = CType(RowData.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
            RowCB2.DisplayMember = Nothing
            RowCB2.ValueMember = Nothing
            RowCB2.DataSource = Nothing
            RowCB2.Value = Nothing

            If WorkOrderMultiColumnComboBox.SelectedIndex >= 0 Then
                Dim WODS As List(Of WorkOrderDetail) = Nothing
                If WorkOrderDetailList Is Nothing Then
                    WODS = SQL.SelectTable(Of WorkOrderDetail)(DbColumns.WorkOrderNo, WorkOrderMultiColumnComboBox.SelectedValue)
                Else
                    WODS = (From p In WorkOrderDetailList Where p.WorkOrderNo = CStr(WorkOrderMultiColumnComboBox.SelectedValue) Select p).ToList
                End If

                Dim WODCB As DataGridViewComboBoxCell = CType(RowData.Cells(WODetailTitleColumn.Index), DataGridViewComboBoxCell)
                WODCB.DisplayMember = ZENTAVIO.AlriVio.DbColumns.WorkOrderDetailTitle
                WODCB.ValueMember = ZENTAVIO.AlriVio.DbColumns.WorkOrderDetailNo
                WODCB.DataSource = WODS
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the grid rows and builds one MaterialReleaseDetail per product row. New rows and
    ''' rows without a product number are skipped silently. The first row with an empty, zero or
    ''' negative quantity, no work order detail, or an inventory product without a warehouse shows
    ''' its warning and returns False, leaving the collected lists partly filled. i, the detail
    ''' lists, AllSN and AllComb are ByRef accumulators owned by Save.
    ''' </summary>
    Private Function ConvertRowToObject(ByVal parentrows() As DataGridViewRow, ByVal newSales As MaterialRelease, ByRef OrderListObjek As List(Of MaterialReleaseDetail), ByRef i As Integer, ByRef AllSN As List(Of ProductSerialNumberInherit), ByRef AllComb As List(Of MaterialReleaseDetailCombination)) As Boolean
        For Each idx As DataGridViewRow In parentrows
            Dim OO As New MaterialReleaseDetail
            With idx

                If .IsNewRow Then
                    Continue For
                End If
                If .Cells(ProductNoColumn.Index).Value Is Nothing Then
                    Continue For
                End If
                If .Cells(QtyColumn.Index).Value Is Nothing Then
                    ShowQtyWarning()

                    Return False
                End If
                If .Cells(QtyColumn.Index).Value.ToString = "" Then
                    ShowQtyWarning()

                    Return False
                End If
                ' CDec throws if the cell holds text that cannot be read as a number.
                If CDec(.Cells(QtyColumn.Index).Value) <= 0 Then
                    ShowQtyNegativeWarning()
                    Return False
                End If
                If .Cells(WODetailTitleColumn.Index).Value Is Nothing Then
                    ShowWorkOrderDetailTitleWarning()
                    Return False
                End If
                Dim WarehouseNoCol As DataGridViewComboBoxCell = CType(.Cells(WarehouseColumn.Index), DataGridViewComboBoxCell)

                If .Cells(ProductIDColumn.Index).Tag IsNot Nothing Then
                    Dim p As Product = .Cells(ProductIDColumn.Index).Tag

                    If p.ProductTypeNo = ProductForm.ProductTypes.Inventory Then
                        If WarehouseNoCol.Value Is Nothing Then
                            ShowSelectWarehouseWarning()
                            Return False
                        End If
                    End If

                End If
                ' i counts only rows that passed the checks above. Example: the third kept row
                ' gives i = 3 and a detail number ending in "-0003".
                i += 1
                OO.MaterialReleaseDetailNo = newSales.MaterialReleaseNo.ToString & "-" & i.ToString("0000")
                ' The generated detail number is written back to the grid before the remaining
                ' checks run.
                .Cells(DetailNoColumn.Index).Value = OO.MaterialReleaseDetailNo
                ' COGSPrice is always 0 on the client; the form never fills in a cost.
                OO.COGSPrice = 0
                OO.MaterialReleaseNo = newSales.MaterialReleaseNo
                OO.ProductNo = .Cells(ProductNoColumn.Index).Value.ToString
                OO.Qty = CDec(.Cells(QtyColumn.Index).Value)
                OO.WorkOrderDetailNo = .Cells(WODetailTitleColumn.Index).Value.ToString
                OO.WarehouseNo = WarehouseNoCol.Value

                If .Cells(UnitColumn.Index).Value Is Nothing Then
                    OO.UnitName = ""
                Else
                    OO.UnitName = .Cells(UnitColumn.Index).Value.ToString
                End If
                ' The remark text lives in the Description cell's Tag; the cell value only shows
                ' "Note". A blank remark is stored as Nothing.
                If .Cells(DescriptionColumn.Index).Tag IsNot Nothing Then
                    If .Cells(DescriptionColumn.Index).Tag.ToString.Trim <> "" Then
                        OO.Description = .Cells(DescriptionColumn.Index).Tag
                    Else
                        OO.Description = Nothing
                    End If
                Else
                    OO.Description = Nothing
                End If

                Dim pr As Product = .Cells(ProductIDColumn.Index).Tag

                If .Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                    If pr.ProductControlTypeNo = ProductControlTypes.Combination Then
                        If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                            ShowCombinationCantNullWarning()
                            Return False
                        End If
                        Dim dt As DataTable = .Cells(SerialNumberColumn.Index).Tag

                        ' The combination table needs CombinationNo and Qty columns; a DBNull
                        ' quantity becomes 0. Every combination row is stamped with this line's
                        ' detail and release numbers.
                        Dim Res = dt.AsEnumerable.Select(Function(p) New MaterialReleaseDetailCombination With {.MaterialReleaseDetailNo = OO.MaterialReleaseDetailNo, .MaterialReleaseNo = OO.MaterialReleaseNo, .CombinationNo = CLng(p(DbColumns.CombinationNo)), .Qty = IIf(IsDBNull(p(DbColumns.Qty)), 0, p(DbColumns.Qty))})

                        AllComb.AddRange(Res)
                    ElseIf pr.ProductControlTypeNo <> ProductControlTypes.Quantity Then
                        Dim Res2 = CType(.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList

                        If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                            ShowSNCantNullWarning()
                            Return False
                        End If
                        If Res2.Count = 0 Then
                            ShowSNCantNullWarning()
                            Return False
                        End If
                        ' Serial entries are copied and given this line's detail number. A missing
                        ' or blank RefNo falls back to the release number, so every saved serial
                        ' points at a release.
                        Dim ResSN = From p In Res2 Select New ProductSerialNumberInherit With {
                            .DetailNo = OO.MaterialReleaseDetailNo,
                            .ExpiredDate = p.ExpiredDate,
                            .ProductNo = p.ProductNo,
                            .ProductSerialNumberID = p.ProductSerialNumberID,
                            .ProductSerialNumberNo = p.ProductSerialNumberNo,
                            .Qty = p.Qty,
                            .RefNo = If(p.RefNo Is Nothing OrElse p.RefNo.Trim = "", newSales.MaterialReleaseNo, p.RefNo)}

                        AllSN.AddRange(ResSN.ToList)
                    End If
                Else
                    ' Products other than quantity-controlled ones cannot be saved without serial
                    ' numbers or combinations chosen.
                    If pr.ProductControlTypeNo <> ProductControlTypes.Quantity Then
                        ShowSNCantNullWarning()
                        Return False
                    End If
                End If
                ' Only rows that reach this point become details, so Save can report an empty
                ' release by checking the count.
                OrderListObjek.Add(OO)
            End With
        Next

        Return True
    End Function


    Private Sub MaterialReleaseForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself once closed, so a closed instance cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub MaterialReleaseForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The release list is refreshed when the form closes with an OK result, or when a release
        ' was saved earlier with save and continue.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            ' Closing with OK happens after a normal save; _HasSaved covers a save-and-continue
            ' followed by closing with the Close button.
            RefreshMaterialRelease()
        End If
        'Saat Menutup Forms
    End Sub
    Private Sub MaterialReleaseForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        ' SetStatusLoading and SetStatusReady are skipped while IsInitializing is set.
        If Not IsInitializing Then
            SetStatusLoading()
        End If


        SetbuttonBackColor()
        'Icon yang dibawa ketika ke Title Bar
        SetFormIcon(Me)

        ' Preview and print are enabled only when HasOtherModule returns False for the preview
        ' module item.
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(CInt(OtherModuleItemTypes.MaterialReleaseAuthorizePreview), ObjectTypes.Form)
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled

        ' The release date can be changed only when HasOtherModule returns False for the
        ' change-date item.
        ReleaseDateTimePicker.Enabled = Not SQL.HasOtherModule(CInt(OtherModuleItemTypes.MaterialReleaseChangeDate), ObjectTypes.Form)

        If _state = StatusForm.Add Then
            ' New releases may pick only work orders whose status is not Closed. Edit and View
            ' bind all work orders, so a saved release whose work order was closed later still
            ' shows it.
            Binding.BindWorkOrderToComboBox(WorkOrderMultiColumnComboBox, DbColumns.WorkOrderStatusNo & "<>" & CByte(WorkOrderStatusTypes.Closed))
        ElseIf _state = StatusForm.Edit OrElse _state = StatusForm.View Then
            Binding.BindWorkOrderToComboBox(WorkOrderMultiColumnComboBox, Nothing)
        End If
        Binding.BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)

        If _state = StatusForm.Add Then
            ' New releases default to the logged-in user's branch.
            BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        End If
        ' The branch can be changed only when HasOtherModule returns True for the change-branch
        ' item, the reverse of the checks above.
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.MaterialReleaseChangeBranch, ObjectTypes.Form)

        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        ' Every row's warehouse combo offers all warehouses, shown by name and stored by number.
        WarehouseColumn.DataSource = SQL.SelectTable(Of Warehouse)(Nothing)
        ' A Decimal value type lets the grid parse typed quantities and show them with the
        ' application's decimal format.
        Me.QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat

        ' Status must be set by the caller before the form loads; with state None neither data nor
        ' a new ID is loaded.
        If Me._state = StatusForm.Edit Then
            If EditedObject IsNot Nothing Then
                LoadData(EditedObject)
            End If
        ElseIf Me._state = StatusForm.View Then
            If EditedUserLog IsNot Nothing Then
                If EditedUserLog.OldObject IsNot Nothing Then
                    ' The log holds the old release as XML; it is turned back into a list of
                    ' objects and rebuilt on screen with every save path disabled.
                    Dim ListX = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(ListX)
                End If
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        Else
            ' Add state gets a freshly generated release ID as its default.
            ReleaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.MaterialRelease, DbColumns.MaterialReleaseID, PrimaryColumns.StrMaterialRelease)
        End If


        ' Runs after the state-specific loading, so the template menu exists in every state,
        ' including View.
        AddPriviewFileName()

        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub
    Private Sub AddPriviewFileName()
        ' Selects the material release report templates, picks the default one and lists every
        ' template under Preview when there is more than one to choose from.
        Dim AI = SQL.AllInvoiceTemplate
        If AI IsNot Nothing AndAlso AI.Count > 0 Then
            Dim LPSalesOrder = (From p In AI Where p.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.MaterialRelease Select p).ToList
            If LPSalesOrder IsNot Nothing AndAlso LPSalesOrder.Count > 0 Then
                DefaultSOInvoice = (From p In LPSalesOrder Where p.IsDefault = True Select p).FirstOrDefault

                If DefaultSOInvoice Is Nothing Then
                    DefaultSOInvoice = LPSalesOrder(0)
                End If

                If LPSalesOrder.Count > 1 OrElse DefaultSOInvoice Is Nothing Then
                    For Each x In LPSalesOrder
                        ' The menu item's Name stores the template file name;
                        ' PreviewPurchaseFileNameClick reads it back to preview with that
                        ' template.
                        Dim BT As New ToolStripMenuItem(x.ReportName, Nothing, New EventHandler(AddressOf PreviewPurchaseFileNameClick))
                        BT.Name = x.FileName
                        BT.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(BT)
                    Next
                End If
            End If
        End If
    End Sub
    Private Sub PreviewPurchaseFileNameClick(sender As Object, e As EventArgs)
        Dim BT As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Passes Nothing as the release number; Print then uses the edited object's number, if
        ' there is one.
        Print(True, Nothing, BT.Name)
    End Sub
    Private Sub BrowseWorkOrderButton_Click(sender As Object, e As EventArgs) Handles BrowseWorkOrderButton.Click
        Dim BrowseForm As New BrowseForm
        ' The browse list shows work orders that are not closed.
        BrowseForm.BrowseType = BrowseForm.BrowseTypes.WorkOrderNotClosed
        If BrowseForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            If _state = StatusForm.Add Then
                ' The chosen work order is rebound into the combo with the same filter as Load, so
                ' it becomes selectable; in View state the combo is not rebound.
                Binding.RebindingWOToComboBox(CType(BrowseForm.SelectedObject, WorkOrder), WorkOrderMultiColumnComboBox, DbColumns.WorkOrderStatusNo & "<>" & CByte(WorkOrderStatusTypes.Closed))

            ElseIf _state = StatusForm.Edit Then
                Binding.RebindingWOToComboBox(CType(BrowseForm.SelectedObject, WorkOrder), WorkOrderMultiColumnComboBox, Nothing)
            End If
            WorkOrderMultiColumnComboBox.SelectedValue = CType(BrowseForm.SelectedObject, WorkOrder).WorkOrderNo
        End If

        BrowseForm.Dispose()
    End Sub


    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        ' Clicking a line's serial-number cell opens the combination or serial picker for that
        ' line's product; clicking the description cell opens the remark editor. Rows without a
        ' product in the ID cell Tag do nothing.
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim Product As Product = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag
            If Product IsNot Nothing Then
                If Product.ProductControlTypeNo = ProductControlTypes.Combination Then
                    Dim CF As New CombinationForms
                    CF.Product = Product
                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            ' A previous combination selection is reopened only when the Tag holds
                            ' a DataTable.
                            CF.dt = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If

                    End If
                    If CF.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = CF.dt
                        ' The combination dialog's total becomes the line quantity, which
                        ' UpdateRow made read-only for such products.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = CF.Total
                    End If
                    CF.Dispose()
                ElseIf Product.ProductControlTypeNo <> ProductControlTypes.Quantity Then
                    'Track Serial Number
                    Dim FormSN As New SerialNumberForm
                    FormSN.Product = Product
                    ' IsIn = False tells the serial dialog these serial numbers are going out.
                    FormSN.IsIn = False
                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        If Not TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then

                            FormSN.RowSN = CType(VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))


                        End If
                    End If
                    ' ResAllSN starts as all serials picked on any row, minus those this row held
                    ' before, matched by serial ID.
                    Dim ResAllSN = AllRowSN.ToList

                    If FormSN.RowSN IsNot Nothing Then
                        ResAllSN = (From p In ResAllSN Where Not (From x In FormSN.RowSN Select x.ProductSerialNumberID).Contains(p.ProductSerialNumberID) Select p).ToList
                    End If

                    FormSN.AllRowSN = AllRowSN

                    ' On OK the row gets its new serial list, its quantity becomes the sum of
                    ' their Qty values, and AllRowSN becomes the other rows' serials plus this
                    ' row's new ones.
                    If FormSN.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = FormSN.RowSN
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = FormSN.RowSN.Sum(Function(x) x.Qty)

                        ResAllSN.AddRange(FormSN.RowSN)
                        AllRowSN = ResAllSN

                        For Each idx As DataGridViewRow In FormSN.VDataGridView1.Rows
                            If idx.IsNewRow Then
                                Continue For
                            End If


                            DefaultSerialNumber = FormSN.RowSN
                        Next
                    End If
                    FormSN.Dispose()

                End If
            End If

        ElseIf e.ColumnIndex = DescriptionColumn.Index Then
            Dim RF As New RemarksForm
            If VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag IsNot Nothing Then
                ' The remark text lives in the cell Tag; the visible cell value only shows "Note"
                ' or stays empty.
                RF.RemarksMultiTypeTextBox.Text = VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag
            End If
            If RF.ShowDialog = Windows.Forms.DialogResult.OK Then
                If RF.RemarksMultiTypeTextBox.Text.Trim <> "" Then
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = RF.RemarksMultiTypeTextBox.Text
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Note"
                Else
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = Nothing
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                End If


            End If

            RF.Dispose()
        End If
    End Sub

    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        ' Combo cells accept typed text and suggest matching list items while typing.
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim c = CType(e.Control, DataGridViewComboBoxEditingControl)
            c.DropDownStyle = ComboBoxStyle.DropDown
            c.DropDownStyle = ComboBoxStyle.DropDown
            c.AutoCompleteMode = AutoCompleteMode.Suggest
            c.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub
    Dim IsTextButtonClicked As Boolean = False
    ''' <summary>
    ''' Serial numbers picked on every grid row, kept so each serial dialog can see the serials
    ''' already used by other rows.
    ''' </summary>
    Dim AllRowSN As New List(Of ProductSerialNumberInherit)
    Private Sub VDataGridView1_TextBoxButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            ' A work order must be chosen before a product can be browsed for a line.
            If WorkOrderMultiColumnComboBox.SelectedIndex < 0 Then
                ShowWorkOrderWarning()
                Exit Sub
            End If

            Dim BF = New BrowseForm
            BF.BrowseType = BrowseForm.BrowseTypes.ProductRelease
            If BF.ShowDialog = Windows.Forms.DialogResult.OK Then
                IsTextButtonClicked = True
                ' The pending edit is ended and the cell marked dirty around UpdateRow, so the
                ' grid takes the values written into the row as an edit of the current cell.
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, BF.SelectedObject, False, Nothing, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            BF.Dispose()
        End If
    End Sub


    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        ' Save and continue: after saving, the user is asked whether to start a new release.
        Save(True, False)
    End Sub


    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' Plain save: on success the form closes with DialogResult OK.
        Save(False, False)
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub GetMaterialButton_Click(sender As Object, e As EventArgs) Handles GetMaterialButton.Click
        If WorkOrderMultiColumnComboBox.SelectedIndex < 0 Then
            ShowWorkOrderWarning()
        Else
            ' Every work order material is read once; the checked keys from the dialog are then
            ' matched against this list in memory.
            Dim DetailRow = SQL.SelectTable(Of WorkOrderMaterial)(Nothing)
            Dim BF As New MultiSelectForm
            BF.WhereNo = WorkOrderMultiColumnComboBox.SelectedValue.ToString
            BF.BrowseType = MultiSelectForm.BrowseTypes.WorkOrderMaterial

            If BF.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The grid is cleared and refilled only when the dialog returns OK, so cancelling
                ' keeps the current lines.
                _SelectedMaterial.Clear()
                _SelectedMaterial.AddRange(BF.CheckedObjects.ToArray)
                VDataGridView1.Rows.Clear()
                For i = 0 To _SelectedMaterial.Count - 1
                    Dim Material As String = _SelectedMaterial(i)
                    ' Keys join the work order detail number and product number with no separator.
                    ' Example: detail "D1" with product "P9" matches the key "D1P9". Only the
                    ' first match is used.
                    Dim result = (From p In DetailRow Where p.WorkOrderDetailNo + p.ProductNo = Material.ToString Select p).ToList
                    If result.Count > 0 Then
                        UpdateRow(0, result.ToList()(0), True, Nothing, Nothing)
                    End If


                Next
            End If
            BF.Dispose()

        End If

    End Sub
    Private Function CheckVDGV() As Boolean


        If VDataGridView1.RowCount > 0 Then
            For Each row As DataGridViewRow In VDataGridView1.Rows
                If row.Index = 0 Then
                    If row.IsNewRow Then
                        Exit For
                    End If
                    If row.Cells(ProductNoColumn.Index).Value Is Nothing OrElse row.Cells(ProductNoColumn.Index).Value.ToString = "" Then
                        Exit For
                    End If
                End If
                Exit For
            Next
        Else
            Return False
        End If
        Return False
    End Function

    Private Sub WorkOrderMultiColumnComboBox_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WorkOrderMultiColumnComboBox.SelectedValueChanged
        If CheckVDGV() Then
            MsgBox("Material untuk Work Order No" & WorkOrderMultiColumnComboBox.SelectedValue.ToString & "telah dipilih.")
            Exit Sub
        End If


    End Sub

    Private Sub MaterialReleaseForm_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged

    End Sub

    Private Sub MaterialReleaseForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        ' Sets the window caption for the new state; None leaves the caption as it is.
        If e = StatusForm.Add Then
            Me.Text = "Material Release [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Material Release [View]"
        ElseIf e = StatusForm.Edit Then
            Me.Text = "Material Release [Edit]"
        End If
    End Sub

    ''' <summary>
    ''' Builds one report row per grid row, each repeating the header number, date, work order ID
    ''' and description, and hands them to a report layout file. MaterialRelease is the release
    ''' number to print; when a release is being edited, that release's number is used instead.
    ''' </summary>
    Private Sub Print(ByVal IsPreview As Boolean, Optional ByVal MaterialRelease As String = "", Optional ByVal InvoiceFileName As String = Nothing)
        Dim MenuID As OtherModuleItemTypes = OtherModuleItemTypes.PrintMaterialRelease

        Dim SQ As String = MaterialRelease
        If _EditedObject IsNot Nothing Then
            SQ = _EditedObject.MaterialReleaseNo
        End If

        ' When HasOtherModule returns True for the print item, a release with TotalPrint above
        ' zero shows the reprint warning and is not printed again.
        If Not IsPreview Then
            If SQL.HasOtherModule(MenuID, ObjectTypes.Form) Then
                Dim Quote As MaterialRelease
                Quote = SQL.SelectObject(Of MaterialRelease)(DbColumns.MaterialReleaseNo, SQ)
                If Not Quote Is Nothing Then
                    If Quote.TotalPrint > 0 Then
                        ShowDonotHaveReprintSalesAuthorize(Quote.MaterialReleaseID)
                        Exit Sub
                    End If
                End If
            End If
        End If

        Dim Res As New List(Of PrintMaterialReleaseOrResult)
        If VDataGridView1.Rows.Count > 0 Then
            For i = 0 To VDataGridView1.Rows.Count - 1
                If VDataGridView1.Rows(i).IsNewRow Then
                    Continue For
                End If

                Dim DR As New PrintMaterialReleaseOrResult
                DR.No = ReleaseNoMultiTypeTextBox.Text
                DR.Date = ReleaseDateTimePicker.Value
                If WorkOrderMultiColumnComboBox.SelectedValue IsNot Nothing Then
                    Dim WO As WorkOrder = WorkOrderMultiColumnComboBox.SelectedItem
                    DR.WorkOrderNo = WO.WorkOrderID
                End If
                ' These fields come from what is on screen now, so unsaved changes appear in the
                ' preview.
                If VDataGridView1.Rows(i).Cells(ProductIDColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(ProductIDColumn.Index).Value.ToString.Trim <> "" Then
                    DR.ProductNo = VDataGridView1.Rows(i).Cells(ProductIDColumn.Index).Value.ToString
                End If
                If VDataGridView1.Rows(i).Cells(ProductNameColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(ProductNameColumn.Index).Value.ToString.Trim <> "" Then
                    DR.ProductName = VDataGridView1.Rows(i).Cells(ProductNameColumn.Index).Value.ToString
                End If
                If VDataGridView1.Rows(i).Cells(QtyColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(QtyColumn.Index).Value.ToString.Trim <> "" Then
                    DR.Qty = CType(VDataGridView1.Rows(i).Cells(QtyColumn.Index).Value, Decimal)
                End If
                If VDataGridView1.Rows(i).Cells(UnitColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(UnitColumn.Index).Value.ToString.Trim <> "" Then
                    DR.Unit = VDataGridView1.Rows(i).Cells(UnitColumn.Index).Value.ToString
                End If
                If VDataGridView1.Rows(i).Cells(WarehouseColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(WarehouseColumn.Index).Value.ToString.Trim <> "" Then
                    DR.Warehouse = VDataGridView1.Rows(i).Cells(WarehouseColumn.Index).Value.ToString
                End If
                If VDataGridView1.Rows(i).Cells(WODetailTitleColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(WODetailTitleColumn.Index).Value.ToString.Trim <> "" Then
                    ' Each row with a work order detail reads that detail from the database to
                    ' print its title as the job.
                    Dim WorkOrderDetail = SQL.SelectObject(Of WorkOrderDetail)(DbColumns.WorkOrderDetailNo, VDataGridView1.Rows(i).Cells(WODetailTitleColumn.Index).Value)
                    DR.Job = WorkOrderDetail.WorkOrderDetailTitle

                End If
                DR.Description = DescriptionMultiTypeTextBox.Text

                Res.Add(DR)
            Next
        End If

        Dim InvoicePath As String = ""
        If DefaultSOInvoice IsNot Nothing Then
            InvoicePath = DefaultSOInvoice.FileName
        End If


        ' A file name chosen from the Preview drop-down overrides the default template.
        If InvoiceFileName IsNot Nothing Then
            InvoicePath = InvoiceFileName
        End If


        ' The extension check ignores case. Example: "MR" becomes "MR.repx", while "MR.REPX" is
        ' left unchanged; the name is then placed under the report folder.
        If Not InStr(InvoicePath, ".repx", CompareMethod.Text) > 0 Then
            InvoicePath = InvoicePath & ".repx"
        End If
        InvoicePath = MySettings.ReportFolder & "\" & InvoicePath

        If Not My.Computer.FileSystem.FileExists(InvoicePath) Then
            ShowReportNotFindWarning()
            Exit Sub
        End If
        Dim ReleaseNo As String = ReleaseNoMultiTypeTextBox.Text
        If _EditedObject IsNot Nothing Then
            ReleaseNo = _EditedObject.MaterialReleaseNo
        End If
        ' Report tabs already open for this release are found by invoice type and number, so a
        ' second preview switches to the existing tab instead of opening another.
        Dim OpenReportFormList = From x In My.Application.OpenForms.OfType(Of ReportForm)() Where x.IsInvoice = True AndAlso x.InvoiceType = ReportForm.InvoiceTypes.MaterialRelease AndAlso x.InvoiceNo = ReleaseNo

        If OpenReportFormList.Count > 0 Then
            If IsPreview = True Then
                MainForm.TabControl1.SelectForm(OpenReportFormList.ToList(0))
            Else

                Dim RP As New ReportForm
                RP.InvoiceType = ReportForm.InvoiceTypes.MaterialRelease
                RP.IsInvoice = True
                RP.InvoiceNo = SQ
                RP.ReportPath = InvoicePath
                Dim XP As New DevExpress.XtraReports.UI.XtraReport


                ' The layout is loaded from the .repx file first, then the report rows built above
                ' become its data source.
                XP.LoadLayout(InvoicePath)

                XP.DataSource = Res
                RP.DocumentViewer1.DocumentSource = XP

                If IsPreview = True Then
                    ShowForm(RP)
                    SelectForm(RP)

                Else
                    RP.PrintReport()
                    RP.Dispose()
                End If
            End If
        Else
            Dim RP As New ReportForm
            RP.InvoiceType = ReportForm.InvoiceTypes.MaterialRelease
            RP.IsInvoice = True
            RP.InvoiceNo = SQ
            RP.ReportPath = InvoicePath
            Dim XP As New DevExpress.XtraReports.UI.XtraReport


            XP.LoadLayout(InvoicePath)

            XP.DataSource = Res
            RP.DocumentViewer1.DocumentSource = XP

            If IsPreview = True Then
                ShowForm(RP)
                SelectForm(RP)

            Else
                RP.PrintReport()
                RP.Dispose()
            End If
        End If
    End Sub

    Private Sub FindData()



        If Me._state = StatusForm.Edit Then
            ' Edit state with the ID unchanged needs no reload, and a form opened from a log entry
            ' never looks up releases by ID.
            If Me.EditedObject.MaterialReleaseID.ToUpper.Trim = ReleaseNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf Me._state = StatusForm.View Then
            If Me.EditedUserLog IsNot Nothing Then
                Exit Sub
            End If
        End If

        ' Typing the ID of an existing release and pressing Enter or leaving the box switches the
        ' form to Edit and loads that release.
        Dim BR As MaterialRelease = SQL.SelectObject(Of MaterialRelease)(DbColumns.MaterialReleaseID, ReleaseNoMultiTypeTextBox.Text.Trim)
        If BR IsNot Nothing Then
            Status = StatusForm.Edit
            _EditedObject = BR
            LoadData(BR)
        End If
    End Sub
    Private Sub ReleaseNoMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ReleaseNoMultiTypeTextBox.KeyPress
        If e.KeyChar = vbCr Then
            FindData()

        End If
    End Sub

    Private Sub ReleaseNoMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles ReleaseNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub ReleaseNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles ReleaseNoMultiTypeTextBox.TextChanged

    End Sub


    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        ' While the split button's drop-down is open and templates are listed, clicking Preview
        ' itself does nothing, so the user picks a template from the list instead.
        If SplitExpand = True Then
            If PreviewToolStripMenuItem.DropDownItems IsNot Nothing AndAlso PreviewToolStripMenuItem.DropDownItems.Count <> 0 Then
                Exit Sub
            End If
        End If

        Print(True)
    End Sub
    ''' <summary>
    ''' True while the split button's drop-down is open; set by DropDownOpened and cleared by
    ''' DropDownClosing.
    ''' </summary>
    Dim SplitExpand As Boolean = False
    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click

        Print(False)
    End Sub

    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        ' Saves, then prints the saved release without preview.
        Save(False, True)
    End Sub

    Private Sub GetFromCLipboard2Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetFromCLipboard2Button.Click
        ' Lines are split on CR and LF separately, so a CRLF pair leaves empty entries, which the
        ' Trim check skips. Each line holds tab-separated values: product ID, a name column,
        ' quantity and unit.
        Dim LSerial() As Char = {vbCr, Chr(10)}
        Dim Res() As String = Clipboard.GetText.Split(LSerial)
        For i = 0 To Res.Length - 1
            If Res(i).Trim <> "" Then
                Dim Values As String() = Res(i).Split(vbTab)
                ' The product ID is looked up in upper case; lines with unknown IDs are skipped.
                Dim Produk = SQL.SelectObject(Of Product)(DbColumns.ProductID, Values(0).ToUpper)
                If Produk Is Nothing Then
                    Continue For
                End If
                Dim ix As Integer
                ix = VDataGridView1.Rows.Add
                Dim RowData As DataGridViewRow = VDataGridView1.Rows(ix)

                ' A new row is added for every line. The ID cell then shows the pasted text, while
                ' the name comes from the product whenever a second column exists.
                UpdateRow(ix, Produk, False, Nothing, Nothing)
                RowData.Cells(ProductIDColumn.Index).Value = Values(0)
                If Values.Length > 1 Then
                    RowData.Cells(ProductNameColumn.Index).Value = Produk.ProductName
                    If Values.Length > 2 Then
                        RowData.Cells(QtyColumn.Index).Value = Values(2)
                        If Values.Length > 3 Then
                            Dim UnitCol As DataGridViewComboBoxCell = CType(RowData.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                            Dim ProdUnit As List(Of ProductUnit)
                            ProdUnit = UnitCol.DataSource
                            If ProdUnit IsNot Nothing Then

                                Dim ResU = (From p In ProdUnit Where p.UnitName.ToUpper = Values(3).ToUpper Select p)

                                ' A pasted unit not in the product's list is added at the front
                                ' with conversion value 1. Example: pasting "crate" for a product
                                ' listing "PCS" and "BOX" adds "crate" and selects it.
                                If ResU.Count = 0 Then
                                    Dim ProUnt As New ProductUnit
                                    ProUnt.ProductNo = Produk.ProductNo
                                    ProUnt.UnitName = Values(3)
                                    ProUnt.ConvertionValue = 1
                                    ProdUnit.Insert(0, ProUnt)

                                    UnitCol.Value = ProUnt.UnitName
                                    UnitCol.DataSource = ProdUnit

                                Else
                                    UnitCol.Value = ResU(0).UnitName
                                    UnitCol.DataSource = ProdUnit
                                End If
                            End If

                        End If
                    End If
                End If
                Values = Nothing
            End If
        Next

        Res = Nothing
    End Sub


    ''' <summary>
    ''' Shows a saved release for editing by users with the update right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As MaterialRelease)
        ' Save and Next are enabled only when CanUpdate allows it for material releases.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.MaterialRelease, ObjectTypes.TransactionOrder)
        NextButton.Enabled = SaveButton.Enabled
        LoadHeader(obj)
        Dim details As List(Of MaterialReleaseDetail) = SQL.SelectTable(Of MaterialReleaseDetail)(DbColumns.MaterialReleaseNo, obj.MaterialReleaseNo, "")
        ' The release number is passed as the @No parameter; the combination rows are handed to
        ' LoadDetails as one table for every line.
        Dim dtcomb As DataTable = SQL.SelectInherit(Query.EnumSelectInheritType.MaterialReleaseDetailCombinationView, " WHERE " & DbColumns.MaterialReleaseNo & "=@No", New List(Of System.Data.Common.DbParameter) From {New System.Data.SqlClient.SqlParameter("@No", obj.MaterialReleaseNo)}, False)
        LoadDetails(details, SQL.SelectSerialNumberByMaterialReleaseNo(obj.MaterialReleaseNo), dtcomb)
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot. Nothing is shown if it holds no MaterialRelease.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' A logged snapshot is a flat list of mixed objects; the release, its details, serials and
        ' combinations are picked out by type.
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As MaterialRelease = Allobj.OfType(Of MaterialRelease).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        LoadHeader(obj)
        ' Only the detail number, serial number and RefNo are taken over from the logged serials.
        Dim snlist As List(Of ProductSerialNumberInherit) = (From p In Allobj.OfType(Of MaterialReleaseSN)()
                                                             Select New ProductSerialNumberInherit With {.DetailNo = p.MaterialReleaseDetailNo,
                                                                                                        .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                                                        .RefNo = obj.MaterialReleaseNo}).ToList
        ' Column names match what LoadDetails filters on and what ConvertRowToObject reads from a
        ' combination table.
        Dim dtcomb As New DataTable
        dtcomb.Columns.Add(DbColumns.MaterialReleaseDetailNo)
        dtcomb.Columns.Add(DbColumns.MaterialReleaseNo)
        dtcomb.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
        dtcomb.Columns.Add(DbColumns.Qty, GetType(Decimal))
        For Each c In Allobj.OfType(Of MaterialReleaseDetailCombination)()
            dtcomb.Rows.Add(c.MaterialReleaseDetailNo, c.MaterialReleaseNo, c.CombinationNo, c.Qty)
        Next
        LoadDetails(Allobj.OfType(Of MaterialReleaseDetail).ToList, snlist, dtcomb)
    End Sub

    ''' <summary>
    ''' The work order goes in before the lines, because each line offers that order's details.
    ''' </summary>
    Private Sub LoadHeader(ByVal obj As MaterialRelease)
        ' Shows the release ID and its creation and last-change stamps as day-month-year and
        ' 24-hour time.
        ReleaseNoMultiTypeTextBox.Text = obj.MaterialReleaseID
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        MaterialReleaseTitleMultiTypeTextBox.Text = obj.MaterialReleaseTitle
        ReleaseDateTimePicker.Value = obj.ReleaseDate
        WorkOrderMultiColumnComboBox.SelectedValue = obj.WorkOrderNo
        DescriptionMultiTypeTextBox.Text = obj.Description
        ' The branch combo keeps its current value when the release has no branch.
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value
    End Sub

    Private Sub LoadDetails(details As List(Of MaterialReleaseDetail), snlist As List(Of ProductSerialNumberInherit), dtcomb As DataTable)
        ' Rebuilds the grid from saved lines. Each row is first filled by UpdateRow from the
        ' current product, then overwritten with the saved quantity, unit, warehouse, weight, job
        ' and remark.
        VDataGridView1.Rows.Clear()
        If details Is Nothing Then Return
        If snlist Is Nothing Then snlist = New List(Of ProductSerialNumberInherit)
        For Each d In details
            Dim detail As MaterialReleaseDetail = d
            Dim idx As Integer = VDataGridView1.Rows.Add()
            UpdateRow(idx, SQL.SelectObject(Of Product)(DbColumns.ProductNo, detail.ProductNo, ""), False, Nothing, Nothing)
            With VDataGridView1.Rows(idx)
                .Cells(DetailNoColumn.Index).Value = detail.MaterialReleaseDetailNo
                .Cells(QtyColumn.Index).Value = detail.Qty
                .Cells(UnitColumn.Index).Value = detail.UnitName
                .Cells(WarehouseColumn.Index).Value = detail.WarehouseNo
                .Cells(WeightColumn.Index).Value = detail.Weight
                .Cells(WODetailTitleColumn.Index).Value = detail.WorkOrderDetailNo
                .Cells(DescriptionColumn.Index).Tag = detail.Description
                Dim p As Product = TryCast(.Cells(ProductIDColumn.Index).Tag, Product)
                ' Without a product in the Tag no serial or combination data is attached to the
                ' row.
                If p Is Nothing Then Continue For
                If p.ProductControlTypeNo = EnumProductControlType.Combination Then
                    ' Single quotes are doubled because the detail number goes into a DataTable
                    ' filter string; the matching rows are copied into a table of their own for
                    ' this row.
                    Dim combos As DataRow() = dtcomb.Select(DbColumns.MaterialReleaseDetailNo & "='" & detail.MaterialReleaseDetailNo.Replace("'", "''") & "'")
                    If combos.Length > 0 Then .Cells(SerialNumberColumn.Index).Tag = combos.CopyToDataTable
                ElseIf p.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                    ' Each row gets its own list of the serials whose DetailNo equals this line's
                    ' detail number.
                    .Cells(SerialNumberColumn.Index).Tag = snlist.Where(Function(sn) sn.DetailNo = detail.MaterialReleaseDetailNo).ToList
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Checks and saves the release. A new one takes a fresh number; an edited one is deleted and
    ''' saved again in one posting. IsNext offers a new entry afterwards, IsPrint prints the saved
    ''' release.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Pending cell edits are committed first so the value being typed is included in the save.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' A form opened from a log, or one with no state, never saves.
        If _state = StatusForm.View OrElse _state = StatusForm.None Then Exit Sub
        If ReleaseNoMultiTypeTextBox.Text.Trim = "" Then
            ShowMaterialReleaseIDWarning()
            ReleaseNoMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If MaterialReleaseTitleMultiTypeTextBox.Text.Trim = "" Then
            ShowMaterialReleaseTitleWarning()
            MaterialReleaseTitleMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If WorkOrderMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowWorkOrderWarning()
            WorkOrderMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim NewRelease As New MaterialRelease
        If _state = StatusForm.Add Then
            ' A new release whose ID is already taken may get a freshly generated ID; declining
            ' returns the user to the ID box.
            If SQL.CheckCode(DbTable.MaterialRelease, DbColumns.MaterialReleaseID, ReleaseNoMultiTypeTextBox.Text) Then
                If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    ReleaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.MaterialRelease, DbColumns.MaterialReleaseID, PrimaryColumns.StrMaterialRelease)
                Else
                    ReleaseNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            ' MaterialReleaseNo is a generated number kept apart from the ID the user sees and can
            ' edit.
            NewRelease.MaterialReleaseNo = SQL.GenerateNo(DbTable.MaterialRelease, DbColumns.MaterialReleaseNo, PrimaryColumns.StrMaterialRelease, 10)
            NewRelease.CreatedBy = SQL.LoginUser.UserName
            NewRelease.CreatedOn = Now
        Else
            ' The stored release is read again before an edit is saved. If it has been deleted,
            ' the user may save it as new under the same number, and Status switches to Add so the
            ' delete step below is skipped.
            Dim curobj As MaterialRelease = SQL.SelectObject(Of MaterialRelease)(DbColumns.MaterialReleaseNo, EditedObject.MaterialReleaseNo, "")
            If curobj Is Nothing Then
                If ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                NewRelease.MaterialReleaseNo = EditedObject.MaterialReleaseNo
                NewRelease.CreatedBy = SQL.LoginUser.UserName
                NewRelease.CreatedOn = Now
            Else
                ' EditedObject becomes a copy of the stored row for the delete call, while
                ' NewRelease starts from that stored row, so fields the form does not set keep
                ' their saved values.
                EditedObject = CType(IxroRel.Objects.Reflection.Clone(curobj), MaterialRelease)
                NewRelease = curobj
            End If
            ' Changing the ID of an edited release is refused only when another release already
            ' uses the new ID; keeping the same ID passes.
            If EditedObject.MaterialReleaseID.ToUpper <> ReleaseNoMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.MaterialRelease, DbColumns.MaterialReleaseID, ReleaseNoMultiTypeTextBox.Text) Then
                ShowIDHasBeenUsed()
                ReleaseNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        NewRelease.MaterialReleaseID = ReleaseNoMultiTypeTextBox.Text
        NewRelease.MaterialReleaseTitle = MaterialReleaseTitleMultiTypeTextBox.Text
        NewRelease.ReleaseDate = ReleaseDateTimePicker.Value
        NewRelease.WorkOrderNo = WorkOrderMultiColumnComboBox.SelectedValue.ToString
        NewRelease.Description = DescriptionMultiTypeTextBox.Text
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then NewRelease.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        NewRelease.UpdateBy = SQL.LoginUser.UserName
        NewRelease.UpdateOn = Now

        Dim details As New List(Of MaterialReleaseDetail)
        Dim AllSN As New List(Of ProductSerialNumberInherit)
        Dim AllComb As New List(Of MaterialReleaseDetailCombination)
        Dim i As Integer = 0
        ' i starts at 0, so detail numbers run from "-0001" in grid order. A False result means a
        ' warning has already been shown.
        If Not ConvertRowToObject(VDataGridView1.Rows.Cast(Of DataGridViewRow).ToArray, NewRelease, details, i, AllSN, AllComb) Then Exit Sub
        If details.Count = 0 Then
            ShowMaterialReleaseDetailWarning()
            Exit Sub
        End If

        Dim refs As New List(Of RefProcess)
        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        If _state = StatusForm.Add Then
            result = SQL.SaveMaterialReleaseWithSP(NewRelease, details, AllSN, AllComb, refs, oldxml, True)
        Else
            ' An edit removes the old release and saves the new one with the same refs and oldxml.
            ' Only the save call's result is checked.
            SQL.DeleteMaterialReleaseWithSP(New List(Of MaterialRelease) From {EditedObject}, details, Nothing, refs, oldxml, False)
            result = SQL.SaveMaterialReleaseWithSP(NewRelease, details, AllSN, AllComb, refs, oldxml, False)
        End If

        If Not result Then
            ShowSaveFailed()
            Exit Sub
        End If
        ' Printing uses the release number just saved.
        If IsPrint Then Print(False, NewRelease.MaterialReleaseNo, Nothing)
        If IsNext AndAlso ShowSaveAndContinue() = MsgBoxResult.Yes Then
            _HasSaved = True
            ' Switching back to Add and clearing the fields lets the next release be entered
            ' without closing; _HasSaved makes closing later refresh the release list.
            Status = StatusForm.Add
            EditedObject = Nothing
            ClearField()
        Else
            ' Closing with OK triggers the release list refresh in FormClosing.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
