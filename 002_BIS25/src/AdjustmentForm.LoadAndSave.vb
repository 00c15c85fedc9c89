' Loads an inventory adjustment into this form and saves the edited form back to the database.
' Loading starts in the Load handler, which sets rights, combo sources and grid column types
' first. It then fills the form from the database (LoadData) or from a logged XML snapshot
' (LoadLogData). Both paths go through LoadHeader and LoadDetails, and LoadDetails builds grid
' rows with LoadDetail, UpdateRow and SetReadonly. Component rows are tied to their bundle row
' through the hidden parent cell, and serial, voucher and combination data ride in each row's
' SerialNumberColumn Tag. Save rebuilds an Adjustment and its detail lists from the grid with
' ConvertRowToObject, then writes them through the stored-procedure helpers.
Imports IxroRel
Imports IxroRel.Control.VDataGridView
Imports IxroRel.Control

Imports System
Imports System.Math

Imports ZENTAVIO
Imports BIS.SQL
Imports BIS.SQL.My.Resources
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.DbTable
Imports ZENTAVIO.AlriVio.DbColumns
Imports ZENTAVIO.AlriVio.PrimaryColumns
Imports ZENTAVIO.AlriVio.DbView

Imports Pelsanix.SQL.Constant

Imports DevExpress.XtraReports.UI
Imports System.Drawing.Printing
Imports CalcEng

