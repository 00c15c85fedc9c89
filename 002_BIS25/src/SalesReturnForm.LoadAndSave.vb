' Shows a stored sales return, or a logged snapshot of one, in the header controls and line grid,
' and turns the edited grid back into return objects for saving. Loading runs LoadData or
' LoadLogData, then LoadHeader, then LoadDetails, which calls LoadDetail once per line so that
' each top-level line is followed by its child lines. Saving runs Save, which calls
' ConvertRowToObject first for rows without a parent and then for child rows, and then hands the
' objects to the stored-procedure calls. The loaders and Save share the form fields AllRowSN,
' _SelectedPI, _SelectedRI, _State, _EditedObject and _HasSaved. An edited return is deleted and
' then saved again, never updated in place.
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP

Partial Public Class SalesReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property EditedUserLog As ZENTAVIO.UserLog

    ''' <summary>
    ''' Paints the action buttons, split buttons and context menu items in the main form's theme
    ''' colour. Form opacity comes from the transparency setting read as a percent, so a setting of
    ''' 80 gives an Opacity of 0.8.
    ''' </summary>
    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseSupplierButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        InsertClipboardButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
        DefaultToolStripMenuItem.BackColor = MainForm.ThemeColor
        TampilkanBeratToolStripMenuItem.BackColor = MainForm.ThemeColor
        TampilkanDimensiToolStripMenuItem.BackColor = MainForm.ThemeColor
        TampilkanBeratDanDimensiToolStripMenuItem.BackColor = MainForm.ThemeColor
        ContextMenuStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' StatusFormChanged is raised only when the value really changes, and it is raised before
    ''' _State is assigned. Handlers therefore still read the old state from _State, while the event
    ''' argument carries the new one.
    ''' </summary>
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            If value <> _State Then RaiseEvent StatusFormChanged(Me, value)
            _State = value
        End Set
    End Property
    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing as soon as the form has closed releases its controls, so this instance cannot
        ' be shown again after closing.
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The return list is refreshed when the form closes with an OK result, or when returns were
        ' saved earlier through save-and-continue, even if the form is then closed with Tutup.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshSalesReturn()
        End If

    End Sub

    Private Sub SalesReturnForm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub
    ''' <summary>
    ''' Auto-implemented, so its backing field is _EditedObject. Save reads the return number from
    ''' it, replaces it with a clone of the database copy, and sets it to Nothing after
    ''' save-and-continue.
    ''' </summary>
    Public Property EditedObject As ZENTAVIO.SalesReturn
    ''' <summary>
    ''' Prepares the form for a new entry: a freshly generated ID, no customer or AR account, rate
    ''' 1, the current time, zeroed totals, and a grid with one empty row. The realize account,
    ''' sales discount, branch, discount and validate controls keep their values.
    ''' </summary>
    Private Sub ClearField()
        ' The generated ID is only a proposal. Save checks it against the table again, so an ID
        ' taken by another entry between clearing and saving is caught there.
        Me.AdjustmentNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SalesReturn, DbColumns.SalesReturnID, PrimaryColumns.StrSalesReturnNo)
        Me.SupplierMultiColumnComboBox.SelectedIndex = -1
        Me.RateMultiTypeTextBox.Text = "1"
        Me.TransferDateTimePicker.Value = Now()
        Me.APAccountMultiColumnComboBox.SelectedIndex = -1
        Me.DescriptionMultiTypeTextBox.Text = ""
        Me.IsTaxableCheckBox.Checked = False
        Me.SubTotalMultiTypeTextBox.Text = "0"
        Me.TaxMultiTypeTextBox.Text = "0"
        Me.TaxValueMultiTypeTextBox.Text = "0"
        Me.GrandTotalMultiTypeTextBox.Text = "0"

        Me.VDataGridView1.Rows.Clear()
        Me.VDataGridView1.Rows.Add()
        Me.AdjustmentNoMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Appends one grid row for a stored return line. The product comes from productlist when one
    ''' is given, or from a database query by product number otherwise; LoadDetails passes Nothing
    ''' for all three lists. UpdateRow fills the product columns first, the stored values are then
    ''' written over them, and links to the invoice and delivery order are restored. The row is then
    ''' recalculated and the stored line kept in row.Tag. Serial numbers or combination rows end up
    ''' in the serial number cell's Tag, in the same shapes ConvertRowToObject reads back.
    ''' </summary>
    Private Function LoadDetail(ByVal sd As ZENTAVIO.SalesReturnDetail, ByVal dtcomb As DataTable, ByVal snlist As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit), ByVal IsParent As Boolean, ByVal productlist As List(Of ZENTAVIO.Product), ByVal productdet As List(Of ZENTAVIO.ProductDetail), ByVal productunit As List(Of ZENTAVIO.ProductUnit)) As DataGridViewRow
        Dim idrow As Integer = Me.VDataGridView1.Rows.Add()
        Dim row As DataGridViewRow = Me.VDataGridView1.Rows(idrow)

        'Load Product Detail
        Dim SelectedProduct As ZENTAVIO.Product = Nothing
        If productlist Is Nothing Then
            SelectedProduct = SQL.SelectObject(Of ZENTAVIO.Product)(DbColumns.ProductNo, sd.ProductNo, "")
        Else
            SelectedProduct = (From x In productlist Where x.ProductNo = sd.ProductNo Select x).FirstOrDefault
        End If

        ' Only child rows (IsParent False) with a known product go through SetRowVisibility.
        If Not IsParent AndAlso Not SelectedProduct Is Nothing Then
            SetRowVisibility(SelectedProduct, row)
        End If
        ' UpdateRow runs before the cells below are written, so the stored line's name, unit,
        ' price and other values replace whatever it put there.
        UpdateRow(idrow, SelectedProduct, productlist, productdet, productunit, False)
        row.Cells(Me.ProductNameColumn.Index).Value = sd.ProductName
        row.Cells(Me.DetailNoColumn.Index).Value = sd.SalesReturnDetailNo
        row.Cells(Me.WarehouseColumn.Index).Value = sd.WarehouseNo
        row.Cells(Me.QtyColumn.Index).Value = sd.Qty
        row.Cells(Me.UnitColumn.Index).Value = sd.UnitName
        row.Cells(Me.PriceColumn.Index).Value = sd.Price
        row.Cells(Me.SubTotalColumn.Index).Value = sd.Total
        row.Cells(Me.IsTaxableColumn.Index).Value = sd.IsTaxable
        row.Cells(Me.DiscountColumn.Index).Value = sd.Discount
        row.Cells(Me.DiscountValueColumn.Index).Value = sd.DiscountValue
        row.Cells(Me.IsClosedColumn.Index).Value = sd.IsClosed
        row.Cells(Me.WeightColumn.Index).Value = sd.Weight
        row.Cells(Me.LengthColumn.Index).Value = sd.Length
        row.Cells(Me.WidthColumn.Index).Value = sd.Width
        row.Cells(Me.HeightColumn.Index).Value = sd.Height

        ' In VB, comparing a String with = Nothing is true for both Nothing and "", so an empty
        ' description takes this branch. A non-blank one shows the marker "Note" and keeps the
        ' full text in the cell's Tag, which is what ConvertRowToObject saves. Whitespace-only
        ' text reaches the last branch and is dropped.
        If sd.Description = Nothing Then
            row.Cells(Me.DescriptionColumn.Index).Value = ""
        ElseIf Not sd.Description.Trim = "" Then
            row.Cells(Me.DescriptionColumn.Index).Value = "Note"
            row.Cells(Me.DescriptionColumn.Index).Tag = sd.Description
        Else
            row.Cells(Me.DescriptionColumn.Index).Value = ""
        End If

        'Load PI Number
        If Not sd.SalesNo Is Nothing Then
            row.Cells(Me.PurchaseNoColumn.Index).Value = sd.SalesNo
            row.Cells(Me.PurchaseDetailNoColumn.Index).Value = sd.SalesDetailNo
            ' _SelectedPI holds each distinct invoice number once, however many lines come from
            ' that invoice.
            Dim SelPI = (From x In _SelectedPI Where x = sd.SalesNo Select x)
            If SelPI.Count = 0 Then
                _SelectedPI.Add(sd.SalesNo)
            End If
            ' One query is made per linked line. IDColumn receives the invoice's ID, which the
            ' delivery order's ID below overwrites when a line has both links.
            Dim objsales As ZENTAVIO.Sales = SQL.SelectObject(Of ZENTAVIO.Sales)(DbColumns.SalesNo, sd.SalesNo, "")
            If Not objsales Is Nothing Then
                row.Cells(Me.IDColumn.Index).Value = objsales.SalesID
            End If

        End If

        'Load RI Number
        If Not sd.DeliveryOrderNo Is Nothing Then
            ' A line that came from a delivery order gets read-only price and warehouse cells, so
            ' the user cannot change them on this form.
            row.Cells(Me.PriceColumn.Index).ReadOnly = True
            row.Cells(Me.RINoColumn.Index).Value = sd.DeliveryOrderNo
            row.Cells(Me.RIDetailNoColumn.Index).Value = sd.DeliveryOrderDetailNo
            row.Cells(Me.WarehouseColumn.Index).ReadOnly = True
            Dim SelRI = (From x In _SelectedRI Where x = sd.DeliveryOrderNo Select x)
            If SelRI.Count = 0 Then
                _SelectedRI.Add(sd.DeliveryOrderNo)
            End If
            Dim objri As ZENTAVIO.DeliveryOrder = SQL.SelectObject(Of ZENTAVIO.DeliveryOrder)(DbColumns.DeliveryOrderNo, sd.DeliveryOrderNo, "")
            If Not objri Is Nothing Then
                row.Cells(Me.IDColumn.Index).Value = objri.DeliveryOrderID
            End If
        End If

        'Calculate Row
        CalculateRow(idrow)


        row.Tag = sd

        'serial number
        If Not SelectedProduct Is Nothing AndAlso (SelectedProduct.ProductControlTypeNo = EnumProductControlType.ExpControl Or SelectedProduct.ProductControlTypeNo = EnumProductControlType.SNControl) Then
            ' Serial numbers belong to this line when their DetailNo equals the line's detail
            ' number. The filtered list goes into the serial number cell's Tag.
            Dim snl = (From x As ZENTAVIO.AlriVio.ProductSerialNumberInherit In snlist Where x.DetailNo = sd.SalesReturnDetailNo Select x).ToList
            row.Cells(SerialNumberColumn.Index).Tag = snl

            'Save All Serial Number
            If Not snl Is Nothing Then
                ' AllRowSN gathers the serial numbers of every loaded row. LoadDetails clears it
                ' first, so it holds only the current return's numbers.
                AllRowSN.AddRange(snl)
            End If

        ElseIf Not SelectedProduct Is Nothing AndAlso SelectedProduct.ProductControlTypeNo = EnumProductControlType.Combination Then
            ' CopyToDataTable throws on an empty set of rows, so it is called only when at least
            ' one combination row matches this line's detail number.
            Dim drs() As DataRow = dtcomb.Select(DbColumns.SalesReturnDetailNo & "='" & sd.SalesReturnDetailNo & "'")
            If drs.Length > 0 Then
                row.Cells(SerialNumberColumn.Index).Tag = drs.CopyToDataTable
            End If
            drs = Nothing
        End If
        Return row
    End Function


    ''' <summary>
    ''' Shows a saved sales return. Save and Next follow the update right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As SalesReturn)
        ' Without the update right, both Save and Next are disabled, and the loaded return is
        ' view-only.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.SalesReturn, ObjectTypes.Form)
        NextButton.Enabled = SaveButton.Enabled
        LoadHeader(obj)
        Dim srNo As String = obj.SalesReturnNo
        Dim details As List(Of SalesReturnDetail) = SQL.SelectTable(Of SalesReturnDetail)(DbColumns.SalesReturnNo & "={0}", New Object() {srNo})
        ' The combination rows and the serial numbers are read for the whole return at once.
        ' LoadDetail then filters both by each line's detail number.
        Dim dtcomb As DataTable = SQL.SelectInherit(EnumSelectInheritType.SalesReturnDetailCombinationView, " WHERE " & DbColumns.SalesReturnNo & "=@No", New List(Of System.Data.Common.DbParameter) From {New System.Data.SqlClient.SqlParameter("@No", srNo)}, False)
        LoadDetails(obj, details, dtcomb, SQL.SelectSerialNumberBySRNo(obj.SalesReturnNo))
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot. Nothing is shown if it holds no SalesReturn.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' A snapshot is a flat list of mixed objects. Only its first SalesReturn is used, and an
        ' empty list or one without a SalesReturn leaves the form untouched.
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As SalesReturn = Allobj.OfType(Of SalesReturn).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        LoadHeader(obj)
        ' The table gets the same column names that LoadDetail filters on and ConvertRowToObject
        ' reads, so logged combinations take the same path as rows from the database. Columns
        ' added without a type hold strings.
        Dim dtcomb As New DataTable
        dtcomb.Columns.Add(DbColumns.SalesReturnDetailNo)
        dtcomb.Columns.Add(DbColumns.SalesReturnNo)
        dtcomb.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
        dtcomb.Columns.Add(DbColumns.Qty, GetType(Decimal))
        For Each c In Allobj.OfType(Of SalesReturnDetailCombination)()
            dtcomb.Rows.Add(c.SalesReturnDetailNo, c.SalesReturnNo, c.CombinationNo, c.Qty)
        Next
        ' The snapshot's serial rows become the inherit objects LoadDetail reads, matched by detail.
        Dim snlist As List(Of ProductSerialNumberInherit) = (From p In Allobj.OfType(Of SalesReturnSN)()
                                                             Select New ProductSerialNumberInherit With {.DetailNo = p.SalesReturnDetailNo,
                                                                                                        .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                                                        .RefNo = p.SalesReturnNo,
                                                                                                        .Qty = p.Qty}).ToList
        LoadDetails(obj, Allobj.OfType(Of SalesReturnDetail).ToList, dtcomb, snlist)
    End Sub

    Private Sub LoadHeader(ByVal obj As SalesReturn)
        InfoLabel.Visible = True
        ' vbCr puts the edited stamp on a second line under the created stamp.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        ' The customer goes first: choosing it sets the accounts and tax, which the stored return
        ' then replaces.
        IsTaxableCheckBox.Checked = obj.IsTaxable
        SupplierMultiColumnComboBox.SelectedValue = obj.CustomerNo
        ' The textbox shows SalesReturnID, the editable number. SalesReturnNo, the key the detail
        ' numbers are built from, is not shown.
        AdjustmentNoMultiTypeTextBox.Text = obj.SalesReturnID
        TransferDateTimePicker.Value = obj.SalesReturnDate
        APAccountMultiColumnComboBox.SelectedValue = obj.ARAccountNo
        RealizeAccountMultiColumnComboBox.SelectedValue = obj.RealizeAccountNo
        SalesDiscountMultiColumnComboBox.SelectedValue = obj.SalesTermDiscountNo
        RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString(DecimalFormat)
        DescriptionMultiTypeTextBox.Text = obj.Description
        ' With no stored branch, the branch combo keeps whatever it already had selected.
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value
        ValidateCheckBox.Checked = obj.HasValidate
    End Sub

    ''' <summary>
    ''' Top-level lines are loaded each with its components straight beneath it, then the stored
    ''' totals are shown and recalculated.
    ''' </summary>
    Private Sub LoadDetails(ByVal obj As SalesReturn, ByVal details As List(Of SalesReturnDetail), ByVal dtcomb As DataTable, ByVal snlist As List(Of ProductSerialNumberInherit))
        ' The grid and the three shared lists are cleared first, so reloading does not append to
        ' an earlier return's rows or numbers.
        VDataGridView1.Rows.Clear()
        AllRowSN.Clear()
        _SelectedPI.Clear()
        _SelectedRI.Clear()
        ' LoadDetail runs a LINQ query over snlist for serial-controlled products, and that query
        ' would throw on Nothing, so an empty list takes its place.
        If snlist Is Nothing Then snlist = New List(Of ProductSerialNumberInherit)
        ' Only top-level lines are walked here; each parent's children are loaded right after it.
        ' The grid order is therefore parent, its children, next parent. A child whose parent
        ' number matches no top-level line gets no row.
        For Each sd In details.Where(Function(d) d.ParentSalesReturnDetailNo Is Nothing)
            Dim parentdetail As SalesReturnDetail = sd
            Dim Parent As DataGridViewRow = LoadDetail(sd, dtcomb, snlist, True, Nothing, Nothing, Nothing)
            ' The parent product's component list is read once per parent. It is passed with the
            ' parent row to SetReadonly for each child row.
            Dim pd As List(Of ProductDetail) = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "={0}", New Object() {sd.ProductNo})
            For Each child In details.Where(Function(d) d.ParentSalesReturnDetailNo = parentdetail.SalesReturnDetailNo)
                SetReadonly(LoadDetail(child, dtcomb, snlist, False, Nothing, Nothing, Nothing), Parent, pd)
            Next
        Next
        ' Discount and tax percent are written after all rows exist, and CalculateTotal then
        ' rebuilds the totals from the grid. The percent is shown only for a taxable return that
        ' stored one.
        DiscountMultiTypeTextBox.Text = obj.Discount
        If obj.IsTaxable AndAlso obj.PercentageTax IsNot Nothing Then TaxMultiTypeTextBox.Text = obj.PercentageTax.Value.ToString(DecimalFormat)
        CalculateTotal()
    End Sub

    ''' <summary>
    ''' Checks and saves the return. A new one takes a fresh number; an edited one is deleted and
    ''' saved again in one posting. IsNext offers a new entry afterwards, IsPrint prints the saved
    ''' return.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Ending and committing the current edit puts a value still being typed into its cell
        ' before the rows are read.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' In View or None state nothing is saved. The header checks then run in order (ID,
        ' customer, AR account), and the first failure focuses its control and stops.
        If _State = StatusForm.View OrElse _State = StatusForm.None Then Exit Sub
        If AdjustmentNoMultiTypeTextBox.Text.Trim = "" Then
            ShowSalesReturnNoWarning()
            AdjustmentNoMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowCustomerWarning()
            SupplierMultiColumnComboBox.Focus()
            Exit Sub
        End If
        If APAccountMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowARAccountNoWarning()
            APAccountMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim NewSR As New SalesReturn
        If _State = StatusForm.Add Then
            ' On a duplicate ID the user may take a newly generated one, and saving goes on with
            ' it. Otherwise the save stops. The internal SalesReturnNo is generated separately
            ' from the ID.
            If SQL.CheckCode(DbTable.SalesReturn, DbColumns.SalesReturnID, AdjustmentNoMultiTypeTextBox.Text) Then
                If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    AdjustmentNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SalesReturn, DbColumns.SalesReturnID, PrimaryColumns.StrSalesReturnNo)
                Else
                    AdjustmentNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            NewSR.SalesReturnNo = SQL.GenerateNo(DbTable.SalesReturn, DbColumns.SalesReturnNo, PrimaryColumns.StrSalesReturnNo, 10)
            NewSR.CreatedBy = SQL.LoginUser.UserName
            NewSR.CreatedOn = Now
        Else
            ' The return is reread from the database before editing. If it no longer exists, the
            ' user may store it again as a new return under its old internal number. Status turns
            ' to Add, so the Add branch of the save further down runs.
            Dim curobj As SalesReturn = SQL.SelectObject(Of SalesReturn)(DbColumns.SalesReturnNo, _EditedObject.SalesReturnNo, "")
            If curobj Is Nothing Then
                If ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                NewSR.SalesReturnNo = _EditedObject.SalesReturnNo
                NewSR.CreatedBy = SQL.LoginUser.UserName
                NewSR.CreatedOn = Now
            Else
                ' NewSR is the freshly read object, edited in place, while _EditedObject becomes a
                ' clone holding the values before the edit. That clone is what
                ' DeleteSalesReturnWithSP receives.
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(curobj), SalesReturn)
                NewSR = curobj
            End If
            ' The ID is checked only if it changed, and case is ignored, so "sr-01" against a
            ' stored "SR-01" counts as unchanged and is not checked.
            If _EditedObject.SalesReturnID.ToUpper <> AdjustmentNoMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.SalesReturn, DbColumns.SalesReturnID, AdjustmentNoMultiTypeTextBox.Text) Then
                ShowIDHasBeenUsed()
                AdjustmentNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        NewSR.SalesReturnID = AdjustmentNoMultiTypeTextBox.Text
        NewSR.SalesReturnDate = TransferDateTimePicker.Value
        NewSR.CustomerNo = SupplierMultiColumnComboBox.SelectedValue.ToString
        NewSR.ARAccountNo = APAccountMultiColumnComboBox.SelectedValue.ToString
        NewSR.RealizeAccountNo = If(RealizeAccountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, RealizeAccountMultiColumnComboBox.SelectedValue.ToString)
        NewSR.SalesTermDiscountNo = If(SalesDiscountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, SalesDiscountMultiColumnComboBox.SelectedValue.ToString)
        ' A rate that converts to 0 is stored as 1.
        NewSR.CurrencyConvertion = If(RateMultiTypeTextBox.TextToDecimal = 0, 1, RateMultiTypeTextBox.TextToDecimal)
        NewSR.Description = DescriptionMultiTypeTextBox.Text
        ' With no branch selected, an edited return keeps the branch already on the object read
        ' from the database.
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then NewSR.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        NewSR.SubTotal = SubTotalMultiTypeTextBox.TextToDecimal
        NewSR.Discount = DiscountMultiTypeTextBox.Text
        NewSR.DiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal
        NewSR.IsTaxable = IsTaxableCheckBox.Checked
        ' The tax is the customer's; a customer without one makes the return untaxed.
        NewSR.TaxNo = If(NewSR.IsTaxable, DirectCast(SupplierMultiColumnComboBox.SelectedItem, Customer).TaxNo, Nothing)
        ' Percent and tax value are stored only with a tax number. Otherwise both are cleared,
        ' even when the checkbox is ticked and the textboxes show amounts.
        If NewSR.TaxNo.HasValue Then
            NewSR.PercentageTax = TaxMultiTypeTextBox.TextToDecimal
            NewSR.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
        Else
            NewSR.IsTaxable = False
            NewSR.PercentageTax = Nothing
            NewSR.TaxValue = Nothing
        End If
        NewSR.TotalReturn = GrandTotalMultiTypeTextBox.TextToDecimal
        ' The validator and time are restamped only when the visible checkbox differs from the
        ' stored flag. Saving again with the box unchanged keeps the first stamp.
        If ValidateCheckBox.Visible AndAlso ValidateCheckBox.Checked <> NewSR.HasValidate Then
            NewSR.HasValidate = ValidateCheckBox.Checked
            NewSR.ValidateBy = SQL.LoginUser.UserName
            NewSR.ValidateOn = Now
        End If
        NewSR.UpdateBy = SQL.LoginUser.UserName
        NewSR.UpdateOn = Now

        ' Parents are numbered first so their children can read the parent's detail number.
        Dim details As New List(Of SalesReturnDetail)
        Dim AllSN As New List(Of ProductSerialNumberInherit)
        Dim AllComb As New List(Of SalesReturnDetailCombination)
        ' i is passed ByRef, so numbering runs on across both calls. With two parents and one
        ' child, the parents get -0001 and -0002 and the child gets -0003.
        Dim i As Integer = 0
        Dim rows As List(Of DataGridViewRow) = VDataGridView1.Rows.Cast(Of DataGridViewRow).ToList
        If Not ConvertRowToObject(rows.Where(Function(r) r.Cells(ParentColumn.Index).Value Is Nothing), NewSR, details, i, AllSN, AllComb) Then Exit Sub
        If Not ConvertRowToObject(rows.Where(Function(r) r.Cells(ParentColumn.Index).Value IsNot Nothing), NewSR, details, i, AllSN, AllComb) Then Exit Sub
        ' Empty or skipped rows produce no line, so a grid without any product is refused.
        If details.Count = 0 Then
            ShowSalesDetailWarning()
            Exit Sub
        End If

        Dim refs As New List(Of RefProcess)
        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' If the delete fails, the save is never tried and result stays False, so the save-failed
        ' message appears. The delete and the save share refs and oldxml.
        If _State = StatusForm.Add Then
            result = SQL.SaveSalesReturnWithSP(NewSR, details, AllSN, AllComb, refs, oldxml, True)
        ElseIf SQL.DeleteSalesReturnWithSP(_EditedObject, details, refs, oldxml, False) Then
            result = SQL.SaveSalesReturnWithSP(NewSR, details, AllSN, AllComb, refs, oldxml, False)
        End If
        If Not result Then
            ShowSaveFailed()
            Exit Sub
        End If
        ' Printing happens only after a successful save, using the new internal number.
        If IsPrint Then Print(False, NewSR.SalesReturnNo)
        If IsNext AndAlso ShowSaveAndContinue() = MsgBoxResult.Yes Then
            ' _HasSaved makes FormClosing refresh the return list later, even if the form is
            ' closed without OK. Clearing _EditedObject and switching to Add turns the next save
            ' into a new return.
            _HasSaved = True
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
        Else
            ' Closing with OK triggers the refresh in FormClosing, and FormClosed then disposes
            ' the form.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Turns grid rows into return lines, numbered on from i. A child line points at its parent's
    ''' number, written back to the parent row when that was converted. Lines from an invoice or a
    ''' delivery order keep their link.
    ''' </summary>
    Private Function ConvertRowToObject(ByVal rows As IEnumerable(Of DataGridViewRow), ByVal NewSR As SalesReturn, ByVal details As List(Of SalesReturnDetail), ByRef i As Integer,
                                        ByVal AllSN As List(Of ProductSerialNumberInherit), ByVal AllComb As List(Of SalesReturnDetailCombination)) As Boolean
        For Each row In rows
            ' The grid's new-entry row and rows without a product are skipped silently. A missing
            ' or non-positive qty stops the whole conversion and returns False.
            If row.IsNewRow OrElse row.Cells(ProductNoColumn.Index).Value Is Nothing Then Continue For
            If row.Cells(QtyColumn.Index).Value Is Nothing OrElse row.Cells(QtyColumn.Index).Value.ToString = "" Then
                ShowQtyWarning()
                Return False
            End If
            If CDec(row.Cells(QtyColumn.Index).Value) <= 0 Then
                ShowQtyNegativeWarning()
                Return False
            End If
            ' The product object lives in the ProductID cell's Tag. When that Tag is Nothing, the
            ' warehouse, serial and combination checks are all skipped.
            Dim p As Product = row.Cells(ProductIDColumn.Index).Tag
            If p IsNot Nothing AndAlso p.ProductTypeNo = EnumProductType.Inventory AndAlso row.Cells(WarehouseColumn.Index).Value Is Nothing Then
                ShowSelectWarehouseWarning()
                Return False
            End If
            Dim d As New SalesReturnDetail
            i += 1
            ' The detail number is the return number, a dash and i padded to four digits. With i =
            ' 12 it ends in -0012.
            d.SalesReturnDetailNo = NewSR.SalesReturnNo & "-" & i.ToString("0000")
            ' The number is written back to the row because a child row's Parent cell holds the
            ' parent's row object. Since parents are converted first, the child reads the parent's
            ' new number from that row.
            row.Cells(DetailNoColumn.Index).Value = d.SalesReturnDetailNo
            d.SalesReturnNo = NewSR.SalesReturnNo
            If row.Cells(ParentColumn.Index).Value IsNot Nothing Then
                d.ParentSalesReturnDetailNo = CType(row.Cells(ParentColumn.Index).Value, DataGridViewRow).Cells(DetailNoColumn.Index).Value
            End If
            d.ProductNo = row.Cells(ProductNoColumn.Index).Value.ToString
            d.ProductName = If(row.Cells(ProductNameColumn.Index).Value, "").ToString
            d.Qty = CDec(row.Cells(QtyColumn.Index).Value)
            d.UnitName = If(row.Cells(UnitColumn.Index).Value, "").ToString
            ' CellDecimal gives a nullable value. Price, discount value and total fall back to 0,
            ' while weight and dimensions below stay Nothing when empty.
            d.Price = CellDecimal(row.Cells(PriceColumn.Index).Value).GetValueOrDefault
            d.Discount = If(row.Cells(DiscountColumn.Index).Value, "").ToString
            d.DiscountValue = CellDecimal(row.Cells(DiscountValueColumn.Index).Value).GetValueOrDefault
            d.Total = CellDecimal(row.Cells(SubTotalColumn.Index).Value).GetValueOrDefault
            ' A line is taxable only when both the header checkbox and the row's flag are ticked.
            d.IsTaxable = IsTaxableCheckBox.Checked AndAlso CBool(If(row.Cells(IsTaxableColumn.Index).Value, False))
            d.IsClosed = CBool(If(row.Cells(IsClosedColumn.Index).Value, False))
            d.WarehouseNo = If(row.Cells(WarehouseColumn.Index).Value Is Nothing, Nothing, row.Cells(WarehouseColumn.Index).Value.ToString)
            d.Weight = CellDecimal(row.Cells(WeightColumn.Index).Value)
            d.Length = CellDecimal(row.Cells(LengthColumn.Index).Value)
            d.Width = CellDecimal(row.Cells(WidthColumn.Index).Value)
            d.Height = CellDecimal(row.Cells(HeightColumn.Index).Value)
            ' The description is taken from the Tag, because the cell itself shows only the "Note"
            ' marker. A row without a Tag saves "".
            d.Description = If(row.Cells(DescriptionColumn.Index).Tag, "").ToString
            If row.Cells(PurchaseNoColumn.Index).Value IsNot Nothing AndAlso row.Cells(PurchaseNoColumn.Index).Value.ToString.Trim <> "" Then
                d.SalesNo = row.Cells(PurchaseNoColumn.Index).Value.ToString
                d.SalesDetailNo = row.Cells(PurchaseDetailNoColumn.Index).Value.ToString
            End If
            If row.Cells(RINoColumn.Index).Value IsNot Nothing AndAlso row.Cells(RINoColumn.Index).Value.ToString.Trim <> "" Then
                d.DeliveryOrderNo = row.Cells(RINoColumn.Index).Value.ToString
                d.DeliveryOrderDetailNo = row.Cells(RIDetailNoColumn.Index).Value.ToString
            End If

            Dim tag As Object = row.Cells(SerialNumberColumn.Index).Tag
            If p IsNot Nothing AndAlso (p.ProductControlTypeNo = EnumProductControlType.SNControl Or p.ProductControlTypeNo = EnumProductControlType.ExpControl) Then
                ' A serial- or expiry-controlled line needs a non-empty serial list. Each entry is
                ' copied with the new detail number and return number, so the serials follow the
                ' renumbered line.
                If Not TypeOf tag Is List(Of ProductSerialNumberInherit) OrElse CType(tag, List(Of ProductSerialNumberInherit)).Count = 0 Then
                    ShowSNCantNullWarning()
                    Return False
                End If
                For Each s In CType(tag, List(Of ProductSerialNumberInherit))
                    AllSN.Add(New ProductSerialNumberInherit With {.DetailNo = d.SalesReturnDetailNo, .ProductNo = s.ProductNo, .ExpiredDate = s.ExpiredDate,
                                                                   .ProductSerialNumberID = s.ProductSerialNumberID, .ProductSerialNumberNo = s.ProductSerialNumberNo,
                                                                   .Qty = s.Qty, .RefNo = NewSR.SalesReturnNo})
                Next
            ElseIf p IsNot Nothing AndAlso p.ProductControlTypeNo = EnumProductControlType.Combination Then
                ' A combination line needs a DataTable in its Tag, although an empty table passes.
                ' CombinationNo and Qty are read from each row by column name.
                If Not TypeOf tag Is DataTable Then
                    ShowCombinationCantNullWarning()
                    Return False
                End If
                AllComb.AddRange(From r In CType(tag, DataTable).AsEnumerable
                                 Select New SalesReturnDetailCombination With {.SalesReturnDetailNo = d.SalesReturnDetailNo, .SalesReturnNo = d.SalesReturnNo,
                                                                               .CombinationNo = r.Item(DbColumns.CombinationNo), .Qty = r.Item(DbColumns.Qty)})
            End If
            ' A line is added only after all its checks have passed.
            details.Add(d)
        Next
        ' Reaching this point means every row either passed or was skipped as empty.
        Return True
    End Function
End Class
