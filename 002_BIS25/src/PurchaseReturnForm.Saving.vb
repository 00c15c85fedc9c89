' Validates the purchase return screen, turns it into a header record plus detail, serial-number
' and combination lists, and writes them to the database; it also loads a stored or logged return
' back onto the screen. Save reads header controls and grid rows. For a new return it saves once;
' for an edit it first deletes the stored return and saves again only if that delete succeeds.
' UpdateRow fills one grid row from a product and keeps the Product object in the product ID
' cell's Tag, which Save later reads to pick serial or combination handling. LoadData and
' LoadLogData both feed LoadPurchaseReturn, which rebuilds rows and puts serial lists and
' combination tables into SerialNumberColumn Tags in the shapes Save expects. The form's _State
' and _EditedObject decide between the add and edit paths.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.Control.DevEx

Partial Public Class PurchaseReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub Save(ByVal Isnext As Boolean, ByVal IsPrint As Boolean)
        ' Ending and committing the edit first makes a value still being typed in a grid cell part
        ' of the row data read below.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' Saving is only done in an editable state; in View or None the method does nothing. Every
        ' validation failure below shows a message and exits before any database call, so a
        ' rejected save writes nothing.
        If Not _State = StatusForm.View And Not _State = StatusForm.None Then

            If Me.AdjustmentNoMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowPurchaseReturnNoWarning()
                Me.AdjustmentNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If IsNothing(SupplierMultiColumnComboBox.SelectedValue) Then
                MessageBox.ShowSupplierWarning()
                Me.SupplierMultiColumnComboBox.Focus()
                Exit Sub
            End If

            ' A blank rate defaults to 1. A rate that parses to zero is rewritten as plain "0"
            ' (for example "0.00" becomes "0"), and the rate is read back as a decimal further
            ' down.
            If Me.RateMultiTypeTextBox.Text.Trim = "" Then
                Me.RateMultiTypeTextBox.Text = "1"
            ElseIf Me.RateMultiTypeTextBox.TextToDecimal = 0 Then
                Me.RateMultiTypeTextBox.Text = "0"
            End If

            Dim item As New ZENTAVIO.PurchaseReturn
            Dim serial As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)

            ' New return: if the typed ID already exists, the user can take a generated ID in its
            ' place or stop to edit it. The internal PurchaseReturnNo is always generated
            ' separately from the visible ID.
            If Me._State = StatusForm.Add Then
                'assign master 
                If GlobalModule.SQL.CheckCode(DbTable.PurchaseReturn, DbColumns.PurchaseReturnID, AdjustmentNoMultiTypeTextBox.Text) Then
                    If MessageBox.ShowIDHasBeenUsedContinuous = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                        AdjustmentNoMultiTypeTextBox.Text = GlobalModule.SQL.GenerateID(DbTable.PurchaseReturn, DbColumns.PurchaseReturnID, PrimaryColumns.StrPurchaseReturnNo)
                    Else
                        Me.AdjustmentNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                item.PurchaseReturnNo = GlobalModule.SQL.GenerateNo(DbTable.PurchaseReturn, DbColumns.PurchaseReturnNo, PrimaryColumns.StrPurchaseReturnNo, 10)
            ElseIf Me._State = StatusForm.Edit Then
                ' Edit: the return keeps its stored number, and the stored record is reloaded so
                ' item starts from the database values rather than from what was loaded onto the
                ' screen.
                item.PurchaseReturnNo = _EditedObject.PurchaseReturnNo
                Dim q As ZENTAVIO.PurchaseReturn = SQL.SelectObject(Of ZENTAVIO.PurchaseReturn)(DbColumns.PurchaseReturnNo, _EditedObject.PurchaseReturnNo, "")

                If q IsNot Nothing Then
                    ' The reloaded record also becomes _EditedObject, which the ID comparison
                    ' below and the delete step at the end both use.
                    _EditedObject = IxroRel.Objects.Reflection.Clone(q)
                    item = q
                Else
                    ' The stored record is gone. The user may switch the form to Add through the
                    ' Status property and go on, or stop here.
                    If MessageBox.ShowReSave() = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If

                ' The duplicate check runs only when the ID has changed, ignoring case, so "pr-01"
                ' against a stored "PR-01" is not checked.
                If _EditedObject.PurchaseReturnID.ToUpper <> AdjustmentNoMultiTypeTextBox.Text.ToUpper Then
                    If GlobalModule.SQL.CheckCode(DbTable.PurchaseReturn, DbColumns.PurchaseReturnID, AdjustmentNoMultiTypeTextBox.Text) Then
                        MessageBox.ShowIDHasBeenUsed()
                        Me.AdjustmentNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Creation stamps and the login user's branch are set only for new returns; an edit
            ' keeps what the reloaded record holds.
            If Me._State = StatusForm.Add Then
                item.CreatedBy = GlobalModule.SQL.LoginUser.UserName
                item.CreatedOn = Now
                If GlobalModule.SQL.LoginUser.BranchNo IsNot Nothing Then
                    item.BranchNo = CInt(GlobalModule.SQL.LoginUser.BranchNo)
                End If
            End If
            ' An account with no selection is stored as Nothing rather than as an empty string.
            If IsNothing(RealizeAccountMultiColumnComboBox.SelectedValue) Then
                item.RealizeAccountNo = Nothing
            Else
                item.RealizeAccountNo = RealizeAccountMultiColumnComboBox.SelectedValue.ToString
            End If
            If IsNothing(APAccountMultiColumnComboBox.SelectedValue) Then
                item.APAccountNo = Nothing
            Else
                item.APAccountNo = APAccountMultiColumnComboBox.SelectedValue.ToString
            End If
            item.PurchaseReturnID = AdjustmentNoMultiTypeTextBox.Text
            item.SupplierNo = SupplierMultiColumnComboBox.SelectedValue.ToString
            item.PurchaseReturnDate = TransferDateTimePicker.Value
            item.SubTotal = SubTotalMultiTypeTextBox.Text
            item.CurrencyConvertion = Me.RateMultiTypeTextBox.TextToDecimal
            item.IsTaxable = IsTaxableCheckBox.Checked
            item.IsPending = CheckBox1.Checked
            ' BranchNo is assigned here in every state, after the branch taken from the login user
            ' for new returns above.
            item.BranchNo = BranchMultiColumnComboBox.SelectedValue
            ' A return counts as taxable only if the box is checked and the selected supplier has
            ' a tax number; with no tax number the flag is cleared and no percentage is stored.
            If item.IsTaxable = True Then
                Dim objsupplier As Supplier = SupplierMultiColumnComboBox.SelectedItem
                item.TaxNo = objsupplier.TaxNo
                If item.TaxNo Is Nothing Then
                    item.IsTaxable = False
                    item.PercentageTax = Nothing
                Else
                    item.PercentageTax = TaxMultiTypeTextBox.TextToDecimal
                    item.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
                End If
            Else
                item.TaxValue = Nothing
                item.PercentageTax = Nothing

                item.TaxNo = Nothing
            End If

            ' Totals are taken from the text boxes as they are shown, so the row and total
            ' calculations must already have run.
            item.TotalReturn = Me.GrandTotalMultiTypeTextBox.Text
            item.Description = Me.DescriptionMultiTypeTextBox.Text
            item.UpdateOn = Now
            item.UpdateBy = GlobalModule.SQL.LoginUser.UserName
            item.HasValidate = ValidateCheckBox.Checked
            ' Validator name and time are stamped on each save while the box is checked, and
            ' cleared when it is not.
            If item.HasValidate = True Then
                item.ValidateBy = GlobalModule.SQL.LoginUser.UserName
                item.ValidateOn = Now
            Else
                item.ValidateBy = Nothing
                item.ValidateOn = Nothing
            End If

            ' Detail lines, serial numbers and combinations are collected here and passed together
            ' to the save procedure.
            Dim listdetail As New List(Of ZENTAVIO.PurchaseReturnDetail)
            Dim combination As New List(Of PurchaseReturnDetailCombination)
            Dim i As Integer = 0
            'DATA ROW FOR DETAIL
            For Each roww As DataGridViewRow In VDataGridView1.Rows
                Dim itemdet As New ZENTAVIO.PurchaseReturnDetail
                Dim obj As DataGridViewComboBoxCell
                ' The grid's placeholder new row and rows with no product number are skipped, and
                ' they do not advance the line counter.
                If roww.IsNewRow Then Continue For
                If roww.Cells(ProductNoColumn.Index).Value IsNot Nothing Then
                    ' Quantity must be present, non-empty and greater than zero. One bad row stops
                    ' the whole save.
                    If roww.Cells(QtyColumn.Index).Value Is Nothing Then
                        MessageBox.ShowQtyWarning()
                        Exit Sub
                    ElseIf roww.Cells(QtyColumn.Index).Value.ToString = "" Then
                        MessageBox.ShowQtyWarning()
                        Exit Sub

                    ElseIf CDec(roww.Cells(QtyColumn.Index).Value) <= 0 Then
                        MessageBox.ShowQtyNegativeWarning()
                        Exit Sub
                    End If
                    obj = roww.Cells(Me.WarehouseColumn.Index)
                    If obj.Value Is Nothing Then
                        MessageBox.ShowSelectWarehouseWarning()
                        Exit Sub
                    End If
                    ' i counts only rows that passed the checks, so line numbers have no gaps even
                    ' when skipped rows sit in between.
                    i += 1
                    itemdet.WarehouseNo = obj.Value
                    obj = roww.Cells(UnitColumn.Index)
                    ' Line number is the return number plus a four-digit counter, so the third
                    ' accepted row gets a "-0003" suffix; the zero padding keeps text order equal
                    ' to line order when reloading.
                    itemdet.PurchaseReturnDetailNo = item.PurchaseReturnNo & "-" & i.ToString("0000")
                    itemdet.PurchaseReturnNo = item.PurchaseReturnNo
                    ' Missing or blank price and subtotal cells become 0 rather than failing.
                    If roww.Cells(PriceColumn.Index).Value Is Nothing Then
                        itemdet.Price = 0
                    ElseIf roww.Cells(PriceColumn.Index).Value.ToString.Trim = "" Then
                        itemdet.Price = 0
                    Else
                        itemdet.Price = roww.Cells(PriceColumn.Index).Value
                    End If
                    itemdet.ProductNo = roww.Cells(ProductNoColumn.Index).Value.ToString()
                    itemdet.Qty = CDec(roww.Cells(QtyColumn.Index).Value)
                    If roww.Cells(SubTotalColumn.Index).Value Is Nothing Then
                        itemdet.Total = 0
                    ElseIf roww.Cells(SubTotalColumn.Index).Value.ToString.Trim = "" Then
                        itemdet.Total = 0
                    Else
                        itemdet.Total = roww.Cells(SubTotalColumn.Index).Value
                    End If
                    obj = roww.Cells(UnitColumn.Index)

                    If roww.Cells(ProductNameColumn.Index).Value Is Nothing Then
                        itemdet.ProductName = ""
                    ElseIf roww.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                        itemdet.ProductName = ""
                    Else
                        itemdet.ProductName = roww.Cells(ProductNameColumn.Index).Value.ToString()
                    End If
                    ' A line is taxable only when the header is taxable; otherwise its own flag is
                    ' ignored and stored as False.
                    If IsTaxableCheckBox.Checked = False Then
                        itemdet.IsTaxable = False
                    Else
                        itemdet.IsTaxable = roww.Cells(IsTaxableColumn.Index).Value
                    End If
                    itemdet.IsClosed = roww.Cells(IsClosedColumn.Index).Value
                    ' The line description is kept in the cell's Tag, not its Value;
                    ' LoadPurchaseReturn writes it back to the Tag the same way. Blank text is
                    ' stored as Nothing.
                    If roww.Cells(DescriptionColumn.Index).Tag IsNot Nothing Then
                        If Not roww.Cells(DescriptionColumn.Index).Tag.ToString.Trim = "" Then
                            itemdet.Description = roww.Cells(DescriptionColumn.Index).Tag
                        Else
                            itemdet.Description = Nothing
                        End If


                    Else
                        itemdet.Description = Nothing
                    End If

                    ' The purchase detail number is read only when a purchase number is present,
                    ' and the same pairing holds for receipt numbers below.
                    If roww.Cells(PurchaseNoColumn.Index).Value Is Nothing Then
                        itemdet.PurchaseNo = Nothing
                    ElseIf roww.Cells(PurchaseNoColumn.Index).Value.ToString.Trim = "" Then
                        itemdet.PurchaseNo = Nothing
                    Else
                        itemdet.PurchaseNo = roww.Cells(PurchaseNoColumn.Index).Value.ToString
                        itemdet.PurchaseDetailNo = roww.Cells(PurchaseDetailNoColumn.Index).Value.ToString
                    End If

                    If roww.Cells(RINoColumn.Index).Value Is Nothing Then
                        itemdet.ReceiptNo = Nothing
                    ElseIf roww.Cells(RINoColumn.Index).Value.ToString.Trim = "" Then
                        itemdet.ReceiptNo = Nothing
                    Else
                        itemdet.ReceiptNo = roww.Cells(RINoColumn.Index).Value.ToString
                        itemdet.ReceiptDetailNo = roww.Cells(RIDetailNoColumn.Index).Value.ToString
                    End If


                    ' Each line must point to a purchase or a receipt unless CheckBox1, which is
                    ' saved as IsPending, is checked.
                    If itemdet.PurchaseNo Is Nothing And itemdet.ReceiptNo Is Nothing Then
                        If Me.CheckBox1.Checked = False Then
                            MessageBox.ChooseCrossJournal()
                            Exit Sub
                        End If
                    End If


                    ' obj was moved to the unit cell above; an empty unit is stored as "" rather
                    ' than Nothing.
                    If obj.Value Is Nothing Then
                        itemdet.UnitName = ""
                    Else
                        itemdet.UnitName = obj.Value.ToString
                    End If
                    ' UpdateRow keeps the Product in this Tag. Serial handling below only runs
                    ' when the serial cell's Tag has been filled.
                    Dim p As Product = roww.Cells(Me.ProductIDColumn.Index).Tag
                    If Not roww.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        ' Serial-number and expiry-controlled products carry a List(Of
                        ' ProductSerialNumberInherit) in the Tag; an empty list stops the save.
                        If p.ProductControlTypeNo = EnumProductControlType.SNControl Or p.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                            Dim SN As List(Of ProductSerialNumberInherit) = CType(roww.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList()
                            If IsNothing(roww.Cells(SerialNumberColumn.Index).Tag) Then
                                MessageBox.ShowSNCantNullWarning()
                                Exit Sub
                            End If
                            If SN.Count = 0 Then
                                MessageBox.ShowSNCantNullWarning()
                                Exit Sub
                            End If
                            ' Each serial entry is copied with RefNo and DetailNo set to this
                            ' return and this line, which is how the save procedure ties serials
                            ' to their line.
                            Dim q = From r In SN
                                    Select New ZENTAVIO.AlriVio.ProductSerialNumberInherit With {.ProductNo = r.ProductNo, .ProductSerialNumberNo = r.ProductSerialNumberNo, .ProductSerialNumberID = r.ProductSerialNumberID, .ExpiredDate = r.ExpiredDate, .Qty = r.Qty, .RefNo = item.PurchaseReturnNo, .DetailNo = itemdet.PurchaseReturnDetailNo}
                            serial.AddRange(q.ToList)

                        ElseIf p.ProductControlTypeNo = EnumProductControlType.Voucher Then
                            ' Voucher products cannot be returned, and the whole save stops.
                            MessageBox.ProductVoucherNotSupported()
                            Exit Sub

                        ElseIf p.ProductControlTypeNo = EnumProductControlType.Combination Then
                            If roww.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                MessageBox.ShowCombinationCantNullWarning()
                                Exit Sub
                            End If
                            ' Combination products carry a DataTable with a CombinationNo column.
                            ' Each table row becomes one combination record with Qty 1, so a table
                            ' of three rows gives three records.
                            Dim dt As DataTable = roww.Cells(SerialNumberColumn.Index).Tag
                            Dim q = From r In dt Select New ZENTAVIO.PurchaseReturnDetailCombination With {.PurchaseReturnNo = item.PurchaseReturnNo, .PurchaseReturnDetailNo = itemdet.PurchaseReturnDetailNo, .CombinationNo = r("CombinationNo"), .Qty = 1}
                            combination.AddRange(q)
                        End If
                    End If

                    listdetail.Add(itemdet)
                End If
            Next
            ' A return with no accepted lines is refused.
            If listdetail.Count = 0 Then
                MessageBox.ShowReceivedItemDetailWarning()
                Exit Sub
            End If
            Dim listofmaster As New List(Of ZENTAVIO.PurchaseReturn)
            Dim Succeed As Boolean = False
            If _State = StatusForm.Add Then
                ' A new return is saved in one call with an empty reference-process list and no
                ' XML result.
                Succeed = SQL.SavePurchaseReturnWithSP(item, listdetail, serial, combination, New List(Of ZENTAVIO.RefProcess), Nothing, True)
            Else
                Dim refprocess As New List(Of ZENTAVIO.RefProcess)
                Dim xmlresult As XElement = Nothing
                ' Edit: the stored return is deleted first, and the refprocess list and xmlresult
                ' from that call are handed to the save. If the delete fails, nothing is saved and
                ' Succeed stays False.
                listofmaster.Add(Me._EditedObject)
                If GlobalModule.SQL.DeletePurchaseReturnWithSP(listofmaster, listdetail, refprocess, xmlresult, False) Then
                    Succeed = GlobalModule.SQL.SavePurchaseReturnWithSP(item, listdetail, serial, combination, refprocess, xmlresult, False)
                End If
            End If


            If Succeed Then
                ' Printing uses the internal return number, not the visible ID.
                If IsPrint Then
                    Print(False, item.PurchaseReturnNo, Nothing)
                End If

                If Isnext Then
                    ' When continuing, the form returns to Add with no edited object and cleared
                    ' fields; otherwise it closes with OK.
                    If MessageBox.ShowSaveAndContinue() = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                        Me.Status = StatusForm.Add
                        Me._EditedObject = Nothing
                        Me.ClearField()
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

        End If
    End Sub
    
    ''' <summary>
    ''' Puts a product onto one grid row and sets which cells may be edited and which units can be
    ''' chosen. obj may be a DataRow, a DataRowView or a Product; any other value, or Nothing,
    ''' clears the row's product cells and unit list. productunit may be Nothing, in which case
    ''' units are queried for this product.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal productlist As List(Of Product), ByVal productdet As List(Of ProductDetail), ByVal productunit As List(Of ProductUnit))
        Dim p As Product = Nothing

        If TypeOf obj Is DataRow Then
            p = SQL.ConvertToObject(Of Product)(obj)

        ElseIf TypeOf obj Is DataRowView Then
            p = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)

        ElseIf TypeOf obj Is Product Then
            p = obj
        End If

        If p IsNot Nothing Then

            Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)

            ' Inventory, group and service products use a warehouse. Their quantity is locked when
            ' the product has any control type, and the grid's serial or combination data supplies
            ' the detail instead.
            If p.ProductTypeNo = EnumProductType.Inventory Or p.ProductTypeNo = EnumProductType.Group Or p.ProductTypeNo = EnumProductType.Service Then
                If p.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                    row.Cells(QtyColumn.Index).ReadOnly = True
                Else
                    row.Cells(QtyColumn.Index).ReadOnly = False
                End If

                row.Cells(WarehouseColumn.Index).ReadOnly = False

                ' Group products (type 6) cannot have their product swapped once set.
                If p.ProductTypeNo = EnumProductType.Group Then
                    row.Cells(ProductIDColumn.Index).ReadOnly = True
                End If
            Else
                ' Other product types get no warehouse and a quantity reset to 1 that stays
                ' editable.
                row.Cells(QtyColumn.Index).ReadOnly = False
                row.Cells(WarehouseColumn.Index).ReadOnly = True
                row.Cells(QtyColumn.Index).Value = 1

            End If

            row.Cells(ProductNoColumn.Index).Value = p.ProductNo
            row.Cells(ProductIDColumn.Index).Value = p.ProductID
            ' The Product itself is kept in the Tag so Save and LoadPurchaseReturn can read its
            ' control type later.
            row.Cells(ProductIDColumn.Index).Tag = p
            row.Cells(ProductNameColumn.Index).Value = p.ProductName
            row.Cells(WarehouseColumn.Index).Value = p.WarehouseNo
            If Not p.Unit.Trim = "" Then

                ' The product's extra units come from the list passed in when there is one,
                ' otherwise from the database.
                Dim q As List(Of ZENTAVIO.ProductUnit) = Nothing
                If Not productunit Is Nothing Then
                    q = (From c As ProductUnit In productunit Where c.ProductNo = p.ProductNo Select New ProductUnit With {.ProductNo = p.ProductNo, .UnitName = c.UnitName, .ConvertionValue = c.ConvertionValue}).ToList
                Else
                    q = SQL.SelectProductUnitByProductNo(p.ProductNo, "")
                End If
                Dim newunit As New ZENTAVIO.ProductUnit
                newunit.ConvertionValue = 1
                newunit.ProductNo = p.ProductNo
                newunit.UnitName = p.Unit
                ' The product's own unit is added at the front with conversion 1, so the base unit
                ' is always the first choice and the default value.
                q.Insert(0, newunit)
                Dim dgc As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)

                ' Display and value members are set before the data source, so the cell binds to
                ' unit names from the start.
                dgc.DisplayMember = ZENTAVIO.AlriVio.DbColumns.UnitName
                dgc.ValueMember = ZENTAVIO.AlriVio.DbColumns.UnitName
                dgc.DataSource = q
                dgc.Value = p.Unit
            Else
                ' A product without a unit gets a locked unit cell with no value and a single
                ' three-space placeholder entry, so Save stores its UnitName as "".
                Dim dgccutom As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
                dgccutom.Value = Nothing
                dgccutom.ReadOnly = True
                Dim pu As New List(Of ZENTAVIO.ProductUnit)

                Dim newrecord As New ProductUnit
                newrecord.ProductNo = p.ProductNo
                newrecord.UnitName = Space(3)
                newrecord.ConvertionValue = 1
                pu.Add(newrecord)
                dgccutom.ValueMember = ZENTAVIO.AlriVio.DbColumns.UnitName
                dgccutom.DisplayMember = ZENTAVIO.AlriVio.DbColumns.UnitName
                dgccutom.DataSource = pu

            End If

        Else
            ' With no product, the row's product cells and its unit list are cleared together, so
            ' no list from an earlier product is left behind.
            Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            row.Cells(ProductNoColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Tag = Nothing
            row.Cells(ProductNameColumn.Index).Value = Nothing
            row.Cells(WarehouseColumn.Index).Value = Nothing
            Dim dgc As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)

            dgc.Value = Nothing
            dgc = row.Cells(UnitColumn.Index)
            dgc.DisplayMember = Nothing
            dgc.ValueMember = Nothing
            dgc.DataSource = Nothing
            dgc.Value = Nothing


        End If
    End Sub
    
    Private Sub VDataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        If e.ColumnIndex = ProductIDColumn.Index Then

        ElseIf e.ColumnIndex = UnitColumn.Index Then

        End If
    End Sub

    
    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        ' Combo box editors become editable DropDowns with suggestions from their own list items,
        ' so a user can type to find a warehouse or unit.
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cb As DataGridViewComboBoxEditingControl = e.Control
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub


    ''' <summary>
    ''' Shows a stored purchase return with its lines, serial numbers and combinations. Save and Next
    ''' follow the update right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As PurchaseReturn)
        ' Next follows the same right as Save.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.PurchaseReturn, ObjectTypes.Report)
        NextButton.Enabled = SaveButton.Enabled
        Dim no As Object() = {obj.PurchaseReturnNo}
        ' Details and combinations are both selected by return number through the same {0}
        ' placeholder and value array.
        Dim where As String = DbColumns.PurchaseReturnNo & "={0}"
        Dim all As New List(Of Object)(SQL.SelectTable(Of PurchaseReturnDetail)(where, no))
        all.AddRange(SQL.SelectTable(Of PurchaseReturnDetailCombination)(where, no))
        ' The header is put first, but LoadPurchaseReturn finds it by type, so the order of the
        ' rest does not matter.
        all.Insert(0, obj)
        LoadPurchaseReturn(all, SQL.SelectSerialNumberByPRNo(obj.PurchaseReturnNo))
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot; its serial rows become the lines' serial lists.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' An empty or missing snapshot leaves the screen unchanged.
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        ' Logged serial rows are turned into the serial type Save builds, keyed by DetailNo, which
        ' LoadPurchaseReturn matches against each line's detail number.
        Dim snlist As List(Of ProductSerialNumberInherit) = (From p In Allobj.OfType(Of PurchaseReturnSN)()
                                                             Select New ProductSerialNumberInherit With {.DetailNo = p.PurchaseReturnDetailNo,
                                                                                                        .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                                                        .RefNo = p.PurchaseReturnNo,
                                                                                                        .Qty = p.Qty}).ToList
        LoadPurchaseReturn(Allobj, snlist)
    End Sub

    ''' <summary>
    ''' Only the first PurchaseReturn in Allobj is used; without one, nothing is loaded. A missing
    ''' serial list is treated as empty.
    ''' </summary>
    Private Sub LoadPurchaseReturn(ByVal Allobj As List(Of Object), ByVal snlist As List(Of ProductSerialNumberInherit))
        Dim obj As PurchaseReturn = Allobj.OfType(Of PurchaseReturn).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        If snlist Is Nothing Then snlist = New List(Of ProductSerialNumberInherit)
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        AdjustmentNoMultiTypeTextBox.Text = obj.PurchaseReturnID
        TransferDateTimePicker.Value = obj.PurchaseReturnDate
        SupplierMultiColumnComboBox.SelectedValue = obj.SupplierNo
        APAccountMultiColumnComboBox.SelectedValue = obj.APAccountNo
        RealizeAccountMultiColumnComboBox.SelectedValue = obj.RealizeAccountNo
        RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString
        IsTaxableCheckBox.Checked = obj.IsTaxable
        ' The tax percentage is written only when stored, so a return without one leaves whatever
        ' the text box already held.
        If obj.PercentageTax.HasValue Then TaxMultiTypeTextBox.Text = obj.PercentageTax.Value.ToString
        CheckBox1.Checked = obj.IsPending
        DescriptionMultiTypeTextBox.Text = obj.Description
        ValidateCheckBox.Checked = obj.HasValidate
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value

        Dim combos As List(Of PurchaseReturnDetailCombination) = Allobj.OfType(Of PurchaseReturnDetailCombination).ToList
        ' Existing rows are cleared before lines are added in detail number order, which the
        ' zero-padded suffix keeps equal to line order ("-0002" sorts before "-0010").
        VDataGridView1.Rows.Clear()
        For Each d In Allobj.OfType(Of PurchaseReturnDetail).OrderBy(Function(x) x.PurchaseReturnDetailNo)
            Dim detail As PurchaseReturnDetail = d
            Dim idx As Integer = VDataGridView1.Rows.Add()
            ' UpdateRow runs with Nothing lists, so each row queries its product's units; the
            ' stored line values are written after it and replace the product defaults such as its
            ' warehouse.
            UpdateRow(idx, SQL.SelectObject(Of Product)(DbColumns.ProductNo, detail.ProductNo, ""), Nothing, Nothing, Nothing)
            With VDataGridView1.Rows(idx)
                .Cells(QtyColumn.Index).Value = detail.Qty
                .Cells(PriceColumn.Index).Value = detail.Price
                .Cells(SubTotalColumn.Index).Value = detail.Total
                .Cells(WarehouseColumn.Index).Value = detail.WarehouseNo
                ' A blank stored unit keeps the unit UpdateRow chose.
                If detail.UnitName IsNot Nothing AndAlso detail.UnitName.Trim <> "" Then .Cells(UnitColumn.Index).Value = detail.UnitName
                .Cells(ProductNameColumn.Index).Value = detail.ProductName
                .Cells(IsTaxableColumn.Index).Value = detail.IsTaxable
                .Cells(IsClosedColumn.Index).Value = detail.IsClosed
                .Cells(DescriptionColumn.Index).Tag = detail.Description
                .Cells(PurchaseNoColumn.Index).Value = detail.PurchaseNo
                .Cells(PurchaseDetailNoColumn.Index).Value = detail.PurchaseDetailNo
                .Cells(RINoColumn.Index).Value = detail.ReceiptNo
                .Cells(RIDetailNoColumn.Index).Value = detail.ReceiptDetailNo
                Dim p As Product = TryCast(.Cells(ProductIDColumn.Index).Tag, Product)
                ' When the product can no longer be loaded, its Tag is Nothing and the row skips
                ' both serial restoration and CalculateRow.
                If p Is Nothing Then Continue For
                ' Combination lines get a DataTable with a CombinationNo column, the shape Save
                ' reads back; with no matching combination records the Tag stays empty.
                If p.ProductControlTypeNo = EnumProductControlType.Combination Then
                    Dim lines = combos.Where(Function(c) c.PurchaseReturnDetailNo = detail.PurchaseReturnDetailNo).ToList
                    If lines.Count > 0 Then
                        Dim dt As New DataTable
                        dt.Columns.Add("CombinationNo", GetType(Object))
                        For Each c In lines
                            dt.Rows.Add(c.CombinationNo)
                        Next
                        .Cells(SerialNumberColumn.Index).Tag = dt
                    End If
                ElseIf p.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                    ' Every other controlled product gets the serials whose DetailNo equals this
                    ' line's number, possibly an empty list.
                    .Cells(SerialNumberColumn.Index).Tag = snlist.Where(Function(sn) sn.DetailNo = detail.PurchaseReturnDetailNo).ToList
                End If
            End With
            ' CalculateRow runs for each row after its cells and tags are set, and CalculateTotal
            ' runs once after every row has been added.
            CalculateRow(idx)
        Next
        CalculateTotal()
    End Sub
End Class