Partial Public Class AdjustmentForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Load and Save read and replace the backing field _EditedObject directly, and Save swaps in a
    ''' clone of the database copy, so the value read here can change after a save.
    ''' </summary>
    Public Property EditedObject As Adjustment
        Get
            Return (_EditedObject)
        End Get
        Set(value As Adjustment)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' The combo sources, warehouse column and decimal column types are set up before LoadData
    ''' runs, because LoadData then assigns SelectedValue and cell values that must match those
    ''' sources.
    ''' </summary>
    Private Sub AdjustmentForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The busy/ready status is only shown when the form is not being initialized; the same
        ' guard wraps SetStatusReady at the end.
        If Not IsInitializing Then SetStatusLoading()

        SetbuttonBackColor()
        SetFormIcon(Me)

        Const AccountType As Byte = 17
        ' A single query with an empty filter returns both accounts and warehouses. OfType splits
        ' them: accounts feed the account combo and warehouses feed WarehouseColumn further down.
        Dim AllAccount = CType(SQL, AdoNetOOP.SQLFramework).SelectTable(Of Account, Warehouse)("")

        Binding.BindAccountToComboBox(AdjusmentAccountNoMultiColumnComboBox, AllAccount.OfType(Of Account).ToList, AccountType)
        Binding.BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)

        ' A new adjustment defaults to the logged-in user's branch. In Edit the branch comes from
        ' LoadHeader instead, and only when the saved adjustment has one.
        If _State = StatusForm.Add Then
            BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        End If
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInAdjustment, ObjectTypes.Object)


        ' The validate box is only shown and usable with the validation module. Save checks
        ' Visible, so without the module HasValidate is never changed from this form.
        ValidateCheckBox.Visible = SQL.HasOtherModule(OtherModuleItemTypes.AllowValidateAdjusment, ObjectTypes.Object)
        ValidateCheckBox.Enabled = ValidateCheckBox.Visible

        Dim EnablePreviewPrint As Boolean = True
        Dim EnableDetailPreviewPrint As Boolean = True

        ' The LockPreview module turns off both preview and print. The empty Else changes nothing.
        If SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, ObjectTypes.Object) Then
            EnablePreviewPrint = False
        Else

        End If

        ' An adjustment that has already been validated cannot be previewed or printed unless the
        ' user holds the module that allows it. In Add, EditedObject is Nothing, so this check is
        ' skipped.
        If Not EditedObject Is Nothing AndAlso Not SQL.HasOtherModule(OtherModuleItemTypes.BolehPreviewPrintDataYangSudahValidasi, ObjectTypes.Object) AndAlso _EditedObject.HasValidate Then
            EnablePreviewPrint = False
        End If

        PreviewToolStripMenuItem.Enabled = EnablePreviewPrint
        PrintToolStripMenuItem.Enabled = EnablePreviewPrint

        TransferDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockAdjustmentdate, ObjectTypes.Object)

        ' The cell shows the warehouse name but holds WarehouseNo. LoadDetail writes a detail's
        ' WarehouseNo into this cell, and ConvertRowToObject reads it back as the detail's
        ' warehouse.
        WarehouseColumn.DisplayMember = WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = AllAccount.OfType(Of Warehouse).ToList

        ' Typing Qty and Price as Decimal lets DecimalFormat apply and gives ConvertRowToObject
        ' decimal values for CDec and the total.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        PriceColumn.ValueType = GetType(Decimal)
        PriceColumn.DefaultCellStyle.Format = DecimalFormat

        ' Edit loads the saved adjustment, View rebuilds the form from the user log's old XML, and
        ' any other state is treated as a new entry that gets a generated ID.
        If _State = StatusForm.Edit Then
            If Not _EditedObject Is Nothing Then LoadData(_EditedObject)
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' The log's OldObject text is deserialized into a list of mixed objects, and
                    ' LoadLogData picks them out by type.
                    Dim ListObj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(ListObj)
                End If
            End If
            ' View is read-only: Save, Next and the split button are turned off, and Save also
            ' exits at once in this state.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        Else
            ' The generated ID is only a proposal. Save checks it again and offers a fresh one if
            ' it is already taken.
            AdjustmentNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Adjustment, AdjustmentID, StrAdjustmentNo)
        End If

        AddPriviewFileName()
        If Not IsInitializing Then SetStatusReady()

    End Sub

    ''' <summary>
    ''' Sets DefaultJournalInvoice from the adjustment form templates and, when several exist, adds
    ''' one Preview sub-item per template.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim AllInvoiceTemplate = SQL.AllInvoiceTemplate
        If Not AllInvoiceTemplate Is Nothing AndAlso AllInvoiceTemplate.Count > 0 Then
            ' Only templates of the Adjustment type whose FormType is exactly "Form" are used.
            Dim JournalInvoice = AllInvoiceTemplate.Where(Function(q) q.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Adjustment AndAlso q.FormType = "Form").Select(Function(q) q).ToList
            If Not JournalInvoice Is Nothing AndAlso JournalInvoice.Count > 0 Then
                ' The template flagged IsDefault wins, and otherwise the first
                ' journal template is used.
                DefaultJournalInvoice = JournalInvoice.Where(Function(q) q.IsDefault).Select(Function(q) q).FirstOrDefault
                If DefaultJournalInvoice Is Nothing Then DefaultJournalInvoice = JournalInvoice(0)
                ' Sub-items are only added when there are two or more templates. Each item's Name
                ' carries the template's file name, which PreviewPurchaseFileNameClick passes to
                ' Print.
                If JournalInvoice.Count > 1 OrElse DefaultJournalInvoice Is Nothing Then
                    For Each Inv In JournalInvoice
                        Dim BtnFn As New ToolStripMenuItem(Inv.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        BtnFn.Name = Inv.FileName
                        BtnFn.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(BtnFn)
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The clicked item's Name holds the template file name set in AddPriviewFileName. Print is
    ''' called with True and no adjustment number, while Save calls it with False and the saved
    ''' number.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(sender As Object, e As EventArgs)
        Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Print(True, Nothing, ts.Name)
    End Sub

    ''' <summary>
    ''' Appends one grid row for a saved detail and returns it, so LoadDetails can use it as a
    ''' bundle parent or pass it to SetReadonly as a component. When productlist is Nothing (the log
    ''' path), the product is read from the database one detail at a time.
    ''' </summary>
    Private Function LoadDetail(sd As AdjustmentDetail, IsParent As Boolean, dtcomb As DataTable _
                                , snlist As List(Of ProductSerialNumberInherit), vouclist As List(Of VoucherInherit) _
                                , productlist As List(Of Product), productdet As List(Of ProductDetail) _
                                , productunit As List(Of ProductUnit)) As DataGridViewRow

        Dim RowIdx = VDataGridView1.Rows.Add()
        Dim row = VDataGridView1.Rows(RowIdx)

        Dim Product As Product = Nothing
        If productlist Is Nothing Then
            Product = CType(SQL, AdoNetOOP.SQLFramework).SelectObject(Of Product)(DbColumns.ProductNo, sd.ProductNo, "")
        Else
            Product = (From q As Product In productlist
                       Where q.ProductNo = sd.ProductNo
                       Select q).FirstOrDefault
        End If
        ' Only component rows go through SetRowVisibility; top-level rows are always left as they
        ' are.
        If Not IsParent Then
            SetRowVisibility(Product, row)
        End If

        ' AddDetail is False so a bundle's components are not rebuilt from the product definition;
        ' LoadDetails adds the saved child details instead. UpdateRow clears the Tag and parent
        ' cells, so every value below must be written after this call.
        UpdateRow(RowIdx, Product, False, productlist, productdet, productunit)

        ' The saved unit, price, quantity and warehouse replace the defaults UpdateRow put in. The
        ' detail number kept here is overwritten with a fresh number when the form is saved.
        row.Cells(UnitColumn.Index).Value = sd.UnitName
        row.Cells(PriceColumn.Index).Value = sd.Price
        row.Cells(DetailNoColumn.Index).Value = sd.AdjustmentDetailNo
        row.Cells(QtyColumn.Index).Value = sd.Qty
        row.Cells(WarehouseColumn.Index).Value = sd.WarehouseNo

        ' Serial and expiry rows are matched to this detail by DetailNo and kept as the cell's
        ' Tag. They are also appended to the form-wide AllRowSN, which LoadDetails clears before
        ' each load.
        If Product.ProductControlTypeNo = EnumProductControlType.ExpControl Or Product.ProductControlTypeNo = EnumProductControlType.SNControl Then
            Dim [single] = (From q In snlist Where q.DetailNo = sd.AdjustmentDetailNo Select q).ToList
            row.Cells(SerialNumberColumn.Index).Tag = [single]
            If Not [single] Is Nothing Then AllRowSN.AddRange([single])
        ElseIf Product.ProductControlTypeNo = EnumProductControlType.Voucher Then
            Dim [single] = (From q In vouclist Where q.DetailNo = sd.AdjustmentDetailNo Select q).ToList
            row.Cells(SerialNumberColumn.Index).Tag = [single]
            If Not [single] Is Nothing Then AllRowVoucher.AddRange([single])
        ElseIf Product.ProductControlTypeNo = EnumProductControlType.Combination Then
            ' The filter builds the string AdjustmentDetailNo='<detail no>'. Matching rows are
            ' copied into a new DataTable that becomes the Tag. With no match the Tag stays
            ' Nothing, as UpdateRow left it.
            Dim singles = dtcomb.Select(AdjustmentDetailNo & "='" & sd.AdjustmentDetailNo & "'")
            If singles.Length > 0 Then
                row.Cells(SerialNumberColumn.Index).Tag = singles.CopyToDataTable
            End If
            singles = Nothing
        End If

        Return row
    End Function

    ''' <summary>
    ''' Turns a row into a locked component of MasterRow. A non-empty parent cell is what Save uses
    ''' to number top-level rows before components, and ConvertRowToObject uses it to find the
    ''' parent's new detail number.
    ''' </summary>
    Private Sub SetReadonly(ByVal row As DataGridViewRow, ByVal MasterRow As DataGridViewRow, detailGrp As List(Of ProductDetail))
        row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(ParentColumn.Index).Value = MasterRow
        row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(QtyColumn.Index).ReadOnly = True
        row.Cells(PriceColumn.Index).ReadOnly = True
        row.Cells(UnitColumn.Index).ReadOnly = True
        row.Cells(WarehouseColumn.Index).ReadOnly = True
        row.Cells(QtyColumn.Index).ReadOnly = True
        row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The component definition is matched on ItemNo equal to the row's ProductNo. Only the
        ' first match is kept.
        Dim detail = From q As ProductDetail In detailGrp Where q.ItemNo = row.Cells(ProductNoColumn.Index).Value.ToString Select q
        ' When no definition matches, the cell keeps whatever it had. UpdateRow sets it straight
        ' after this call anyway.
        If detail.Count > 0 Then
            row.Cells(ProductDetailColumn.Index).Value = detail.ToList(0)
        End If
    End Sub


    ''' <summary>
    ''' The title follows the status. Any status other than Add or View, including None, shows the
    ''' edit caption.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Penyesuaian Barang [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Penyesuaian Barang [View]"
        Else
            Me.Text = "Penyesuaian Barang [Ubah]"
        End If
    End Sub

    Private Sub RefreshForm()
        RefreshAdjustment()
    End Sub

    ''' <summary>
    ''' Closing this way returns Cancel, so the caller can tell it apart from a save, which returns
    ''' OK.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' A plain save offers no new entry and does not print.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

    ''' <summary>
    ''' Checks and converts grid rows into details. The counter i and the four lists are shared with
    ''' the caller across both passes, so numbering carries on from the first pass. The method stops
    ''' at the first bad row after showing a warning and returns False; the lists may already hold
    ''' earlier rows, and Save simply stops.
    ''' </summary>
    Private Function ConvertRowToObject(ByVal parentrows As DataGridViewRow(), ByVal NewRI As Adjustment _
                                            , ByRef OrderListObjek As List(Of AdjustmentDetail), ByRef i As Integer _
                                            , ByRef AllSN As List(Of ProductSerialNumberInherit) _
                                            , ByRef AllVouc As List(Of VoucherInherit) _
                                            , ByRef AllComb As List(Of AdjustmentDetailCombination)) As Boolean
        For Each prow In parentrows
            Dim detailobject As New AdjustmentDetail
            With prow
                ' The grid's new-row placeholder falls through the empty branch, and rows with no
                ' product are skipped without a warning.
                If .IsNewRow Then
                ElseIf .Cells(ProductNoColumn.Index).Value Is Nothing Then
                    Continue For
                ElseIf .Cells(QtyColumn.Index).Value Is Nothing Then
                    ShowQtyWarning()
                    Return False
                ElseIf .Cells(QtyColumn.Index).Value.ToString = "" Then
                    ShowQtyWarning()
                    Return False
                Else
                    ' Price is only required, and must be zero or more, when the header's
                    ' IsPositive is set. For a negative adjustment a blank price is allowed and is
                    ' saved as 0 further down.
                    If NewRI.IsPositive Then
                        If .Cells(PriceColumn.Index).Value Is Nothing Then
                            ShowPriceNullWarning()
                            Return False
                        ElseIf .Cells(PriceColumn.Index).Value.ToString = "" Then
                            ShowPriceNullWarning()
                            Return False
                        ElseIf CDec(.Cells(PriceColumn.Index).Value) < 0 Then
                            ShowPriceNegativeWarning()
                            Return False
                        End If
                    End If

                    Dim WarehouseCell = CType(.Cells(WarehouseColumn.Index), DataGridViewComboBoxCell)
                    ' Every line needs a warehouse before it gets a number.
                    If WarehouseCell.Value Is Nothing Then
                        ShowSelectWarehouseWarning()
                        Return False
                    End If

                    ' i only grows for rows that pass every check, so skipped rows leave no gap.
                    ' For example, with i at 2 the next row becomes "<AdjustmentNo>-0003". The new
                    ' number is written back into the grid so child rows handled later can read
                    ' it.
                    i += 1
                    detailobject.AdjustmentDetailNo = NewRI.AdjustmentNo & "-" & i.ToString("0000")
                    .Cells(DetailNoColumn.Index).Value = detailobject.AdjustmentDetailNo
                    detailobject.AdjustmentNo = NewRI.AdjustmentNo
                    detailobject.ProductNo = .Cells(ProductNoColumn.Index).Value.ToString
                    detailobject.WarehouseNo = WarehouseCell.Value

                    If Not .Cells(ParentColumn.Index).Value Is Nothing Then
                        ' The parent is found by reference among the grid rows. Because top-level
                        ' rows are converted first, its detail cell already holds its new number.
                        Dim rows = (From q In VDataGridView1.Rows.Cast(Of Object)() Where CType(q, DataGridViewRow) Is CType(.Cells(ParentColumn.Index).Value, DataGridViewRow) Select CType(q, DataGridViewRow))
                        If rows.Count > 0 Then
                            detailobject.ParentAdjustmentDetailNo = rows(0).Cells(DetailNoColumn.Index).Value.ToString
                        End If
                    End If

                    ' A line linked to a transfer-out detail is refused when the positive check
                    ' box is ticked.
                    If Not .Cells(ItemTransferOutDetailNoColumn.Index).Value Is Nothing Then

                        If IsPositiveCheckBox.Checked Then
                            ShowAdjustemntTransferOutWarning()
                            Return False
                        End If

                        detailobject.ItemTransferOutDetaillNo = .Cells(ItemTransferOutDetailNoColumn.Index).Value.ToString
                    End If

                    If Not .Cells(ItemTransferOutNoColumn.Index).Value Is Nothing Then
                        detailobject.ItemTransferOutNo = .Cells(ItemTransferOutNoColumn.Index).Value.ToString
                    End If

                    If .Cells(ProductNameColumn.Index).Value Is Nothing Then
                        detailobject.ProductName = ""
                    Else
                        detailobject.ProductName = .Cells(ProductNameColumn.Index).Value.ToString
                    End If

                    If .Cells(PriceColumn.Index).Value Is Nothing Then
                        detailobject.Price = 0
                    ElseIf .Cells(PriceColumn.Index).Value.ToString.Trim = "" Then
                        detailobject.Price = 0
                    Else
                        detailobject.Price = .Cells(PriceColumn.Index).Value
                    End If

                    Dim UnitCell = CType(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)

                    ' Quantity is stored without sign: a typed -5 is saved as 5. The direction of
                    ' the adjustment comes from the header's IsPositive.
                    detailobject.Qty = Abs(CDec(.Cells(QtyColumn.Index).Value))
                    If detailobject.Qty < 0 Then detailobject.Qty = -detailobject.Qty

                    If UnitCell.Value Is Nothing Then
                        detailobject.UnitName = ""
                    Else
                        detailobject.UnitName = UnitCell.Value.ToString
                    End If

                    ' UpdateRow put the Product object in this Tag, and its control type decides
                    ' which extra data is collected.
                    Dim p = CType(.Cells(ProductIDColumn.Index).Tag, Product)

                    ' With a Tag, the serials, vouchers or combination rows are copied under the
                    ' new detail number. Without one, serial and voucher products fail, while
                    ' combination and plain products pass.
                    If Not .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        If p.ProductControlTypeNo = EnumProductControlType.ExpControl Or p.ProductControlTypeNo = EnumProductControlType.SNControl Then
                            Dim thissnli As List(Of ProductSerialNumberInherit) = CType(.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                            If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                ShowSNCantNullWarning()
                                Return False
                            ElseIf thissnli.Count = 0 Then
                                ShowSNCantNullWarning()
                                Return False
                            End If

                            ' Each serial is copied into a new object tied to this detail.
                            Dim ListSnAsset = From q In thissnli
                                              Let sn = New ProductSerialNumberInherit With _
                                                {
                                                    .DetailNo = detailobject.AdjustmentDetailNo,
                                                    .ProductSerialNumberNo = q.ProductSerialNumberNo,
                                                    .ProductSerialNumberID = q.ProductSerialNumberID,
                                                    .ProductNo = q.ProductNo,
                                                    .ExpiredDate = q.ExpiredDate,
                                                    .Qty = q.Qty
                                                }
                                              Select sn
                            AllSN.AddRange(ListSnAsset.ToList)
                        ElseIf p.ProductControlTypeNo = EnumProductControlType.Voucher Then
                            Dim thissnli As List(Of VoucherInherit) = CType(.Cells(SerialNumberColumn.Index).Tag, List(Of VoucherInherit)).ToList
                            If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                ShowVoucherCantNullWarning()
                                Return False
                            ElseIf thissnli.Count = 0 Then
                                ShowVoucherCantNullWarning()
                                Return False
                            End If

                            ' Only the voucher number is carried over, now tied to the new detail
                            ' number.
                            Dim ListSnAsset = (From q In thissnli
                                              Let sn = New VoucherInherit With _
                                                {
                                                    .DetailNo = detailobject.AdjustmentDetailNo,
                                                    .VoucherNo = q.VoucherNo
                                                }
                                              Select sn)
                            AllVouc.AddRange(ListSnAsset.ToList)
                        ElseIf p.ProductControlTypeNo = EnumProductControlType.Combination Then
                            If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                ShowCombinationCantNullWarning()
                                Return False
                            End If
                            ' Each combination DataRow becomes an AdjustmentDetailCombination
                            ' under the new numbers, and a DBNull quantity is saved as 0.
                            Dim SingleCombi As DataTable = .Cells(SerialNumberColumn.Index).Tag

                            Dim list = (From q As DataRow In SingleCombi
                                Let comb = New AdjustmentDetailCombination With _
                                    {
                                    .AdjustmentDetailNo = detailobject.AdjustmentDetailNo,
                                    .AdjustmentNo = detailobject.AdjustmentNo,
                                    .CombinationNo = q(DbColumns.CombinationNo),
                                    .Qty = IIf(IsDBNull(q(DbColumns.Qty)), 0, q(DbColumns.Qty))
                                    }
                                        Select comb)

                            AllComb.AddRange(list)
                        End If
                    Else
                        If p.ProductControlTypeNo = EnumProductControlType.ExpControl Or p.ProductControlTypeNo = EnumProductControlType.SNControl Then
                            ShowSNCantNullWarning()
                            Return False
                        ElseIf p.ProductControlTypeNo = EnumProductControlType.Voucher Then
                            ShowVoucherCantNullWarning()
                            Return False
                        End If
                    End If

                    ' A detail is only added after all of its checks and its extra data have gone
                    ' through.
                    OrderListObjek.Add(detailobject)
                End If
            End With
        Next

        ' True means every row was either converted or skipped.
        Return True
    End Function

    ''' <summary>
    ''' Sets the row's Tag to the serials whose detail rows refer to this adjustment detail through
    ''' RefDetailNo.
    ''' </summary>
    Private Sub UpdateSN(ByVal RowIdx As Integer, ByVal obj As AdjustmentDetail, ByVal AllSN As List(Of ProductSerialNumber) _
                                                        , ByVal AllSNDetail As List(Of ProductSerialNumberDetail))

        Dim row = VDataGridView1.Rows(RowIdx)

        ' Details are joined to serials on ProductSerialNumberNo and limited to this adjustment detail.
        ' Serials with no matching detail are left out.
        row.Cells(SerialNumberColumn.Index).Tag = (From dtl In AllSNDetail
                                Group Join sn In AllSN On dtl.ProductSerialNumberNo Equals sn.ProductSerialNumberNo
                                    Into snl = Group
                                    From sn In snl
                                Where dtl.RefDetailNo = obj.AdjustmentDetailNo
                                Select sn).ToList

    End Sub

    ''' <summary>
    ''' Shows a saved adjustment. Save and Next follow the update right; the sign of a saved
    ''' adjustment cannot change, so its check box is locked until ClearField.
    ''' </summary>
    Private Sub LoadData(ByVal obj As Adjustment)
        ' Save and Next follow the user's update right on adjustments.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Adjustment, ObjectTypes.TransactionOrder)
        NextButton.Enabled = SaveButton.Enabled
        LoadHeader(obj)

        ' adjNo fills the {0} placeholder in each of the four queries.
        Dim adjNo As Object() = {obj.AdjustmentNo}
        ' The detail lines, then the products, parts and units those lines name.
        Dim inDetail As String = " WHERE " & DbColumns.ProductNo & " IN (SELECT " & DbColumns.ProductNo & " FROM " & DbTable.AdjustmentDetail & " WHERE " & DbColumns.AdjustmentNo & "={0})"
        ' The product, part and unit queries are limited by a subquery to products named on this
        ' adjustment's lines. All results share one list and are split again with OfType below.
        Dim all As New List(Of Object)(SQL.SelectTable(Of AdjustmentDetail)(DbColumns.AdjustmentNo & "={0}", adjNo))
        all.AddRange(SQL.SelectTable(Of Product)(inDetail, adjNo))
        all.AddRange(SQL.SelectTable(Of ProductDetail)(inDetail, adjNo))
        all.AddRange(SQL.SelectTable(Of ProductUnit)(inDetail, adjNo))

        ' Combination rows for the whole adjustment are read once from the view. LoadDetail then
        ' filters them per detail.
        Dim dtcomb As DataTable = SQL.SelectInherit(Query.EnumSelectInheritType.AdjustmentDetailCombinationView, " WHERE " & DbColumns.AdjustmentNo & "=@No", New List(Of System.Data.Common.DbParameter) From {New System.Data.SqlClient.SqlParameter("@No", obj.AdjustmentNo)}, False)
        LoadDetails(all.OfType(Of AdjustmentDetail).ToList, dtcomb, SQL.SelectSerialNumberByAdjustmentNo(obj.AdjustmentNo), SQL.SelectVoucherByAdjustmentNo(obj.AdjustmentNo),
                    all.OfType(Of Product).ToList, all.OfType(Of ProductDetail).ToList, all.OfType(Of ProductUnit).ToList)
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot. Nothing is shown if it holds no Adjustment.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' An empty or missing snapshot leaves the form untouched.
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As Adjustment = Allobj.OfType(Of Adjustment).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        LoadHeader(obj)

        Dim details As List(Of AdjustmentDetail) = Allobj.OfType(Of AdjustmentDetail).ToList
        ' The snapshot's serial rows become the inherit objects LoadDetail reads, matched by detail.
        Dim snlist As List(Of ProductSerialNumberInherit) = (From p In Allobj.OfType(Of AdjustmentSN)()
                                                             Select New ProductSerialNumberInherit With {.DetailNo = p.AdjustmentDetailNo,
                                                                                                        .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                                                        .RefNo = p.AdjustmentNo,
                                                                                                        .Qty = p.Qty}).ToList
        ' Logged voucher rows are turned into VoucherInherit objects keyed by detail number, as
        ' LoadDetail expects.
        Dim vouclist As List(Of VoucherInherit) = (From p In Allobj.OfType(Of AdjustmentDetailVoucher)()
                                                   Select New VoucherInherit With {.DetailNo = p.AdjustmentDetailNo, .VoucherNo = p.VoucherNo}).ToList
        ' The table gets the columns that LoadDetail filters on and that ConvertRowToObject reads,
        ' matching the database view's shape for the combination lookup.
        Dim dtcomb As New DataTable
        dtcomb.Columns.Add(DbColumns.AdjustmentDetailNo)
        dtcomb.Columns.Add(DbColumns.AdjustmentNo)
        dtcomb.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
        dtcomb.Columns.Add(DbColumns.Qty, GetType(Decimal))
        For Each c In Allobj.OfType(Of AdjustmentDetailCombination)()
            dtcomb.Rows.Add(c.AdjustmentDetailNo, c.AdjustmentNo, c.CombinationNo, c.Qty)
        Next
        ' The product lists are passed as Nothing, so LoadDetail and UpdateRow read products,
        ' parts and units from the database row by row.
        LoadDetails(details, dtcomb, snlist, vouclist, Nothing, Nothing, Nothing)
        IsPositiveCheckBox.Enabled = False
    End Sub

    Private Sub LoadHeader(ByVal obj As Adjustment)
        ' The number goes in first: its TextChanged would hide a created/edited line shown before it.
        AdjustmentNoMultiTypeTextBox.Text = obj.AdjustmentID
        InfoLabel.Visible = True
        ' Dates use the dd-MM-yy HH:mm:ss pattern, and vbCr puts the edit line below the create
        ' line.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        TransferDateTimePicker.Value = obj.AdjustmentDate
        AdjusmentAccountNoMultiColumnComboBox.SelectedValue = obj.AdjustmentAccountNo
        DescriptionMultiTypeTextBox.Text = obj.Description
        ' Without a saved branch, the combo keeps the value it already had.
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value
        IsPositiveCheckBox.Checked = obj.IsPositive
        IsPositiveCheckBox.Enabled = False
        ValidateCheckBox.Checked = obj.HasValidate
    End Sub

    ''' <summary>
    ''' Top-level lines are loaded each with its components straight beneath it.
    ''' </summary>
    Private Sub LoadDetails(details As List(Of AdjustmentDetail), dtcomb As DataTable, snlist As List(Of ProductSerialNumberInherit), vouclist As List(Of VoucherInherit),
                            productlist As List(Of Product), productdet As List(Of ProductDetail), productunit As List(Of ProductUnit))
        ' The grid and the form-wide serial and voucher lists are emptied first, because
        ' LoadDetail appends to them and a second load would otherwise double them.
        VDataGridView1.Rows.Clear()
        AllRowSN.Clear()
        AllRowVoucher.Clear()
        ' Nothing is replaced by empty lists so the per-detail LINQ filters in LoadDetail always
        ' have a source.
        If snlist Is Nothing Then snlist = New List(Of ProductSerialNumberInherit)
        If vouclist Is Nothing Then vouclist = New List(Of VoucherInherit)
        ' Top-level lines have no parent number. A child whose parent number matches no top-level
        ' line is never shown.
        For Each sd In details.Where(Function(d) d.ParentAdjustmentDetailNo Is Nothing)
            Dim parentdetail As AdjustmentDetail = sd
            Dim Parent As DataGridViewRow = LoadDetail(sd, True, dtcomb, snlist, vouclist, productlist, productdet, productunit)
            ' pd holds the parent product's part definitions, taken from the supplied list or read
            ' from the database when that list is Nothing. SetReadonly uses them to match each
            ' child by ItemNo.
            Dim pd As List(Of ProductDetail) = If(productdet, SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "={0}", New Object() {sd.ProductNo})).Where(Function(d) d.ProductNo = parentdetail.ProductNo).ToList
            ' Each parent's children are added right after it, so the grid shows every bundle
            ' followed by its components.
            For Each child In details.Where(Function(d) d.ParentAdjustmentDetailNo = parentdetail.AdjustmentDetailNo)
                SetReadonly(LoadDetail(child, False, dtcomb, snlist, vouclist, productlist, productdet, productunit), Parent, pd)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills a grid row from a product (an object, a DataRow or a DataRowView). A bundle (type 6)
    ''' gets its components as locked child rows when AddDetail is set; Nothing clears the row.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal AddDetail As Boolean,
                          ByVal productlist As List(Of Product), ByVal productdet As List(Of ProductDetail), ByVal productunit As List(Of ProductUnit))
        ' Any other kind of object leaves p as Nothing, which clears the row below.
        Dim p As Product = Nothing
        If TypeOf obj Is DataRow Then
            p = SQL.ConvertToObject(Of Product)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            p = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            p = CType(obj, Product)
        End If

        Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        Dim cellunit As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
        ' The link cells are reset first so a reused row keeps no old parent, part definition or
        ' serial data.
        row.Cells(ParentColumn.Index).Value = Nothing
        row.Cells(ProductDetailColumn.Index).Value = Nothing
        row.Cells(SerialNumberColumn.Index).Tag = Nothing
        row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.NotSet
        If p Is Nothing Then
            row.Cells(ProductNoColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Tag = Nothing
            row.Cells(ProductNameColumn.Index).Value = Nothing
            cellunit.Value = Nothing
            cellunit.DataSource = Nothing
            Return
        End If

        ' Serial, voucher and combination quantities come from their dialogs.
        row.Cells(QtyColumn.Index).ReadOnly = p.ProductControlTypeNo <> EnumProductControlType.NoControl
        ' A bundle's product cannot be swapped once chosen, because its component rows depend on
        ' it.
        If p.ProductTypeNo = EnumProductType.Group Then row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(ProductNoColumn.Index).Value = p.ProductNo
        row.Cells(ProductIDColumn.Index).Value = p.ProductID
        row.Cells(ProductIDColumn.Index).Tag = p
        row.Cells(ProductNameColumn.Index).Value = p.ProductName

        ' The product's own unit is offered first with conversion 1, ahead of its extra units.
        If p.Unit Is Nothing Then p.Unit = ""
        Dim units As List(Of ProductUnit)
        If productunit Is Nothing Then
            units = SQL.SelectProductUnitByProductNo(p.ProductNo, "")
        Else
            units = (From u In productunit Where u.ProductNo = p.ProductNo Select u).ToList
        End If
        ' A blank base unit is listed as three spaces, and the cell is then left empty and
        ' read-only. For example, Unit "" gives the entry "   ", a Value of Nothing and ReadOnly
        ' True.
        units.Insert(0, New ProductUnit With {.ProductNo = p.ProductNo, .UnitName = If(p.Unit.Trim = "", Space(3), p.Unit), .ConvertionValue = 1})
        cellunit.DisplayMember = DbColumns.UnitName
        cellunit.ValueMember = DbColumns.UnitName
        cellunit.DataSource = units
        cellunit.Value = If(p.Unit.Trim = "", Nothing, p.Unit)
        cellunit.ReadOnly = p.Unit.Trim = ""

        ' Child rows are also updated with AddDetail True, so a bundle inside a bundle expands its
        ' own parts right after its row, before the next sibling.
        If p.ProductTypeNo = EnumProductType.Group AndAlso AddDetail Then
            Dim parts As List(Of ProductDetail)
            If productdet Is Nothing Then
                parts = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "={0}", New Object() {p.ProductNo})
            Else
                parts = (From d In productdet Where d.ProductNo = p.ProductNo Select d).ToList
            End If
            For Each d In parts
                Dim part As ProductDetail = d
                Dim idx As Integer = VDataGridView1.Rows.Add
                Dim child As Product
                If productlist Is Nothing Then
                    child = SQL.SelectObject(Of Product)(DbColumns.ProductNo, part.ItemNo, "")
                Else
                    child = productlist.FirstOrDefault(Function(b) b.ProductNo = part.ItemNo)
                End If
                UpdateRow(idx, child, True, productlist, productdet, productunit)
                Dim drow As DataGridViewRow = VDataGridView1.Rows(idx)
                ' Each component starts at its per-bundle quantity from the definition.
                drow.Cells(QtyColumn.Index).Value = part.Qty
                ' SetReadonly picks the first definition matching the item, so the exact part is
                ' written again afterwards for bundles that list the same item twice.
                SetReadonly(drow, row, parts)
                drow.Cells(ProductDetailColumn.Index).Value = part
            Next
            ' The bundle starts at 1, so each component shows the quantity for one bundle until
            ' UpdateChildRow rescales it.
            row.Cells(QtyColumn.Index).Value = 1
        End If
    End Sub

    ''' <summary>
    ''' Checks and saves the form. A new adjustment takes a fresh number; an edited one is deleted
    ''' and saved again in one posting. IsNext offers a new entry afterwards, IsPrint prints the saved
    ''' adjustment.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Ending and committing the edit makes sure a value still being typed in a cell is
        ' included in the save.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        If _State = StatusForm.View Or _State = StatusForm.None Then Exit Sub

        If AdjustmentNoMultiTypeTextBox.Text.Trim = "" Then
            ShowAdjustmentNoWarning()
            AdjustmentNoMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If AdjusmentAccountNoMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowAccountWarning()
            AdjusmentAccountNoMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim NewRI As New Adjustment
        If _State = StatusForm.Add Then
            ' A taken ID in Add either makes way for a freshly generated one or stops the save,
            ' depending on the user's answer.
            If SQL.CheckCode(DbTable.Adjustment, DbColumns.AdjustmentID, AdjustmentNoMultiTypeTextBox.Text) Then
                If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    AdjustmentNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Adjustment, DbColumns.AdjustmentID, PrimaryColumns.StrAdjustmentNo)
                Else
                    AdjustmentNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            ' The internal AdjustmentNo is generated apart from the visible AdjustmentID; details
            ' and serials hang off this number.
            NewRI.AdjustmentNo = SQL.GenerateNo(DbTable.Adjustment, DbColumns.AdjustmentNo, PrimaryColumns.StrAdjustmentNo, 10)
            NewRI.CreatedBy = SQL.LoginUser.UserName
            NewRI.CreatedOn = Now
        Else
            ' The stored copy is read again. If it has been deleted, the user may save the form as
            ' a new record with the same number; otherwise the database object is updated with the
            ' form's values.
            Dim curobj As Adjustment = SQL.SelectObject(Of Adjustment)(DbColumns.AdjustmentNo, _EditedObject.AdjustmentNo, "")
            If curobj Is Nothing Then
                If ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                NewRI.AdjustmentNo = _EditedObject.AdjustmentNo
                NewRI.CreatedBy = SQL.LoginUser.UserName
                NewRI.CreatedOn = Now
            Else
                ' The clone keeps the stored state for the delete step and the ID check, while
                ' NewRI, the database object itself, receives the new values.
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(curobj), Adjustment)
                NewRI = curobj
            End If
            ' Uniqueness is only checked when the ID changed, ignoring case.
            If _EditedObject.AdjustmentID.ToUpper <> AdjustmentNoMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.Adjustment, DbColumns.AdjustmentID, AdjustmentNoMultiTypeTextBox.Text) Then
                ShowIDHasBeenUsed()
                AdjustmentNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        NewRI.AdjustmentID = AdjustmentNoMultiTypeTextBox.Text
        NewRI.AdjustmentDate = TransferDateTimePicker.Value
        NewRI.AdjustmentAccountNo = AdjusmentAccountNoMultiColumnComboBox.SelectedValue.ToString
        NewRI.Description = DescriptionMultiTypeTextBox.Text
        NewRI.IsPositive = IsPositiveCheckBox.Checked
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then NewRI.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        ' The validator and time are only stamped when the validate flag actually changes.
        If ValidateCheckBox.Visible AndAlso ValidateCheckBox.Checked <> NewRI.HasValidate Then
            NewRI.HasValidate = ValidateCheckBox.Checked
            NewRI.ValidateBy = SQL.LoginUser.UserName
            NewRI.ValidateOn = Now
        End If
        NewRI.UpdateBy = SQL.LoginUser.UserName
        NewRI.UpdateOn = Now

        ' Parents are numbered first so their children can read the parent's detail number.
        Dim details As New List(Of AdjustmentDetail)
        Dim AllSN As New List(Of ProductSerialNumberInherit)
        Dim AllVouc As New List(Of VoucherInherit)
        Dim AllComb As New List(Of AdjustmentDetailCombination)
        Dim i As Integer = 0
        Dim rows As List(Of DataGridViewRow) = VDataGridView1.Rows.Cast(Of DataGridViewRow).ToList
        ' Parent rows go first. For example, a bundle P with parts C1 and C2 gives P -0001 in the
        ' first pass, then C1 -0002 and C2 -0003 in the second, and both children read P's -0001
        ' as their parent number.
        If Not ConvertRowToObject(rows.Where(Function(r) r.Cells(ParentColumn.Index).Value Is Nothing).ToArray, NewRI, details, i, AllSN, AllVouc, AllComb) Then Exit Sub
        If Not ConvertRowToObject(rows.Where(Function(r) r.Cells(ParentColumn.Index).Value IsNot Nothing).ToArray, NewRI, details, i, AllSN, AllVouc, AllComb) Then Exit Sub
        ' An adjustment with no valid line is refused.
        If details.Count = 0 Then
            ShowItemTransferDetailWarning()
            Exit Sub
        End If
        NewRI.Total = details.Sum(Function(d) d.Qty * d.Price)

        Dim refs As New List(Of RefProcess)
        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' In Add the record is inserted directly. Otherwise the stored adjustment is deleted and
        ' saved again with the same number, and only the save's result decides success.
        If _State = StatusForm.Add Then
            result = SQL.SaveAdjustmentWithSP(NewRI, details, AllSN, AllVouc, refs, AllComb, oldxml, True)
        Else
            SQL.DeleteAdjustmentWithSP(New List(Of Adjustment) From {_EditedObject}, details, refs, oldxml, False)
            result = SQL.SaveAdjustmentWithSP(NewRI, details, AllSN, AllVouc, refs, AllComb, oldxml, False)
        End If

        If Not result Then
            ShowSaveFailed()
            Exit Sub
        End If
        ' Printing uses the just-saved number, and only after a successful save.
        If IsPrint Then Print(False, NewRI.AdjustmentNo, Nothing)
        ' Save-and-next resets the form for a new entry when the user agrees. Otherwise the form
        ' closes with OK.
        If IsNext AndAlso ShowSaveAndContinue() = MsgBoxResult.Yes Then
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
