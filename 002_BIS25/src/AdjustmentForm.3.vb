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

    Public Property EditedObject As Adjustment
        Get
            Return (_EditedObject)
        End Get
        Set(value As Adjustment)
            _EditedObject = value
        End Set
    End Property

    Private Sub AdjustmentForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Status changes are skipped while the form is still initializing.
        If Not IsInitializing Then SetStatusLoading()

        SetbuttonBackColor()
        SetFormIcon(Me)

        ' This account type value filters which accounts the combo offers.
        Const AccountType As Byte = 17
        ' One query returns both accounts and warehouses. They are split by type for the account
        ' combo and the warehouse column.
        Dim AllAccount = CType(SQL, AdoNetOOP.SQLFramework).SelectTable(Of Account, Warehouse)("")

        Binding.BindAccountToComboBox(AdjusmentAccountNoMultiColumnComboBox, AllAccount.OfType(Of Account).ToList, AccountType)
        Binding.BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)

        ' A new adjustment defaults to the logged-in user's branch, and the branch can only be
        ' changed when module 134 is present.
        If _State = StatusForm.Add Then
            BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        End If
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(134, ObjectTypes.Object)


        ValidateCheckBox.Visible = SQL.HasOtherModule(8, ObjectTypes.Object)
        ValidateCheckBox.Enabled = ValidateCheckBox.Visible

        Dim EnablePreviewPrint As Boolean = True
        Dim EnableDetailPreviewPrint As Boolean = True

        If SQL.HasOtherModule(45, ObjectTypes.Object) Then
            EnablePreviewPrint = False
        Else

        End If

        ' A validated adjustment cannot be previewed or printed unless module 125 is present.
        If Not EditedObject Is Nothing AndAlso Not SQL.HasOtherModule(125, ObjectTypes.Object) AndAlso _EditedObject.HasValidate Then
            EnablePreviewPrint = False
        End If

        PreviewToolStripMenuItem.Enabled = EnablePreviewPrint
        PrintToolStripMenuItem.Enabled = EnablePreviewPrint

        TransferDateTimePicker.Enabled = Not SQL.HasOtherModule(60, ObjectTypes.Object)

        WarehouseColumn.DisplayMember = WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = AllAccount.OfType(Of Warehouse).ToList

        ' Decimal value types make the grid parse quantity and price as numbers.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        PriceColumn.ValueType = GetType(Decimal)
        PriceColumn.DefaultCellStyle.Format = DecimalFormat

        ' Edit mode loads the adjustment, and View mode loads the logged old object and disables
        ' saving. Any other state gets a newly generated adjustment number.
        If _State = StatusForm.Edit Then
            If Not _EditedObject Is Nothing Then LoadData(_EditedObject)
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim ListObj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(ListObj)
                End If
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        Else
            AdjustmentNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Adjustment, AdjustmentID, StrAdjustmentNo)
        End If

        AddPriviewFileName()
        If Not IsInitializing Then SetStatusReady()

    End Sub

    Private Sub AddPriviewFileName()
        Dim AllInvoiceTemplate = SQL.AllInvoiceTemplate
        If Not AllInvoiceTemplate Is Nothing AndAlso AllInvoiceTemplate.Count > 0 Then
            Dim JournalInvoice = AllInvoiceTemplate.Where(Function(q) q.InvoiceType = StrJournalNo AndAlso q.FormType = "Form").Select(Function(q) q).ToList
            If Not JournalInvoice Is Nothing AndAlso JournalInvoice.Count > 0 Then
                ' The template flagged with DefaultInvoice = 1 wins, and otherwise the first
                ' journal template is used.
                DefaultJournalInvoice = JournalInvoice.Where(Function(q) q.DefaultInvoice = 1).Select(Function(q) q).FirstOrDefault
                If DefaultJournalInvoice Is Nothing Then DefaultJournalInvoice = JournalInvoice(0)
                ' The submenu is built only when more than one journal template exists. With a
                ' single one, only DefaultJournalInvoice is set.
                If JournalInvoice.Count > 1 OrElse DefaultJournalInvoice Is Nothing Then
                    For Each Inv In JournalInvoice
                        Dim BtnFn As New ToolStripMenuItem(Inv.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        ' The item's Name carries the template file name, which the click handler
                        ' passes to Print.
                        BtnFn.Name = Inv.FileName
                        BtnFn.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(BtnFn)
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub PreviewPurchaseFileNameClick(sender As Object, e As EventArgs)
        Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Print(True, Nothing, ts.Name)
    End Sub

    Private Function LoadDetail(sd As AdjustmentDetail, IsParent As Boolean, dtcomb As DataTable _
                                , snlist As List(Of ProductSerialNumberInherit), vouclist As List(Of VoucherInherit) _
                                , productlist As List(Of Product), productdet As List(Of ProductDetail) _
                                , productunit As List(Of ProductUnit)) As DataGridViewRow

        Dim RowIdx = VDataGridView1.Rows.Add()
        Dim row = VDataGridView1.Rows(RowIdx)

        Dim Product As Product = Nothing
        ' Without a preloaded product list, each loaded row runs its own database lookup.
        If productlist Is Nothing Then
            Product = CType(SQL, AdoNetOOP.SQLFramework).SelectObject(Of Product)(DbColumns.ProductNo, sd.ProductNo, "")
        Else
            Product = (From q As Product In productlist
                       Where q.ProductNo = sd.ProductNo
                       Select q).FirstOrDefault
        End If
        If Not IsParent Then
            SetRowVisibility(Product, row)
        End If

        ' The saved unit, price, quantity and warehouse are written after UpdateRow, so they are
        ' the final cell contents.
        UpdateRow(RowIdx, Product, False, productlist, productdet, productunit)

        row.Cells(UnitColumn.Index).Value = sd.UnitName
        row.Cells(PriceColumn.Index).Value = sd.Price
        row.Cells(DetailNoColumn.Index).Value = sd.AdjustmentDetailNo
        row.Cells(QtyColumn.Index).Value = sd.Qty
        row.Cells(WarehouseColumn.Index).Value = sd.WarehouseNo

        ' A product matching sd.ProductNo is required, because Product is read here without a
        ' Nothing check.
        If Product.ProductControlTypeNo = 3 Or Product.ProductControlTypeNo = 2 Then
            ' The Tag is set even when no serial matches, so it becomes an empty list rather than
            ' Nothing. snlist must not be Nothing for these types.
            Dim [single] = (From q In snlist Where q.DetailNo = sd.AdjustmentDetailNo Select q).ToList
            row.Cells(SerialNumberColumn.Index).Tag = [single]
            If Not [single] Is Nothing Then AllRowSN.AddRange([single])
        ElseIf Product.ProductControlTypeNo = 5 Then
            Dim [single] = (From q In vouclist Where q.DetailNo = sd.AdjustmentDetailNo Select q).ToList
            row.Cells(SerialNumberColumn.Index).Tag = [single]
            If Not [single] Is Nothing Then AllRowVoucher.AddRange([single])
        ElseIf Product.ProductControlTypeNo = 6 Then
            ' The filter keeps the rows whose AdjustmentDetailNo equals this detail number,
            ' compared as a quoted string.
            Dim singles = dtcomb.Select(AdjustmentDetailNo & "='" & sd.AdjustmentDetailNo & "'")
            ' CopyToDataTable throws on an empty sequence, so the Tag is only set when at least
            ' one row matches.
            If singles.Length > 0 Then
                row.Cells(SerialNumberColumn.Index).Tag = singles.CopyToDataTable
            End If
            singles = Nothing
        End If

        Return row
    End Function

    Private Sub SetReadonly(ByVal row As DataGridViewRow, ByVal MasterRow As DataGridViewRow, detailGrp As List(Of ProductDetail))
        row.Cells(ProductIDColumn.Index).ReadOnly = True
        ' ParentColumn holds the master row object itself, and saving later matches it by
        ' reference.
        row.Cells(ParentColumn.Index).Value = MasterRow
        row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(QtyColumn.Index).ReadOnly = True
        row.Cells(PriceColumn.Index).ReadOnly = True
        row.Cells(UnitColumn.Index).ReadOnly = True
        row.Cells(WarehouseColumn.Index).ReadOnly = True
        row.Cells(QtyColumn.Index).ReadOnly = True
        row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The detail is matched on the master row's current index. Only the first match is kept.
        Dim detail = From q As ProductDetail In detailGrp Where q.ParentRowIndex = MasterRow.Index Select q
        If detail.Count > 0 Then
            row.Cells(ProductDetailColumn.Index).Value = detail.ToList(0)
        End If
    End Sub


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

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

    Private Function ConvertRowToObject(ByVal parentrows As DataGridViewRow(), ByVal NewRI As Adjustment _
                                            , ByRef OrderListObjek As List(Of AdjustmentDetail), ByRef i As Integer _
                                            , ByRef AllSN As List(Of ProductSerialNumberInherit) _
                                            , ByRef AllVouc As List(Of VoucherInherit) _
                                            , ByRef AllComb As List(Of AdjustmentDetailCombination)) As Boolean
        For Each prow In parentrows
            Dim detailobject As New AdjustmentDetail
            With prow
                If .IsNewRow Then
                ' A row without a product number is skipped silently, even if a quantity was
                ' typed.
                ElseIf .Cells(ProductNoColumn.Index).Value Is Nothing Then
                    Continue For
                ' Blank quantity is rejected, but zero passes these checks.
                ElseIf .Cells(QtyColumn.Index).Value Is Nothing Then
                    ShowQtyWarning()
                    Return False
                ElseIf .Cells(QtyColumn.Index).Value.ToString = "" Then
                    ShowQtyWarning()
                    Return False
                Else
                    ' Price is required and must not be negative only for positive adjustments.
                    ' Other rows may leave it blank, and it is then stored as 0.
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
                    If WarehouseCell.Value Is Nothing Then
                        ShowSelectWarehouseWarning()
                        Return False
                    End If

                    ' The counter is ByRef and shared with the caller, so numbering continues
                    ' across calls. It is incremented before use, so a counter of 0 gives the
                    ' suffix "-0001", and 12 gives "-0012".
                    i += 1
                    detailobject.AdjustmentDetailNo = NewRI.AdjustmentNo & "-" & i.ToString("0000")
                    ' The detail number is written back into the grid so that child rows handled
                    ' later in this pass can read their parent's number through ParentColumn.
                    .Cells(DetailNoColumn.Index).Value = detailobject.AdjustmentDetailNo
                    detailobject.AdjustmentNo = NewRI.AdjustmentNo
                    detailobject.ProductNo = .Cells(ProductNoColumn.Index).Value.ToString
                    detailobject.WarehouseNo = WarehouseCell.Value

                    If Not .Cells(ParentColumn.Index).Value Is Nothing Then
                        ' The parent is found by row reference, not by index, so the link survives
                        ' rows being reordered. The parent's DetailNoColumn must already hold a
                        ' number, either from this pass or from loading.
                        Dim rows = (From q In VDataGridView1.Rows.Cast(Of Object)() Where CType(q, DataGridViewRow) Is CType(.Cells(ParentColumn.Index).Value, DataGridViewRow) Select CType(q, DataGridViewRow))
                        If rows.Count > 0 Then
                            detailobject.ParentAdjustmentDetailNo = rows(0).Cells(DetailNoColumn.Index).Value.ToString
                        End If
                    End If

                    ' A row linked to a transfer-out detail is rejected while the positive
                    ' checkbox is ticked.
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

                    ' Quantity is always stored as a non-negative amount, so an entry of -5 is
                    ' saved as 5.
                    detailobject.Qty = Abs(CDec(.Cells(QtyColumn.Index).Value))
                    If detailobject.Qty < 0 Then detailobject.Qty = -detailobject.Qty

                    If UnitCell.Value Is Nothing Then
                        detailobject.UnitName = ""
                    Else
                        detailobject.UnitName = UnitCell.Value.ToString
                    End If

                    Dim p = CType(.Cells(ProductIDColumn.Index).Tag, Product)

                    ' Control types 2 and 3 carry serial-number lists, type 5 carries voucher
                    ' lists, and type 6 carries a combination DataTable, all stored in the serial
                    ' cell's Tag.
                    If Not .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        If p.ProductControlTypeNo = 3 Or p.ProductControlTypeNo = 2 Then
                            Dim thissnli As List(Of ProductSerialNumberInherit) = CType(.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                            If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                ShowSNCantNullWarning()
                                Return False
                            ElseIf thissnli.Count = 0 Then
                                ShowSNCantNullWarning()
                                Return False
                            End If

                            ' Each serial is copied into a new object. QtyOut is Qty times
                            ' SNDetail, so Qty 2 with SNDetail 3 gives 6.
                            Dim ListSnAsset = From q In thissnli
                                              Let sn = New ProductSerialNumberInherit With _
                                                {
                                                    .SerialNumberNo = q.SerialNumberNo,
                                                    .SerialNumber = q.SerialNumber,
                                                    .CurrentSN = q.CurrentSN,
                                                    .CurrentSerialNumberNo = q.CurrentSerialNumberNo,
                                                    .QtyOut = CDec(q.Qty * q.SNDetail)
                                                }
                                              Select sn
                            AllSN.AddRange(ListSnAsset.ToList)
                        ElseIf p.ProductControlTypeNo = 5 Then
                            Dim thissnli As List(Of VoucherInherit) = CType(.Cells(SerialNumberColumn.Index).Tag, List(Of VoucherInherit)).ToList
                            If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                ShowVoucherCantNullWarning()
                                Return False
                            ElseIf thissnli.Count = 0 Then
                                ShowVoucherCantNullWarning()
                                Return False
                            End If

                            Dim ListSnAsset = (From q In thissnli
                                              Let sn = New VoucherInherit With _
                                                {
                                                    .VoucherNo = q.VoucherNo,
                                                    .Voucher = q.Voucher
                                                }
                                              Select sn)
                            AllVouc.AddRange(ListSnAsset.ToList)
                        ElseIf p.ProductControlTypeNo = 6 Then
                            If .Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                ShowCombinationCantNullWarning()
                                Return False
                            End If
                            Dim SingleCombi As DataTable = .Cells(SerialNumberColumn.Index).Tag

                            Dim list = (From q As DataRow In SingleCombi
                                Let comb = New AdjustmentDetailCombination With _
                                    {
                                    .AdjustmentNoCombination = q(StrAdjustmentNoCombination),
                                    .DetailNo = q(DetailNo),
                                    .ProductNo = q(ProductNo),
                                    .ProductNoCombination = q(StrProductNoCombination),
                                    .Qty = q(StrQty)
                                    }
                                        Select comb)

                            AllComb.AddRange(list)
                        End If
                    Else
                        ' When nothing was picked, only serial and voucher types are rejected.
                        ' Other types, including 6, pass without error.
                        If p.ProductControlTypeNo = 3 Or p.ProductControlTypeNo = 2 Then
                            ShowSNCantNullWarning()
                            Return False
                        ElseIf p.ProductControlTypeNo = 5 Then
                            ShowVoucherCantNullWarning()
                            Return False
                        End If
                    End If

                    ' The detail is appended only after every check passes. A False return still
                    ' leaves earlier rows in the ByRef lists and their new detail numbers in the
                    ' grid.
                    OrderListObjek.Add(detailobject)
                End If
            End With
        Next

        Return True
    End Function

    Private Sub UpdateSN(ByVal RowIdx As Integer, ByVal obj As AdjustmentDetail, ByVal AllSN As List(Of ProductSerialNumber) _
                                                        , ByVal AllSNDetail As List(Of ProductSerialNumberDetail))

        Dim row = VDataGridView1.Rows(RowIdx)

        ' Details are joined to serials on SerialNumberNo and limited to this adjustment detail.
        ' Serials with no matching detail are left out.
        row.Cells(SerialNumberColumn.Index).Tag = (From dtl In AllSNDetail
                                Group Join sn In AllSN On dtl.SerialNumberNo Equals sn.SerialNumberNo
                                    Into snl = Group
                                    From sn In snl
                                Where dtl.DetailNo = obj.AdjustmentDetailNo
                                Select sn).ToList

    End Sub

End Class
