' Edits one warehouse transfer, a header with source and target warehouses plus a grid of product
' lines, and writes it through the stored-procedure save and delete calls on the SQL helper. Load
' branches on Status: Edit reloads the record by number and fills the grid through LoadData, View
' rebuilds it from a user-log snapshot through LoadLogData, and otherwise lines are prefilled from
' the supplied service work order lists and a new ID is generated. Rows are filled through
' LoadDetail and UpdateRow. These store the Product in the ID cell's Tag and serial lists or
' combination tables in the serial cell's Tag, and they link component rows to their group row
' through ParentColumn. Save validates the header, converts parent rows and then child rows into
' detail objects with ConvertRowToObject, and in Edit deletes the old record before saving the new
' one. AllRowSN collects the serials chosen on all rows across loads and dialogs.
Imports ZENTAVIO
Imports IxroRel.AdoNetOOP.DAO
Imports IxroRel
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.AdoNetOOP
Imports System.Xml.Serialization
Imports ZENTAVIO.AlriVio.InterfaceString
Imports ZENTAVIO.AlriVio.DataQuery
Imports CalcEngine
Imports ZENTAVIO.AlriVio.Query.SystemTables

Public Class WarehouseTransferForm
    ''' <summary>
    ''' Log entry whose OldObject XML is deserialized in View state to show a past version of the
    ''' transfer; other states ignore it.
    ''' </summary>
    Property EditedUserLog As UserLog
    ''' <summary>
    ''' Service work order whose number is used in Add state to look up the serial numbers and
    ''' combination rows of its item lines.
    ''' </summary>
    Property SWO As ServiceWorkOrder
    ''' <summary>
    ''' Work order detail lines prefilled into the grid in Add state. Lines that already carry a
    ''' WarehouseTransferDetailNo are skipped, and after a plain Save the matching lines get the new
    ''' transfer number written into that field.
    ''' </summary>
    Property SWODetail As List(Of ServiceWorkOrderDetail)
    ''' <summary>
    ''' Work order item lines handled like SWODetail, but they also bring serial numbers and
    ''' combination rows. While this list is non-empty, LoadDetail fetches serials per detail number
    ''' from the database instead of filtering its snlist argument.
    ''' </summary>
    Property SWOItem As List(Of ServiceWorkOrderItemDetail)

    ''' <summary>
    ''' Record being edited. In Edit state the caller must set it with at least WarehouseTransferNo
    ''' before Load, which then replaces it with the database copy; Save in Edit keeps a clone of
    ''' the current database copy here for the delete step.
    ''' </summary>
    Property EditedObject As WarehouseTransfer

    ''' <summary>
    ''' Applies the theme colour to the action buttons and the configured transparency. Transparancy
    ''' is a percentage, so a setting of 85 gives an Opacity of 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        GetClipboardButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' The setter raises StatusFormChanged before storing the value, so handlers must take the new
    ''' state from e rather than from Status; assigning the current value raises nothing. FindData
    ''' writes _State directly, which skips the event and leaves the title unchanged.
    ''' </summary>
    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If

            _State = value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for Status. Because it starts at None, Save does nothing until a caller
    ''' chooses Add or Edit.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set after a save-and-continue, so closing the form still refreshes the transfer list even
    ''' when the final DialogResult is not OK.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Public Event StatusFormChanged As StatusFormChangedEventHandler
    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

    ''' <summary>
    ''' The form disposes itself once closed, so each instance serves a single showing.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' The transfer list is refreshed after an OK close, or after records were saved through
    ''' save-and-continue.
    ''' </summary>
    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshWarehouseTransfer()
        End If
    End Sub
    Private Sub WarehouseTransferForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' The loading and ready status calls are bracketed by IsInitializing, so they run only
        ' when it is false.
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' Both warehouse combos are bound to the same warehouse list; Save later rejects a pair
        ' whose values are equal, ignoring case.
        Binding.BindWarehouseToComboBox(FromWarehouseMultiColumnComboBox)
        Binding.BindWarehouseToComboBox(ToWarehouseMultiColumnComboBox)

        ' Typing the quantity column as Decimal lets CDec and the decimal display format apply to
        ' typed and pasted values alike.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        ' Edit reloads by number rather than showing the passed object, so the form reflects the
        ' database. If the record no longer exists, the fields stay empty.
        If _State = StatusForm.Edit Then
            Dim obj As WarehouseTransfer
            obj = SQL.SelectObject(Of WarehouseTransfer)(DbColumns.WarehouseTransferNo, _EditedObject.WarehouseTransferNo, "")
            If Not obj Is Nothing Then
                _EditedObject = obj
                LoadData(obj)
            End If
        ElseIf _State = StatusForm.View Then
            ' View shows the logged snapshot and clears _EditedObject; with both save buttons
            ' disabled, nothing can be written from this state.
            If Not _EditedUserLog Is Nothing Then
                If Not EditedUserLog.OldObject Is Nothing Then
                    ' The snapshot becomes a mixed list of objects that LoadLogData splits by
                    ' type.
                    Dim all As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(all)
                End If
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        Else
            ' Add prefill: each unlinked work order line becomes a temporary detail whose
            ' WarehouseTransferDetailNo is borrowed from the work order detail number. That number
            ' is the key LoadDetail uses to find the line's serials or combination rows; saved
            ' detail numbers are generated afresh in ConvertRowToObject.
            If Not SWODetail Is Nothing AndAlso SWODetail.Count > 0 Then
                For Each obj In SWODetail
                    If Not obj.WarehouseTransferDetailNo Is Nothing AndAlso obj.WarehouseTransferDetailNo.Trim <> "" Then
                        Continue For
                    End If
                    Dim WOD As New WarehouseTransferDetail
                    WOD.ProductNo = obj.ProductNo
                    WOD.Qty = obj.Qty
                    WOD.UnitName = obj.UnitName
                    WOD.WarehouseTransferDetailNo = obj.ServiceWorkOrderDetailNo
                    LoadDetail(WOD, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Next
            End If
            If Not SWOItem Is Nothing AndAlso SWOItem.Count > 0 Then
                ' Serials and combination rows for the whole work order are loaded once and then
                ' filtered per line in LoadDetail.
                Dim snitem As List(Of ProductSerialNumberInherit) = SQL.SelectSerialNumberBySWONo(_SWO.ServiceWorkOrderNo)
                Dim dtcomb As DataTable = SQL.SelectInherit(EnumSelectInheritType.ServiceWorkOrderItemCombinationView, " WHERE " & DbTable.ServiceWorkOrderItemCombination & "." & DbColumns.ServiceWorkOrderNo & "='" & EscapeSqlText(_SWO.ServiceWorkOrderNo) & "'", False)
                ' Renaming the detail-number column lets LoadDetail filter this table with the
                ' same WarehouseTransferDetailNo expression it uses on tables built from transfer
                ' data.
                dtcomb.Columns(DbColumns.ServiceWorkOrderItemDetailNo).ColumnName = DbColumns.WarehouseTransferDetailNo
                For Each obj In SWOItem
                    If Not obj.WarehouseTransferDetailNo Is Nothing AndAlso obj.WarehouseTransferDetailNo.Trim <> "" Then
                        Continue For
                    End If
                    Dim WOI As New WarehouseTransferDetail
                    WOI.ProductNo = obj.ProductNo
                    WOI.Qty = obj.Qty
                    WOI.UnitName = obj.UnitName
                    WOI.WarehouseTransferDetailNo = obj.ServiceWorkOrderItemDetailNo
                    LoadDetail(WOI, dtcomb, snitem, Nothing, Nothing, Nothing, Nothing)
                Next
            End If
            ' A new transfer shows a freshly generated ID; Save checks it again for duplicates
            ' before writing.
            TransferNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.WarehouseTransfer, DbColumns.WarehouseTransferID, PrimaryColumns.StrWarehouseTransferNo)
        End If
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' Adds one grid row for a stored or prefilled detail and returns it, so callers can link
    ''' component rows to it. Product data comes from productlist when given, otherwise from a
    ''' single query. UpdateRow runs with AddDetail False so group products do not expand here,
    ''' since their components arrive as their own detail records. Expiry- or serial-controlled
    ''' products get a serial list in the serial cell's Tag, and combination products get a
    ''' DataTable of their combination rows.
    ''' </summary>
    Private Function LoadDetail(ByVal sd As WarehouseTransferDetail, ByVal dtcomb As DataTable, ByVal snlist As List(Of ProductSerialNumberInherit), ByVal vouclist As List(Of VoucherInherit), ByVal productlist As List(Of Product), ByVal productdet As List(Of ProductDetail), ByVal productunit As List(Of ProductUnit)) As DataGridViewRow
        Dim i As Integer = VDataGridView1.Rows.Add
        Dim row As DataGridViewRow = VDataGridView1.Rows.Item(i)
        Dim obj As Product = Nothing
        If productlist Is Nothing Then
            obj = SQL.SelectObject(Of Product)(DbColumns.ProductNo, sd.ProductNo, "")
        Else
            obj = (From p In productlist
                   Where p.ProductNo = sd.ProductNo
                   Select p).FirstOrDefault
        End If
        ' Unit and quantity are written after UpdateRow because UpdateRow resets the unit cell to
        ' the product's base unit.
        UpdateRow(i, obj, False, productlist, productdet, productunit)
        row.Cells(UnitColumn.Index).Value = sd.UnitName
        row.Cells(QtyColumn.Index).Value = sd.Qty
        If obj.ProductControlTypeNo = EnumProductControlType.ExpControl Or obj.ProductControlTypeNo = EnumProductControlType.SNControl Then
            Dim snl As List(Of ProductSerialNumberInherit) = Nothing
            ' With work order items present, serials are queried per line by the borrowed detail
            ' number; otherwise they are filtered from the preloaded snlist by DetailNo.
            If Not SWOItem Is Nothing AndAlso SWOItem.Count > 0 Then
                snl = SQL.SelectSerialNumberBySWODetailNo(sd.WarehouseTransferDetailNo)
            Else
                snl = (From p In snlist
                       Where p.DetailNo = sd.WarehouseTransferDetailNo
                       Select p).ToList
            End If
            row.Cells(SerialNumberColumn.Index).Tag = snl
            If Not snl Is Nothing Then
                ' Collected into AllRowSN so the serial-number dialog later receives the serials
                ' already held by every row.
                AllRowSN.AddRange(snl)
            End If
        ElseIf obj.ProductControlTypeNo = EnumProductControlType.Voucher Then

        ElseIf obj.ProductControlTypeNo = EnumProductControlType.Combination Then
            ' CopyToDataTable gives each row its own table, so editing one row's combinations in
            ' CombinationForms does not touch dtcomb or other rows.
            Dim dr As DataRow() = dtcomb.Select(DbColumns.WarehouseTransferDetailNo & "='" & sd.WarehouseTransferDetailNo & "'")
            If dr.Length > 0 Then
                row.Cells(SerialNumberColumn.Index).Tag = dr.CopyToDataTable
            End If
            dr = Nothing
        End If
        Return row
    End Function
    ''' <summary>
    ''' Fills the form from a stored transfer. Save rights come from the Mutasi module permission,
    ''' and InfoLabel shows the creator and last editor. Details, their products, group definitions
    ''' and units are fetched in one four-statement batch filtered by the transfer number, and the
    ''' mixed result is split by type with OfType.
    ''' </summary>
    Private Sub LoadData(ByVal obj As WarehouseTransfer)
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Mutasi, ObjectTypes.Branch)
        NextButton.Enabled = SaveButton.Enabled

        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        TransferNoMultiTypeTextBox.Text = obj.WarehouseTransferID
        TransferDateTimePicker.Value = obj.WarehouseTransferDate
        FromWarehouseMultiColumnComboBox.SelectedValue = obj.FromWarehouseNo
        ToWarehouseMultiColumnComboBox.SelectedValue = obj.ToWarehouseNo
        DescriptionMultiTypeTextBox.Text = obj.Description

        ' Clearing first keeps rows from a transfer loaded earlier through FindData from mixing
        ' with this one.
        VDataGridView1.Rows.Clear()

        ' Escaping doubles single quotes, so a number such as AB'1 is sent as 'AB''1' inside the
        ' quoted filters below.
        Dim transferNo As String = EscapeSqlText(obj.WarehouseTransferNo)
        Dim str1 As String = String.Format("SELECT * FROM {0} WHERE {1}='{2}';", DbTable.WarehouseTransferDetail, DbColumns.WarehouseTransferNo, transferNo)
        Dim str2 As String = String.Format("SELECT * FROM {0} WHERE {1} IN (SELECT {1} FROM {2} WHERE {3}='{4}');", DbTable.Product, DbColumns.ProductNo, DbTable.WarehouseTransferDetail, DbColumns.WarehouseTransferNo, transferNo)
        Dim str3 As String = String.Format("SELECT * FROM {0} WHERE {1} IN (SELECT {1} FROM {2} WHERE {3}='{4}');", DbTable.ProductDetail, DbColumns.ProductNo, DbTable.WarehouseTransferDetail, DbColumns.WarehouseTransferNo, transferNo)
        Dim str4 As String = String.Format("SELECT * FROM {0} WHERE {1} IN (SELECT {1} FROM {2} WHERE {3}='{4}');", DbTable.ProductUnit, DbColumns.ProductNo, DbTable.WarehouseTransferDetail, DbColumns.WarehouseTransferNo, transferNo)

        Dim all As List(Of Object) = SQL.SelectTable(Of WarehouseTransferDetail, Product, ProductDetail, ProductUnit)(str1 & str2 & str3 & str4)
        Dim WOD As List(Of WarehouseTransferDetail) = all.OfType(Of WarehouseTransferDetail).ToList
        ' Parent rows are the details with no ParentWarehouseTransferDetailNo. Each one is added
        ' first with its components directly beneath it, the same layout UpdateRow builds when a
        ' group is chosen by hand.
        Dim ParentWOD As List(Of WarehouseTransferDetail) = (From p In WOD
                                                             Where p.ParentWarehouseTransferDetailNo Is Nothing
                                                             Select p).ToList
        ' Combination rows and serial links for the whole transfer are fetched once and filtered
        ' per detail in LoadDetail. No voucher list is loaded, and LoadDetail stores nothing for
        ' voucher rows.
        Dim dtcomb As DataTable = SQL.SelectInherit(EnumSelectInheritType.WarehouseTransferDetailCombinationView, " WHERE " & DbTable.WarehouseTransferDetailCombination & "." & DbColumns.WarehouseTransferNo & "='" & transferNo & "'", False)
        Dim snlist As List(Of ProductSerialNumberInherit) = SQL.SelectSerialNumberByWarehouseTransferNo(obj.WarehouseTransferNo)
        Dim vouclist As List(Of VoucherInherit) = Nothing
        Dim productlist As List(Of Product) = all.OfType(Of Product).ToList
        Dim productunit As List(Of ProductUnit) = all.OfType(Of ProductUnit).ToList
        Dim productdet As List(Of ProductDetail) = all.OfType(Of ProductDetail).ToList
        For Each sd In ParentWOD
            Dim Parent As DataGridViewRow = LoadDetail(sd, dtcomb, snlist, vouclist, productlist, productdet, productunit)
            Dim childDetails As List(Of WarehouseTransferDetail) = (From k In WOD
                                                            Where k.ParentWarehouseTransferDetailNo IsNot Nothing AndAlso k.ParentWarehouseTransferDetailNo = sd.WarehouseTransferDetailNo
                                                            Select k).ToList
            ' The group's ProductDetail definitions go to SetReadonly so each child row can be
            ' tied back to the per-unit quantity that UpdateChildRow uses.
            Dim pd As List(Of ProductDetail) = (From d In productdet
                                                Where d.ProductNo = sd.ProductNo).ToList
            For Each h In childDetails
                Dim sdrow As DataGridViewRow = LoadDetail(h, dtcomb, snlist, vouclist, productlist, productdet, productunit)
                SetReadonly(sdrow, Parent, pd)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Rebuilds the form from the object list deserialized from a log snapshot. Unlike the stored
    ''' record, the snapshot holds raw detail, combination and serial link records. Product data is
    ''' therefore queried separately, and the combination table and serial list are rebuilt in the
    ''' shapes LoadDetail expects. A null or empty list, or one without a WarehouseTransfer, leaves
    ''' the form untouched.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then
            Dim WO As WarehouseTransfer = Allobj.OfType(Of WarehouseTransfer).FirstOrDefault
            If WO Is Nothing Then Exit Sub

            InfoLabel.Visible = True
            InfoLabel.Text = "Created By: " & WO.CreatedBy & " On " & WO.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & WO.UpdateBy & " On " & WO.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

            TransferNoMultiTypeTextBox.Text = WO.WarehouseTransferID
            TransferDateTimePicker.Value = WO.WarehouseTransferDate
            FromWarehouseMultiColumnComboBox.SelectedValue = WO.FromWarehouseNo
            ToWarehouseMultiColumnComboBox.SelectedValue = WO.ToWarehouseNo
            DescriptionMultiTypeTextBox.Text = WO.Description

            VDataGridView1.Rows.Clear()

            Dim WOD As List(Of WarehouseTransferDetail) = Allobj.OfType(Of WarehouseTransferDetail).ToList
            Dim WODC As List(Of WarehouseTransferDetailCombination) = Allobj.OfType(Of WarehouseTransferDetailCombination).ToList
            ' The columns mirror those LoadDetail and CombinationForms read from the combination
            ' view; the name is looked up afterwards.
            Dim dtcomb As New DataTable
            dtcomb.Columns.Add(DbColumns.WarehouseTransferDetailNo)
            dtcomb.Columns.Add(DbColumns.WarehouseTransferNo)
            dtcomb.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
            dtcomb.Columns.Add(DbColumns.Qty, GetType(Decimal))
            dtcomb.Columns.Add(DbColumns.CombinationName)

            If Not WODC Is Nothing AndAlso WODC.Count > 0 Then
                Dim sb As String = ""
                Dim lll = (From L In WODC
                           Select L.CombinationNo)
                ' Combination numbers are numeric, so they are joined without quotes: numbers 5
                ' and 7 give the filter IN (5,7).
                sb = String.Join(",", lll.ToArray)
                Dim dtc As DataTable = SQL.SelectInherit(EnumSelectInheritType.ProductCombinationView, " Where " & DbColumns.CombinationNo & " IN (" & sb & ")", False)
                For Each detcom In WODC
                    Dim dr As DataRow = dtcomb.NewRow
                    dr(DbColumns.WarehouseTransferDetailNo) = detcom.WarehouseTransferDetailNo
                    dr(DbColumns.WarehouseTransferNo) = detcom.WarehouseTransferNo
                    dr(DbColumns.CombinationNo) = detcom.CombinationNo
                    dr(DbColumns.Qty) = detcom.Qty
                    ' A combination missing from the view leaves CombinationName as DBNull instead
                    ' of failing.
                    Dim ddr() As DataRow = dtc.Select(DbColumns.CombinationNo & " = " & detcom.CombinationNo)
                    If ddr.Length > 0 Then
                        dr(DbColumns.CombinationName) = CStr(ddr(0)(DbColumns.CombinationName))
                    End If
                    dtcomb.Rows.Add(dr)
                    ddr = Nothing
                Next
            End If
            Dim WOSN = Allobj.OfType(Of WarehouseTransferSN).ToList

            Dim productNos As String = ""
            If Not WOD Is Nothing AndAlso WOD.Count > 0 Then
                Dim lll = (From L In WOD
                           Select EscapeSqlText(L.ProductNo))
                ' Joining with "','" and wrapping the result in quotes below yields IN ('A','B')
                ' for products A and B.
                productNos = String.Join("','", lll.ToArray)

            End If
            Dim snall As String = ""
            If Not WOSN Is Nothing AndAlso WOSN.Count > 0 Then
                Dim lll = (From L In WOSN
                           Select EscapeSqlText(L.ProductSerialNumberNo))
                snall = String.Join("','", lll.ToArray)
            End If
            Dim str1 As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.Product, DbColumns.ProductNo, productNos)
            Dim str2 As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductUnit, DbColumns.ProductNo, productNos)
            Dim str3 As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductDetail, DbColumns.ProductNo, productNos)
            ' Serial records are fetched by serial number so the snapshot's links can be joined to
            ' their IDs and product numbers.
            Dim str4 As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductSerialNumber, DbColumns.ProductSerialNumberNo, snall)
            Dim allpro As List(Of Object) = SQL.SelectTable(Of Product, ProductUnit, ProductDetail, ProductSerialNumber)(str1 & str2 & str3 & str4)
            Dim snpro As List(Of ProductSerialNumber) = allpro.OfType(Of ProductSerialNumber).ToList

            Dim ParentWOD As List(Of WarehouseTransferDetail) = (From p In WOD
                                                                 Where p.ParentWarehouseTransferDetailNo Is Nothing
                                                                 Select p).ToList
            ' Starts as an empty list so LoadDetail's filter has a list to query even when no
            ' serial record is found.
            Dim snlist As List(Of ProductSerialNumberInherit) = New List(Of ProductSerialNumberInherit)
            If Not snpro Is Nothing AndAlso snpro.Count > 0 Then
                ' A Group Join followed by SelectMany over each group acts as an inner join: a
                ' link whose serial record is not found is dropped. Each surviving link becomes
                ' one ProductSerialNumberInherit keyed by its transfer detail number, with
                ' QtyInvoice and Qty both taken from the link.
                snlist = (From p In WOSN
                          Group Join Q In snpro
                          On p.ProductSerialNumberNo Equals Q.ProductSerialNumberNo
                          Into grp1 = Group
                          ).SelectMany(Function(a) a.grp1,
                                       Function(b, a) New ProductSerialNumberInherit With {.DetailNo = b.p.WarehouseTransferDetailNo,
                                                                         .ProductNo = a.ProductNo,
                                                                         .ProductSerialNumberID = a.ProductSerialNumberID,
                                                                         .ProductSerialNumberNo = b.p.ProductSerialNumberNo,
                                                                         .RefNo = b.p.WarehouseTransferNo,
                                                                         .QtyInvoice = b.p.Qty,
                                                                         .Qty = b.p.Qty}).ToList
            End If
            Dim vouclist As List(Of VoucherInherit) = Nothing
            Dim productlist As List(Of Product) = allpro.OfType(Of Product).ToList
            Dim productunit As List(Of ProductUnit) = allpro.OfType(Of ProductUnit).ToList
            Dim productdet As List(Of ProductDetail) = allpro.OfType(Of ProductDetail).ToList
            ' Rows are added in the same parent-then-children order as LoadData.
            For Each sd In ParentWOD
                Dim Parent As DataGridViewRow = LoadDetail(sd, dtcomb, snlist, vouclist, productlist, productdet, productunit)
                Dim childDetails As List(Of WarehouseTransferDetail) = (From k In WOD
                                                                Where k.ParentWarehouseTransferDetailNo IsNot Nothing AndAlso k.ParentWarehouseTransferDetailNo = sd.WarehouseTransferDetailNo
                                                                Select k).ToList
                Dim pd As List(Of ProductDetail) = (From d In productdet
                                                    Where d.ProductNo = sd.ProductNo).ToList
                For Each h In childDetails
                    Dim sdrow As DataGridViewRow = LoadDetail(h, dtcomb, snlist, vouclist, productlist, productdet, productunit)
                    SetReadonly(sdrow, Parent, pd)
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal: O'Neil becomes
    ''' O''Neil. Nothing becomes an empty string instead of raising an error.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Marks a loaded component row as belonging to MasterRow. Its ID, quantity and unit become
    ''' read-only, the ID is right-aligned to show nesting, and ParentColumn holds the parent row
    ''' object itself. ProductDetailColumn gets the first group definition whose ItemNo equals the
    ''' row's product number, which UpdateChildRow needs to rescale the quantity; with no match the
    ''' cell stays empty.
    ''' </summary>
    Private Sub SetReadonly(ByVal row As DataGridViewRow, ByVal MasterRow As DataGridViewRow, ByVal detailGrp As List(Of ProductDetail))
        row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(ParentColumn.Index).Value = MasterRow
        row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(QtyColumn.Index).ReadOnly = True
        row.Cells(UnitColumn.Index).ReadOnly = True
        row.Cells(QtyColumn.Index).ReadOnly = True
        row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight
        Dim q = (From b In detailGrp
                 Where b.ItemNo = row.Cells(ProductNoColumn.Index).Value.ToString
                 Select b)
        If q.Count > 0 Then
            row.Cells(ProductDetailColumn.Index).Value = q.ToList(0)
        End If
    End Sub
    ''' <summary>
    ''' Resets the form for the next entry after save-and-continue: it generates a new ID, dates the
    ''' transfer now, clears both warehouses and leaves one blank row. The description box is not
    ''' touched.
    ''' </summary>
    Private Sub ClearField()
        InfoLabel.Visible = False
        InfoLabel.Text = ""

        TransferNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.WarehouseTransfer, DbColumns.WarehouseTransferID, PrimaryColumns.StrWarehouseTransferNo)
        TransferDateTimePicker.Value = Now
        FromWarehouseMultiColumnComboBox.SelectedIndex = -1
        ToWarehouseMultiColumnComboBox.SelectedIndex = -1
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()
        TransferNoMultiTypeTextBox.Focus()
    End Sub
    ''' <summary>
    ''' Turns grid rows into detail objects, appending to OrderListObjek, AllSN and AllComb. It
    ''' shows a warning and returns False at the first row with a missing, blank or non-positive
    ''' quantity or with missing tracking data. Rows without a product number and the grid's new-row
    ''' placeholder are skipped. The counter i is ByRef, so numbering continues from the parent pass
    ''' into the child pass.
    ''' </summary>
    Private Function ConvertRowToObject(ByVal parentrows() As DataGridViewRow, ByVal NewRI As WarehouseTransfer, ByRef OrderListObjek As List(Of WarehouseTransferDetail), ByRef i As Integer, ByRef AllSN As List(Of ProductSerialNumberInherit), ByRef AllComb As List(Of WarehouseTransferDetailCombination)) As Boolean
        For Each row As DataGridViewRow In parentrows
            Dim detailobj As New WarehouseTransferDetail
            If row.IsNewRow Then Continue For
            If row.Cells(ProductNoColumn.Index).Value Is Nothing Then Continue For
            If row.Cells(QtyColumn.Index).Value Is Nothing Then
                MessageBox.ShowQtyWarning()
                Return False
            End If
            If row.Cells(QtyColumn.Index).Value.ToString = "" Then
                MessageBox.ShowQtyWarning()
                Return False
            End If
            If CDec(row.Cells(QtyColumn.Index).Value) <= 0 Then
                MessageBox.ShowQtyNegativeWarning()
                Return False
            End If

            i += 1
            ' Each saved detail number is the transfer number plus a four-digit counter: transfer
            ' WT01 with i = 3 gives WT01-0003. Writing it back into DetailNoColumn lets child rows
            ' processed later read their parent's number.
            detailobj.WarehouseTransferDetailNo = NewRI.WarehouseTransferNo & "-" & i.ToString("0000")
            row.Cells(DetailNoColumn.Index).Value = detailobj.WarehouseTransferDetailNo
            detailobj.WarehouseTransferNo = NewRI.WarehouseTransferNo
            detailobj.ProductNo = row.Cells(ProductNoColumn.Index).Value.ToString
            detailobj.Qty = CDec(row.Cells(QtyColumn.Index).Value)
            If Not row.Cells(ParentColumn.Index).Value Is Nothing Then

                ' The parent is matched by reference among the grid rows, which works only because
                ' Save converts all parent rows before any child row. If the parent row is no
                ' longer in the grid, ParentWarehouseTransferDetailNo stays empty.
                Dim q = (From b In VDataGridView1.Rows
                         Where b Is row.Cells(ParentColumn.Index).Value
                         Select CType(b, DataGridViewRow))
                If q.Count > 0 Then
                    detailobj.ParentWarehouseTransferDetailNo = q(0).Cells(DetailNoColumn.Index).Value.ToString
                End If

            End If

            Dim cellUnit As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
            If cellUnit.Value Is Nothing Then
                detailobj.UnitName = ""
            Else
                detailobj.UnitName = cellUnit.Value.ToString
            End If

            ' The Product that UpdateRow stored in the ID cell's Tag decides which tracking data
            ' the serial cell's Tag is read as.
            Dim tproduct As Product = CType(row.Cells(ProductIDColumn.Index).Tag, Product)
            If Not row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                If tproduct.ProductControlTypeNo = EnumProductControlType.Combination Then
                    If row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        MessageBox.ShowCombinationCantNullWarning()
                        Return False
                    End If
                    ' Each combination row becomes one detail combination; a DBNull quantity is
                    ' stored as 0.
                    Dim dtcomb As DataTable = row.Cells(SerialNumberColumn.Index).Tag
                    Dim objh = From obj In dtcomb
                               Select New WarehouseTransferDetailCombination With {.WarehouseTransferDetailNo = detailobj.WarehouseTransferDetailNo,
                                      .WarehouseTransferNo = detailobj.WarehouseTransferNo,
                                      .CombinationNo = obj(DbColumns.CombinationNo),
                                      .Qty = IIf(IsDBNull(obj(DbColumns.Qty)), 0, obj(DbColumns.Qty))
                                        }
                    AllComb.AddRange(objh)
                ElseIf tproduct.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                    Dim rowsn As List(Of ProductSerialNumberInherit) = CType(row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                    If row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        MessageBox.ShowSNCantNullWarning()
                        Return False
                    End If
                    ' A controlled line with no chosen serials stops the whole save.
                    If rowsn.Count = 0 Then
                        MessageBox.ShowSNCantNullWarning()
                        Return False
                    End If
                    ' Serials are copied with the new detail number. RefNo keeps an existing
                    ' non-blank value and otherwise takes the transfer number.
                    Dim objh = From obj In rowsn
                               Select New ProductSerialNumberInherit With {.DetailNo = detailobj.WarehouseTransferDetailNo,
                                      .ExpiredDate = obj.ExpiredDate,
                                      .ProductNo = obj.ProductNo,
                                      .ProductSerialNumberID = obj.ProductSerialNumberID,
                                      .ProductSerialNumberNo = obj.ProductSerialNumberNo,
                                      .Qty = obj.Qty,
                                      .RefNo = If(Not obj.RefNo Is Nothing AndAlso obj.RefNo.Trim <> "",
                                                   obj.RefNo, NewRI.WarehouseTransferNo)}

                    AllSN.AddRange(objh.ToList)
                End If
            End If


            OrderListObjek.Add(detailobj)

        Next
        Return True
    End Function
    ''' <summary>
    ''' Validates and writes the transfer. Isnext True means save-and-continue: on success the user
    ''' may reset the form for another entry instead of closing it. Nothing happens in View or None
    ''' state. Ending the grid edit first pushes a value still being typed into its cell before the
    ''' rows are read.
    ''' </summary>
    Private Sub Save(ByVal Isnext As Boolean)
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        If _State <> StatusForm.View And _State <> StatusForm.None Then
            If FromWarehouseMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowWarehouseFromWarning()
                FromWarehouseMultiColumnComboBox.Focus()
                Exit Sub
            End If
            If ToWarehouseMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowWarehouseToWarning()
                ToWarehouseMultiColumnComboBox.Focus()
                Exit Sub
            End If
            ' Equal warehouses are detected ignoring case, so wh1 and WH1 count as the same
            ' warehouse.
            If ToWarehouseMultiColumnComboBox.SelectedValue.ToString.ToUpper = FromWarehouseMultiColumnComboBox.SelectedValue.ToString.ToUpper Then
                MessageBox.ShowWarehouseTransferCantSameWarning()
                FromWarehouseMultiColumnComboBox.Focus()
                Exit Sub
            End If

            Dim WarehouseTransferObject As New WarehouseTransfer
            Dim AllSN As New List(Of ProductSerialNumberInherit)
            If _State = StatusForm.Add Then
                ' In Add, a visible ID already in use can be swapped for a freshly generated one
                ' if the user agrees. The internal WarehouseTransferNo is generated anew in this
                ' branch whatever the ID is.
                If SQL.CheckCode(DbTable.WarehouseTransfer, DbColumns.WarehouseTransferID, TransferNoMultiTypeTextBox.Text) Then
                    If MessageBox.ShowIDHasBeenUsedContinuous = MsgBoxResult.Yes Then
                        TransferNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.WarehouseTransfer, DbColumns.WarehouseTransferID, PrimaryColumns.StrWarehouseTransferNo)
                    Else
                        TransferNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                WarehouseTransferObject.WarehouseTransferNo = SQL.GenerateNo(DbTable.WarehouseTransfer, DbColumns.WarehouseTransferNo, PrimaryColumns.StrWarehouseTransferNo, 10)
            ElseIf _State = StatusForm.Edit Then
                WarehouseTransferObject.WarehouseTransferNo = _EditedObject.WarehouseTransferNo
                ' Edit re-reads the stored record. The clone becomes the copy that gets deleted,
                ' and curobj is updated in place so that fields the form does not set, such as the
                ' creation stamp, carry over. If the record has vanished, the user may save it as
                ' new, in which case the state switches to Add and the creation fields are set
                ' below.
                Dim curobj As WarehouseTransfer = SQL.SelectObject(Of WarehouseTransfer)(DbColumns.WarehouseTransferNo, _EditedObject.WarehouseTransferNo, "")
                If Not curobj Is Nothing Then
                    _EditedObject = CType(IxroRel.Objects.Reflection.Clone(curobj), WarehouseTransfer)
                    WarehouseTransferObject = curobj
                Else
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If
                ' The duplicate check runs only when the user has changed the ID, comparing
                ' without regard to case.
                If Not _EditedObject.WarehouseTransferID.ToUpper = TransferNoMultiTypeTextBox.Text.ToUpper Then
                    If SQL.CheckCode(DbTable.WarehouseTransfer, DbColumns.WarehouseTransferID, TransferNoMultiTypeTextBox.Text) Then
                        MessageBox.ShowIDHasBeenUsed()
                        TransferNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' Creator and creation time are set only for Add; in Edit the values read from the
            ' database stay.
            If _State = StatusForm.Add Then
                WarehouseTransferObject.CreatedBy = SQL.LoginUser.UserName
                WarehouseTransferObject.CreatedOn = Now
            End If
            WarehouseTransferObject.WarehouseTransferID = TransferNoMultiTypeTextBox.Text
            WarehouseTransferObject.WarehouseTransferDate = TransferDateTimePicker.Value
            WarehouseTransferObject.FromWarehouseNo = FromWarehouseMultiColumnComboBox.SelectedValue.ToString
            WarehouseTransferObject.ToWarehouseNo = ToWarehouseMultiColumnComboBox.SelectedValue.ToString
            WarehouseTransferObject.Description = DescriptionMultiTypeTextBox.Text
            WarehouseTransferObject.UpdateOn = Now
            WarehouseTransferObject.UpdateBy = SQL.LoginUser.UserName
            Dim OrderListObjek As New List(Of WarehouseTransferDetail)
            Dim AllComb As New List(Of WarehouseTransferDetailCombination)
            Dim i As Integer = 0
            ' Rows without a ParentColumn value are converted first, so every parent's
            ' DetailNoColumn holds its new number before its children look it up.
            Dim parentrows() As DataGridViewRow = (From p In VDataGridView1.Rows
                                                   Where CType(p, DataGridViewRow).Cells(ParentColumn.Index).Value Is Nothing
                                                   Select CType(p, DataGridViewRow)).ToArray
            If Not ConvertRowToObject(parentrows, WarehouseTransferObject, OrderListObjek, i, AllSN, AllComb) Then
                parentrows = Nothing
                Exit Sub
            End If
            parentrows = Nothing
            Dim childrows() As DataGridViewRow = (From p In VDataGridView1.Rows
                                                  Where Not CType(p, DataGridViewRow).Cells(ParentColumn.Index).Value Is Nothing
                                                  Select CType(p, DataGridViewRow)).ToArray
            If Not ConvertRowToObject(childrows, WarehouseTransferObject, OrderListObjek, i, AllSN, AllComb) Then
                childrows = Nothing
                Exit Sub
            End If

            childrows = Nothing

            ' Conversion can succeed with no lines when every row lacks a product, so an empty
            ' detail list is rejected here.
            If OrderListObjek.Count = 0 Then
                MessageBox.ShowItemTransferDetailWarning()
                Exit Sub
            End If

            Dim result As Boolean = False

            If _State = StatusForm.Add Then
                result = SQL.SaveWarehouseTransferWithSP(WarehouseTransferObject, OrderListObjek, AllSN, AllComb, Nothing, True)
            Else
                ' An edit is a delete of the old record followed by a fresh save under the same
                ' WarehouseTransferNo. msgerr from the delete is passed into the save, and the
                ' final Boolean is True only on the Add path.
                Dim msgerr As XElement = Nothing
                Dim lsttemp As New List(Of WarehouseTransfer)
                lsttemp.Add(_EditedObject)
                SQL.DeleteWarehouseTransferWithSP(lsttemp, msgerr, False)
                result = SQL.SaveWarehouseTransferWithSP(WarehouseTransferObject, OrderListObjek, AllSN, AllComb, msgerr, False)
            End If

            If result Then
                ' Save-and-continue switches to Add with a cleared form. _HasSaved keeps the
                ' refresh on close even if the user later cancels.
                If Isnext Then
                    If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    ' After a plain save, each unlinked work order line whose product appears
                    ' among the saved details gets the transfer number in
                    ' WarehouseTransferDetailNo. The lists are the objects the caller assigned, so
                    ' the caller sees the new links. SWOItem lines are handled the same way below.
                    If Not SWODetail Is Nothing AndAlso SWODetail.Count > 0 Then
                        For Each obj In SWODetail
                            If Not obj.WarehouseTransferDetailNo Is Nothing AndAlso obj.WarehouseTransferDetailNo.Trim <> "" Then
                                Continue For
                            End If
                            Dim q = (From s In OrderListObjek
                                     Where s.ProductNo = obj.ProductNo
                                     Select s)
                            If q.Count > 0 Then
                                obj.WarehouseTransferDetailNo = WarehouseTransferObject.WarehouseTransferNo
                            End If

                        Next
                    End If
                    If Not SWOItem Is Nothing AndAlso SWOItem.Count > 0 Then
                        For Each obj In SWOItem
                            If Not obj.WarehouseTransferDetailNo Is Nothing AndAlso obj.WarehouseTransferDetailNo.Trim <> "" Then
                                Continue For
                            End If
                            Dim q = (From s In OrderListObjek
                                     Where s.ProductNo = obj.ProductNo
                                     Select s)
                            If q.Count > 0 Then
                                obj.WarehouseTransferDetailNo = WarehouseTransferObject.WarehouseTransferNo
                            End If
                        Next
                    End If
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The window title follows the new state. Add and View get their own suffix, and any other
    ''' value, Edit or None, gets the edit suffix.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Mutasi Barang [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Mutasi Barang [view]"
        Else
            Me.Text = "Mutasi Barang [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    ''' <summary>
    ''' Appends a row and fills it from obj, expanding a group product into component rows.
    ''' </summary>
    Private Sub AddedToRow(ByVal obj As Object)
        Dim rowid As Integer = VDataGridView1.Rows.Add
        UpdateRow(rowid, obj, True)
    End Sub


    ''' <summary>
    ''' Fills row RowIdx from obj, which may be a DataRow, DataRowView or Product; anything else,
    ''' including Nothing, clears the product cells and the unit list. The Product is kept in the ID
    ''' cell's Tag for later reads. Quantity is read-only for any controlled product, because the
    ''' serial or combination dialog then sets it. With AddDetail True, a group product adds one
    ''' read-only child row per ProductDetail, recursing so nested groups expand as well, and the
    ''' group's own quantity becomes 1.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, Optional ByVal AddDetail As Boolean = True,
                          Optional ByVal productlist As List(Of Product) = Nothing,
                          Optional ByVal productgrouplist As List(Of ProductDetail) = Nothing,
                          Optional ByVal ProductUnitList As List(Of ProductUnit) = Nothing)
        Dim cellunit As DataGridViewComboBoxCell
        Dim p As Product = Nothing

        If TypeOf obj Is DataRow Then
            p = SQL.ConvertToObject(Of Product)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            p = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            p = CType(obj, Product)
        End If

        If Not p Is Nothing Then
            Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)

            If p.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                row.Cells(QtyColumn.Index).ReadOnly = True
            Else
                row.Cells(QtyColumn.Index).ReadOnly = False
            End If

            ' A group row's ID is locked so the row keeps the product its components were built
            ' from.
            If p.ProductTypeNo = EnumProductType.Group Then
                row.Cells(ProductIDColumn.Index).ReadOnly = True
            End If

            row.Cells(ProductNoColumn.Index).Value = p.ProductNo
            row.Cells(ProductIDColumn.Index).Value = p.ProductID
            row.Cells(ProductIDColumn.Index).Tag = p
            row.Cells(ProductNameColumn.Index).Value = p.ProductName
            ' ParentColumn and ProductDetailColumn are cleared on every fill, so a caller linking
            ' a child must set them after calling UpdateRow, as the group loop below does.
            row.Cells(ParentColumn.Index).Value = Nothing
            row.Cells(ProductDetailColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.NotSet

            If p.Unit Is Nothing Then p.Unit = ""
            ' The unit list starts with the product's own unit at conversion 1, followed by its
            ' ProductUnit records. Base unit PCS plus a BOX record gives the list PCS, BOX with
            ' PCS selected.
            If p.Unit.Trim <> "" Then
                Dim u1 As List(Of ProductUnit) = Nothing
                If ProductUnitList Is Nothing Then
                    u1 = SQL.SelectProductUnitByProductNo(p.ProductNo, "")
                Else
                    u1 = (From p1 In ProductUnitList
                          Where p1.ProductNo = p.ProductNo
                          Select p1).ToList
                End If
                Dim embedproduct As New ProductUnit
                embedproduct.ConvertionValue = 1
                embedproduct.ProductNo = p.ProductNo
                embedproduct.UnitName = p.Unit
                u1.Insert(0, embedproduct)
                cellunit = row.Cells(UnitColumn.Index)
                cellunit.DisplayMember = DbColumns.UnitName
                cellunit.ValueMember = DbColumns.UnitName
                cellunit.DataSource = u1
                cellunit.Value = p.Unit
            Else
                ' A product without a unit gets a read-only cell bound to a one-item list whose
                ' unit name is three spaces, with no value selected.
                Dim cellunit2 As DataGridViewComboBoxCell
                cellunit2 = row.Cells(UnitColumn.Index)
                cellunit2.Value = Nothing
                cellunit2.ReadOnly = True
                Dim u2 As New List(Of ProductUnit)
                Dim embedproduct2 As New ProductUnit
                embedproduct2.ProductNo = p.ProductNo
                embedproduct2.UnitName = Space(3)
                embedproduct2.ConvertionValue = 1
                u2.Add(embedproduct2)
                cellunit2.ValueMember = DbColumns.UnitName
                cellunit2.DisplayMember = DbColumns.UnitName
                cellunit2.DataSource = u2
            End If

            If p.ProductTypeNo = EnumProductType.Group Then
                If AddDetail Then
                    Dim q As List(Of ProductDetail) = Nothing
                    If productgrouplist Is Nothing Then
                        q = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "='" & EscapeSqlText(p.ProductNo) & "'", -1, "")
                    Else
                        q = (From b In productgrouplist
                        Where b.ProductNo = p.ProductNo
                        Select b).ToList
                    End If
                    For Each detail In q
                        Dim d As ProductDetail = detail
                        ' Child rows are appended at the end of the grid, so components of a group
                        ' chosen on a middle row appear after the last existing row.
                        Dim idx As Integer = VDataGridView1.Rows.Add
                        Dim drow As DataGridViewRow = VDataGridView1.Rows(idx)
                        drow.Cells(ProductIDColumn.Index).ReadOnly = True
                        drow.Cells(QtyColumn.Index).ReadOnly = True

                        drow.Cells(UnitColumn.Index).ReadOnly = True
                        If productlist Is Nothing Then
                            UpdateRow(idx, SQL.SelectObject(Of Product)(DbColumns.ProductNo, d.ItemNo, ""), True)
                        Else
                            UpdateRow(idx, (From b In productlist
                            Where p.ProductNo = d.ItemNo
                            Select b).FirstOrDefault, True)
                        End If

                        ' These writes come after UpdateRow because it resets the child's quantity
                        ' read-only state, ParentColumn and ProductDetailColumn. The child starts
                        ' at its per-unit quantity, matching the parent quantity of 1 set after
                        ' the loop.
                        drow.Cells(QtyColumn.Index).Value = d.Qty
                        drow.Cells(QtyColumn.Index).ReadOnly = True
                        drow.Cells(ParentColumn.Index).Value = row
                        drow.Cells(ProductDetailColumn.Index).Value = d
                        drow.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    Next
                    row.Cells(QtyColumn.Index).Value = 1

                End If
            End If


        Else
            Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            row.Cells(ProductNoColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Tag = Nothing
            row.Cells(ProductNameColumn.Index).Value = Nothing
            row.Cells(ParentColumn.Index).Value = Nothing
            row.Cells(ProductDetailColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.NotSet

            cellunit = row.Cells(UnitColumn.Index)
            cellunit.Value = Nothing

            cellunit = row.Cells(UnitColumn.Index)
            cellunit.DisplayMember = Nothing
            cellunit.ValueMember = Nothing
            cellunit.DataSource = Nothing
            cellunit.Value = Nothing
        End If
    End Sub
    Private Sub VDataGridView1_CellBeginEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
        ElseIf e.ColumnIndex = UnitColumn.Index Then
        End If
    End Sub

    ''' <summary>
    ''' Combo editors switch to DropDown with suggestions from their list items, so a unit can be
    ''' typed and completed from the cell's own list.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim dgv As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)
            dgv.DropDownStyle = ComboBoxStyle.DropDown    '############## Part of auto complete style ####
            dgv.AutoCompleteMode = AutoCompleteMode.Suggest
            dgv.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

    ''' <summary>
    ''' Set while a browse-dialog selection is applied, so the CellEndEdit raised by EndEdit does
    ''' not run a second product lookup by ID; CellEndEdit clears it again.
    ''' </summary>
    Private IsTextButtonClicked As Boolean = False

    ''' <summary>
    ''' The button on the ID cell opens the product browse list, groups included. On OK, the chosen
    ''' product fills the row and groups expand.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim brow As New BrowseForm
            brow.BrowseType = BrowseForm.BrowseTypes.AllProductIncludeGroup
            If brow.ShowDialog = Windows.Forms.DialogResult.OK Then
                IsTextButtonClicked = True
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)


                UpdateRow(e.RowIndex, brow.SelectedObject, True)


                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            brow.Dispose()
        ElseIf e.ColumnIndex = SerialNumberColumn.Index Then

        End If
    End Sub
    ''' <summary>
    ''' A row delete asks for confirmation only when ConfirmDeleteRow is on, and answering No
    ''' cancels it. Component rows of a deleted group are not touched here.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(sender As System.Object, e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning = MsgBoxResult.No Then
                e.Cancel = True
            Else

            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Removes every row whose ParentColumn refers to re. The index advances only when a row is
    ''' kept, because Remove shifts the following rows up: with rows G, C1, C2, X, j stays at 1
    ''' while C1 and C2 are removed and then moves on to X.
    ''' </summary>
    Private Sub DeleteChildRow(ByVal re As DataGridViewRow)
        Dim parentrow As DataGridViewRow = re
        Dim j As Integer = 0
        While True
            If j > VDataGridView1.Rows.Count - 1 Then Exit While
            Dim row As DataGridViewRow = VDataGridView1.Rows(j)
            If row Is parentrow Then
                j += 1
            ElseIf row.Cells(ParentColumn.Index).Value Is parentrow Then
                VDataGridView1.Rows.Remove(row)
            Else
                j += 1
            End If
        End While
    End Sub
    ''' <summary>
    ''' Rescales each component row of the row at RowIdx. Each component's quantity is its
    ''' ProductDetail quantity times the parent quantity, so a definition of 2 under a parent
    ''' quantity of 3 gives 6. Components without a ProductDetail keep their value.
    ''' </summary>
    Private Sub UpdateChildRow(ByVal RowIdx As Integer)
        Dim MainRow As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        For Each row As DataGridViewRow In VDataGridView1.Rows

            If row Is MainRow Then Continue For
            If row.Cells(ParentColumn.Index).Value Is MainRow Then

                If Not row.Cells(ProductDetailColumn.Index).Value Is Nothing Then
                    Dim detail As ProductDetail = CType(row.Cells(ProductDetailColumn.Index).Value, ProductDetail)
                    row.Cells(QtyColumn.Index).Value = detail.Qty * CType(MainRow.Cells(QtyColumn.Index).Value, Decimal)
                End If
            End If

        Next
    End Sub
    ''' <summary>
    ''' Typing an ID looks the product up in upper case and refills the row; a lookup that finds
    ''' nothing clears the row through UpdateRow. An empty ID cell only resets the flag. Finishing a
    ''' quantity edit rescales the row's components.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then IsTextButtonClicked = False : Exit Sub
            If Not IsTextButtonClicked Then
                Dim p As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, p, True)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            IsTextButtonClicked = False
        ElseIf e.ColumnIndex = UnitColumn.Index Then
            Exit Sub
        ElseIf e.ColumnIndex = QtyColumn.Index Then
            UpdateChildRow(e.RowIndex)
        End If
    End Sub

    Private Sub FromWarehouseMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FromWarehouseMultiColumnComboBox.SelectedIndexChanged

    End Sub

    Private Sub ToWarehouseMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToWarehouseMultiColumnComboBox.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Clicking the serial cell opens the dialog the row's product needs. Combination products edit
    ''' the row's DataTable in CombinationForms, and the returned Total becomes the quantity. Other
    ''' controlled products edit a serial list in SerialNumberForm with IsIn False.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim p As Product = CType(VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag, Product)
            If Not p Is Nothing Then
                If p.ProductControlTypeNo = EnumProductControlType.Combination Then
                    Dim frm As New CombinationForms
                    frm.Product = p
                    ' Only a DataTable Tag is handed to CombinationForms, and only a non-DataTable
                    ' Tag is handed over as RowSN, so a dialog never receives the other kind of
                    ' tracking data.
                    If Not VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            frm.dt = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If

                    End If
                    If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = frm.dt
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = frm.Total
                    End If
                    frm.Dispose()
                ElseIf p.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                    Dim frm As New SerialNumberForm
                    frm.Product = p
                    frm.IsIn = False
                    If Not VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        If Not TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            frm.RowSN = CType(VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
                        End If
                    End If
                    ' TotalSN is AllRowSN without this row's current serials, matched by ID. On OK
                    ' the row's new selection is added back and replaces AllRowSN, so a row's
                    ' serials are swapped rather than appended a second time. The dialog itself
                    ' receives the full AllRowSN.
                    Dim TotalSN As List(Of ProductSerialNumberInherit) = AllRowSN.ToList
                    If Not frm.RowSN Is Nothing Then
                        TotalSN = (From p1 In TotalSN
                                       Where Not ((From k In frm.RowSN Select k.ProductSerialNumberID).Contains(p1.ProductSerialNumberID))
                                       Select p1).ToList
                    End If
                    frm.AllRowSN = AllRowSN
                    If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = frm.RowSN
                        ' A serial-tracked row's quantity is the summed Qty of its chosen serials:
                        ' three serials of 1 each give 3.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = frm.RowSN.Sum(Function(x) x.Qty)
                        TotalSN.AddRange(frm.RowSN)
                        AllRowSN = TotalSN
                    End If
                    frm.Dispose()
                End If
            End If
        End If
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    ''' <summary>
    ''' Looks up a transfer when the ID box loses focus or Enter is pressed. Outside Edit it only
    ''' sets _State to View, without raising StatusFormChanged, and returns. In Edit an unchanged ID
    ''' does nothing. A changed one is searched in the WarehouseTransferNo column; if found, it
    ''' replaces the edited record and reloads the form, and otherwise the form stays as it is.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.WarehouseTransferID.ToUpper.Trim = TransferNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        Else
            _State = StatusForm.View
            Exit Sub
        End If
        Dim WarehouseTransferobjects As WarehouseTransfer = SQL.SelectObject(Of WarehouseTransfer)(DbColumns.WarehouseTransferNo, TransferNoMultiTypeTextBox.Text, "")
        If Not WarehouseTransferobjects Is Nothing Then
            Status = StatusForm.Edit
            _EditedObject = WarehouseTransferobjects
            LoadData(WarehouseTransferobjects)
        Else
        End If

    End Sub
    Private Sub TransferNoMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TransferNoMultiTypeTextBox.KeyPress
        ' Enter (character 13) triggers the same lookup as leaving the box.
        If e.KeyChar = Chr(13) Then
            FindData()
        End If

    End Sub

    Private Sub TransferNoMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles TransferNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    ''' <summary>
    ''' Adds a product by the ID or barcode typed in the barcode box. Single quotes are stripped
    ''' rather than escaped before the text goes into the filter, and only the first matching row is
    ''' used; a blank or unmatched code adds nothing. The box is then cleared and refocused for the
    ''' next entry.
    ''' </summary>
    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        If BarcodeMultiTypeTextBox.Text.Trim = "" Then
            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
            Exit Sub
        End If
        Dim productcode As String = BarcodeMultiTypeTextBox.Text.Trim.Replace("'", "")
        Dim qhcode As String = DbTable.Product & "." & DbColumns.ProductID & "='" & productcode & "' OR " & DbTable.Product & "." & DbColumns.BarcodeNo & "='" & productcode & "'"

        qhcode = SQL.ProductInQuery(qhcode)
        Dim dt As DataTable = SQL.SelectProduct(EnumProductType.All, False, qhcode, Nothing, Nothing, False)
        If dt.Rows.Count > 0 Then
            Dim idx As Integer = VDataGridView1.Rows.Add
            UpdateRow(idx, dt.Rows(0), True)
        End If
        BarcodeMultiTypeTextBox.Text = ""
        BarcodeMultiTypeTextBox.Focus()
    End Sub

    Private Sub VDataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles VDataGridView1.DataError
        e.Cancel = True
    End Sub

    Private Sub VDataGridView1_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles VDataGridView1.UserDeletedRow

    End Sub
    ''' <summary>
    ''' Serials chosen on all rows together; LoadDetail fills it and each serial dialog replaces it.
    ''' ClearField and LoadData do not reset it.
    ''' </summary>
    Private AllRowSN As New List(Of ProductSerialNumberInherit)
    Private Sub TransferNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles TransferNoMultiTypeTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' Pastes lines copied from a spreadsheet, each one Tab-separated as ID, name, quantity, unit.
    ''' Splitting on CR and LF separately turns a CRLF line end into an empty entry, which is
    ''' skipped, and unknown IDs are skipped too. Rows are filled through UpdateRow, so groups
    ''' expand; the name column is then refilled from the product, and the quantity text is stored
    ''' as it is.
    ''' </summary>
    Private Sub GetClipboardButton_Click(sender As Object, e As EventArgs) Handles GetClipboardButton.Click
        Dim delimiter As Char() = New Char(1) {ControlChars.Cr, ControlChars.Lf}
        Dim str As String() = Clipboard.GetText.Split(delimiter)
        For i As Integer = 0 To str.Length - 1
            If str(i).Trim = "" Then
                Continue For
            End If
            Dim rowcolumn As String() = str(i).Split(New Char() {ControlChars.Tab})
            Dim p As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, rowcolumn(0).ToUpper, "")
            If p Is Nothing Then Continue For
            Dim idx As Integer = VDataGridView1.Rows.Add
            Dim row As DataGridViewRow = VDataGridView1.Rows(idx)
            row.Cells(ProductIDColumn.Index).Value = rowcolumn(0)
            UpdateRow(idx, p)
            ' Each later column is applied only if present, and Continue For stops at the first
            ' missing one. A line of ID, name and 5 therefore sets the quantity but keeps the
            ' product's base unit.
            If rowcolumn.Length > 1 Then
                row.Cells(ProductNameColumn.Index).Value = p.ProductName
            Else
                Continue For
            End If
            If rowcolumn.Length > 2 Then
                row.Cells(QtyColumn.Index).Value = rowcolumn(2)
            Else
                Continue For
            End If
            If rowcolumn.Length > 3 Then
                Dim celunit As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
                ' The list is the one UpdateRow bound to the cell, and the match ignores case. A
                ' unit not in it is inserted at the front with conversion 1 and selected.
                Dim list As List(Of ProductUnit) = celunit.DataSource
                Dim q = (From p1 In list
                         Where p1.UnitName.ToUpper = rowcolumn(3).ToUpper
                         Select p1)
                If q.Count = 0 Then
                    Dim embedproduct As New ProductUnit
                    embedproduct.ProductNo = p.ProductNo
                    embedproduct.UnitName = rowcolumn(3)
                    embedproduct.ConvertionValue = 1
                    list.Insert(0, embedproduct)
                    celunit.Value = embedproduct.UnitName
                    celunit.DataSource = list
                Else
                    celunit.Value = q(0).UnitName
                    celunit.DataSource = list
                End If
            Else
                Continue For
            End If
            rowcolumn = Nothing
        Next
        str = Nothing
    End Sub
End Class
