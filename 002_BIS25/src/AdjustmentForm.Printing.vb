Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio.MySettings
Imports DevExpress.XtraReports.UI

Partial Public Class AdjustmentForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Function LoadSODetail(dets As ItemTransferOutDetail, IsParent As Boolean, dtcomb As DataTable, snlist As List(Of ProductSerialNumberInherit), vouclist As List(Of VoucherInherit)) As DataGridViewRow


        With dets
            Dim ID As Integer = VDataGridView1.Rows.Add()
            With VDataGridView1.Rows(ID)
                Dim p = SQL.SelectObject(Of Product)(DbColumns.ProductNo, dets.ProductNo)
                If Not IsParent Then
                    SetRowVisibility(p, VDataGridView1.Rows(ID))
                End If
                UpdateRow(ID, p, False, Nothing, Nothing, Nothing)

                .Cells(QtyColumn.Index).Value = dets.Qty
                .Cells(UnitColumn.Index).Value = dets.UnitName.Trim
                .Cells(WarehouseColumn.Index).ReadOnly = True
                .Cells(ItemTransferOutNoColumn.Index).Value = dets.ItemTransferOutNo
                .Cells(ItemTransferOutDetailNoColumn.Index).Value = dets.ItemTransferOutDetailNo
                .Cells(UnitColumn.Index).Value = dets.UnitName
                Select Case p.ProductControlTypeNo
                    Case EnumProductControlType.ExpControl, EnumProductControlType.SNControl
                        Dim Sel = (From k In snlist Where k.DetailNo = dets.ItemTransferOutDetailNo Select k).ToList
                        .Cells(SerialNumberColumn.Index).Tag = Sel
                        If Sel IsNot Nothing Then AllRowSN.AddRange(Sel)
                    Case EnumProductControlType.Voucher
                    Case EnumProductControlType.Combination
                        Dim dr = dtcomb.Select(DbColumns.ItemTransferOutDetailNo & "='" & dets.ItemTransferOutDetailNo & "'")
                        If dr.Length > 0 Then .Cells(SerialNumberColumn.Index).Tag = dr.CopyToDataTable

                        dr = Nothing
                End Select

                Return VDataGridView1.Rows(ID)
            End With
        End With
    End Function

    Private Sub BrowseItemTransferOutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrowseItemTransferOutToolStripMenuItem.Click
        Dim f As New MultiSelectForm
        f.BrowseType = MultiSelectForm.BrowseTypes.TrfOut
        f.Source = _SelectedSQ
        If f.ShowDialog = DialogResult.OK Then
            _SelectedSQ.Clear()
            _SelectedSQ.AddRange(f.CheckedObjects.ToArray)
            For i = 0 To _SelectedSQ.Count - 1
                Dim Sel As String = _SelectedSQ(i)
                If (From r As DataGridViewRow In VDataGridView1.Rows Where Not r.IsNewRow AndAlso Convert.ToString(r.Cells(ItemTransferOutNoColumn.Index).Value) = Sel).Any Then Continue For
                Dim dets = SQL.SelectItemTransferOutDetailByItemTransferOutNo(Sel, True)
                Dim tro = SQL.SelectObject(Of ItemTransferOut)(DbColumns.ItemTransferOutNo, Sel)
                Dim dtcomb = SQL.SelectInherit(Query.EnumSelectInheritType.ItemTransferOutDetailCombinationView, " WHERE " & DbTable.ItemTransferOutDetailCombination & "." & DbColumns.ItemTransferOutNo & "='" & Sel & "'")
                Dim sn = SQL.SelectSerialNumberByItemTransferOutNo(Sel)

                Dim par = (From k In dets Where k.ParentItemTransferOutDetailNo Is Nothing Select k).ToList

                Dim vouclist As List(Of VoucherInherit) = Nothing
                For Each k In par
                    Dim p = k
                    Dim Row = LoadSODetail(k, True, dtcomb, sn, vouclist)
                    'Load Child
                    Dim clds = (From kk In dets Where kk.ParentItemTransferOutDetailNo = p.ItemTransferOutDetailNo Select kk).ToList
                    Dim Prods = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "='" & p.ProductNo & "'")
                    Row.Cells(WarehouseColumn.Index).Value = tro.FromWarehouseNo
                    For Each kk In clds
                        Dim ch = kk
                        Dim Rw = LoadSODetail(kk, False, dtcomb, sn, vouclist)
                        SetReadonly(Rw, Row, Prods)
                        Rw.Cells(WarehouseColumn.Index).Value = tro.FromWarehouseNo

                    Next
                Next

            Next
        End If
        f.Dispose()
    End Sub

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        If BarcodeMultiTypeTextBox.Text.Trim = "" Then
            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
        Else
            Dim barcode = BarcodeMultiTypeTextBox.Text.Trim.Replace("'", "")

            Dim cond = " WHERE " & DbTable.Product & "." & DbColumns.ProductID & "='" & barcode & "' OR " _
                                   & DbTable.Product & "." & DbColumns.BarcodeNo & "='" & barcode & "'"
            Dim Prod = SQL.SelectCteInherit(Query.EnumSelectInheritType.ProductInherit, cond)
            If Prod.Rows.Count > 0 Then
                Dim ID As Integer = VDataGridView1.Rows.Add
                UpdateRow(ID, Prod.Rows(0), True, Nothing, Nothing, Nothing)
            End If
            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
        End If
    End Sub

    Private Sub QTabPage1_Activated(sender As Object, e As EventArgs)

    End Sub

    Private Sub VDataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles VDataGridView1.DataError
        e.Cancel = True
    End Sub

    Private Sub VDataGridView1_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles VDataGridView1.UserDeletedRow
        DeleteChildRow(e.Row)
    End Sub

    Sub Print(isPreview As Boolean, Optional Adjusment As String = Nothing, Optional InvoiceFileName As String = Nothing)
        Dim ModuleID As BISFramework.Query.OtherModuleItemTypes = BISFramework.Query.OtherModuleItemTypes.ForcedTransaction
        Dim InvNo = ""
        If Not Adjusment Is Nothing Then
            InvNo = Adjusment
        ElseIf Not _EditedObject Is Nothing Then
            InvNo = _EditedObject.AdjustmentNo
        End If
        Dim TheAdjusment = SQL.SelectObject(Of Adjustment)(BISFramework.DbColumns.AdjustmentNo, InvNo)

        If Not isPreview Then
            If SQL.HasOtherModule(ModuleID, BISFramework.Query.ObjectTypes.Print) Then
                If Not TheAdjusment Is Nothing Then
                    If TheAdjusment.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(TheAdjusment.AdjustmentID)
                        Exit Sub
                    End If
                End If
            End If
        End If

        Dim dts As New List(Of PrintAdjustmentInvoice)
        For Each r As DataGridViewRow In VDataGridView1.Rows
            If r.IsNewRow Then Continue For
            Dim d As New PrintAdjustmentInvoice
            If r.Cells(ProductIDColumn.Index).Value Is Nothing Then
                d.ProductNo = ""
            ElseIf r.Cells(ProductIDColumn.Index).Value.ToString.Trim = "" Then
                d.ProductNo = ""
            Else
                d.ProductNo = r.Cells(ProductIDColumn.Index).Value.ToString
            End If

            If r.Cells(ProductNameColumn.Index).Value Is Nothing Then
                d.ProductName = ""
            ElseIf r.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                d.ProductName = ""
            Else
                d.ProductName = r.Cells(ProductNameColumn.Index).Value.ToString
            End If

            If r.Cells(QtyColumn.Index).Value Is Nothing Then
                d.Qty = 0
            ElseIf r.Cells(QtyColumn.Index).Value.ToString.Trim = "" Then
                d.Qty = 0
            Else
                d.Qty = r.Cells(QtyColumn.Index).Value
            End If

            If r.Cells(UnitColumn.Index).Value Is Nothing Then
                d.UnitName = ""
            ElseIf r.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                d.UnitName = ""
            Else
                d.UnitName = r.Cells(UnitColumn.Index).Value.ToString
            End If
            If r.Cells(PriceColumn.Index).Value Is Nothing Then
                d.Price = 0
                d.Total = 0
            ElseIf r.Cells(PriceColumn.Index).Value.ToString.Trim = "" Then
                d.Price = 0
                d.Total = 0
            Else
                d.Price = r.Cells(PriceColumn.Index).Value
                d.Total = d.Price * d.Qty
            End If

            If r.Cells(WarehouseColumn.Index).Value Is Nothing Then
                d.Warehouse = ""
            ElseIf r.Cells(WarehouseColumn.Index).Value.ToString.Trim = "" Then
                d.Warehouse = ""
            Else
                d.Warehouse = r.Cells(WarehouseColumn.Index).Value.ToString
            End If
            d.AdjustmentID = AdjustmentNoMultiTypeTextBox.Text
            d.Description = DescriptionMultiTypeTextBox.Text
            d.AdjustmentDate = TransferDateTimePicker.Value
            If IsPositiveCheckBox.Checked Then
                d.IsPositive = "ya"
            Else
                d.IsPositive = "tidak"
            End If

            If Not AdjusmentAccountNoMultiColumnComboBox.SelectedValue Is Nothing AndAlso AdjusmentAccountNoMultiColumnComboBox.SelectedValue.ToString <> "" Then
                d.AdjustmentAccount = AdjusmentAccountNoMultiColumnComboBox.Text
            Else
                d.AdjustmentAccount = ""
            End If


            Dim Comp = SQL.TheCompanyProfile
            If Not Comp Is Nothing Then
                d.CompanyName = Comp.CompanyName
            End If


            dts.Add(d)
        Next

        Dim InvName As String = ""
        If Not DefaultJournalInvoice Is Nothing Then
            InvName = DefaultJournalInvoice.FileName
        End If
        If Not InvoiceFileName Is Nothing Then InvName = InvoiceFileName
        If InStr(InvName, ".repx", CompareMethod.Text) <= 0 Then InvName &= ".repx"

        InvName = MySettings.ReportFolder & "\" & InvName
        If Not My.Computer.FileSystem.FileExists(InvName) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If

        Dim InvNumb As String = AdjustmentNoMultiTypeTextBox.Text
        If Not _EditedObject Is Nothing Then InvNumb = _EditedObject.AdjustmentNo

        Dim fms = (From k In My.Application.OpenForms.OfType(Of ReportForm) Where k.InvoiceType = ReportForm.InvoiceTypes.Adjustment AndAlso k.InvoiceNo = InvNumb)

        If fms.Count > 0 Then
            If isPreview Then
                Dim nn = fms.ToList
                MainForm.TabControl1.SelectForm(nn(0))
            Else
                'Create New One
                Dim rpt As New ReportForm
                rpt.InvoiceType = ReportForm.InvoiceTypes.Adjustment
                rpt.IsInvoice = True
                rpt.InvoiceNo = InvNo
                rpt.ReportPath = InvName
                Dim theRep As New Global.DevExpress.XtraReports.UI.XtraReport
                theRep.LoadLayout(InvName)
                theRep.DataSource = dts
                rpt.DocumentViewer1.DocumentSource = theRep

                If isPreview Then
                    ShowForm(rpt)
                    SelectForm(rpt)
                Else
                    rpt.PrintReport()
                    rpt.Dispose()
                End If
            End If
        Else
            Dim rpt As New ReportForm
            rpt.InvoiceType = ReportForm.InvoiceTypes.Adjustment
            rpt.IsInvoice = True
            rpt.InvoiceNo = InvNo
            rpt.ReportPath = InvName
            Dim theRep As New Global.DevExpress.XtraReports.UI.XtraReport
            theRep.LoadLayout(InvName)
            theRep.DataSource = dts
            rpt.DocumentViewer1.DocumentSource = theRep
            If isPreview Then
                ShowForm(rpt)
                SelectForm(rpt)
            Else
                rpt.PrintReport()
                rpt.Dispose()
            End If
        End If

    End Sub
    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then Print(True)
        Else
            Print(True)
        End If
    End Sub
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
        Save(False, True)
    End Sub

    Private Sub GetClipboardButton_Click(sender As Object, e As EventArgs) Handles GetClipboardButton.Click
        Dim lines As Char() = New Char() {vbCrLf, vbLf}
        Dim Rows() As String = Clipboard.GetText.Split(lines)
        For i = 0 To Rows.Length - 1
            If Rows(i).Trim = "" Then Continue For
            Dim cels() As String = Rows(i).Split(vbTab)

            Dim Prod = SQL.SelectObject(Of Product)(DbColumns.ProductID, cels(0).ToUpper)
            If Prod Is Nothing Then Continue For
            Dim ID As Integer = VDataGridView1.Rows.Add
            With VDataGridView1.Rows(ID)
                .Cells(ProductIDColumn.Index).Value = cels(0)
                UpdateRow(ID, Prod, True, Nothing, Nothing, Nothing)
                'Update Kolom lainnya
                'Cells(1) = Nama
                'Cells (2) = Unit
                'Cells (3) = Qty
                If cels.Length > 1 Then
                    .Cells(ProductNameColumn.Index).Value = Prod.ProductName
                    If cels.Length > 2 Then
                        Dim uCell As DataGridViewComboBoxCell = .Cells(UnitColumn.Index)
                        Dim dLst = CType(uCell.DataSource, List(Of ProductUnit))
                        Dim dProds = From k In dLst Where k.UnitName.Trim = cels(2).Trim Select k

                        If dProds.Count = 0 Then
                            Dim np As New ProductUnit()
                            np.ProductNo = Prod.ProductNo
                            np.UnitName = cels(2)
                            np.ConvertionValue = 1
                            dLst.Insert(0, np)
                            uCell.Value = np.UnitName
                            uCell.DataSource = dLst
                        Else
                            uCell.Value = dProds(0).UnitName
                            uCell.DataSource = dLst
                        End If


                        If cels.Length > 3 Then
                            .Cells(QtyColumn.Index).Value = cels(3)
                        End If
                    End If
                End If
            End With
            cels = Nothing

        Next
        Rows = Nothing
    End Sub

    Private Sub SplitButton2_Click(sender As Object, e As EventArgs) Handles SplitButton2.Click
    End Sub

    ''' <summary>
    ''' A number equal to the loaded adjustment, or a logged adjustment being viewed, loads nothing.
    ''' Another number found in the database is loaded for editing; an unknown one leaves the form as
    ''' it is.
    ''' </summary>
    Private Sub FindData()
        If Status = StatusForm.Edit Then
            If _EditedObject.AdjustmentID.ToUpper.Trim = AdjustmentNoMultiTypeTextBox.Text.Trim.ToUpper Then Return
        ElseIf Status = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then Return
        End If
        Dim adj As Adjustment = SQL.SelectObject(Of Adjustment)(DbColumns.AdjustmentID, AdjustmentNoMultiTypeTextBox.Text, "")
        If adj IsNot Nothing Then
            Status = StatusForm.Edit
            _EditedObject = adj
            LoadData(adj)
        End If
    End Sub

    Private Sub AdjustmentNoMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles AdjustmentNoMultiTypeTextBox.KeyPress
        If e.KeyChar = ChrW(13) Then
            FindData()
        End If
    End Sub

    Private Sub AdjustmentNoMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles AdjustmentNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    ''' <summary>
    ''' The created/edited line describes the loaded adjustment only, so it shows while the box holds
    ''' that adjustment's number and hides once another number is typed.
    ''' </summary>
    Private Sub AdjustmentNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles AdjustmentNoMultiTypeTextBox.TextChanged
        InfoLabel.Visible = _EditedObject IsNot Nothing AndAlso InfoLabel.Text <> "" AndAlso
            _EditedObject.AdjustmentID.Trim.ToUpper = AdjustmentNoMultiTypeTextBox.Text.Trim.ToUpper
    End Sub

    ''' <summary>
    ''' A price is asked for only on value adjustments (positive ones, which Save checks), so the
    ''' price column shows only while the box is ticked.
    ''' </summary>
    Private Sub IsPositiveCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles IsPositiveCheckBox.CheckedChanged
        PriceColumn.Visible = IsPositiveCheckBox.Checked
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub

    Private Sub VDataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            Return
        ElseIf e.ColumnIndex = UnitColumn.Index Then

        End If
    End Sub

    ''' <summary>
    ''' The unit combo accepts typed text with suggestions taken from its list.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cd As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)
            cd.DropDownStyle = ComboBoxStyle.DropDown
            cd.AutoCompleteMode = AutoCompleteMode.Suggest
            cd.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

    ''' <summary>
    ''' The flag is set before EndEdit because EndEdit raises CellEndEdit, which then skips the typed
    ''' text lookup that would overwrite the browsed product.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim brow As New BrowseForm
            brow.BrowseType = BrowseForm.BrowseTypes.AllProductIncludeGroup
            If brow.ShowDialog = DialogResult.OK Then
                IsTextButtonClicked = True
                VDataGridView1.EndEdit()
                IsTextButtonClicked = False
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, brow.SelectedObject, True, Nothing, Nothing, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            brow.Dispose()
        End If
    End Sub

    Private Sub VDataGridView1_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If ShowUserDeletingRowWarning() = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the direct children of the given row. The index moves on only when nothing was removed,
    ''' because Remove shifts the following rows up.
    ''' </summary>
    Private Sub DeleteChildRow(ByVal parentrow As DataGridViewRow)
        Dim j As Integer = 0
        While j <= VDataGridView1.Rows.Count - 1
            Dim row As DataGridViewRow = VDataGridView1.Rows(j)
            If row IsNot parentrow AndAlso row.Cells(ParentColumn.Index).Value Is parentrow Then
                VDataGridView1.Rows.Remove(row)
            Else
                j += 1
            End If
        End While
    End Sub

    ''' <summary>
    ''' Each child's quantity becomes its ProductDetail quantity times the parent's quantity.
    ''' </summary>
    Private Sub UpdateChildRow(ByVal RowIdx As Integer)
        Dim MainRow As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        For Each row As DataGridViewRow In VDataGridView1.Rows
            If row Is MainRow Then Continue For
            If row.Cells(ParentColumn.Index).Value Is MainRow AndAlso row.Cells(ProductDetailColumn.Index).Value IsNot Nothing Then
                Dim detail As ProductDetail = CType(row.Cells(ProductDetailColumn.Index).Value, ProductDetail)
                row.Cells(QtyColumn.Index).Value = detail.Qty * CDec(MainRow.Cells(QtyColumn.Index).Value)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A typed code is looked up upper-cased; an unknown code reaches UpdateRow as Nothing and clears
    ''' the row. A changed quantity rescales the row's components.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then Return
            If Not IsTextButtonClicked Then
                Dim p As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, p, True, Nothing, Nothing, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            IsTextButtonClicked = False
        ElseIf e.ColumnIndex = QtyColumn.Index Then
            UpdateChildRow(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Type 6 opens the combination dialog, other non-1 control types the serial dialog; the row
    ''' quantity then follows the choice.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.RowIndex < 0 OrElse e.ColumnIndex <> SerialNumberColumn.Index Then Return
        Dim row As DataGridViewRow = VDataGridView1.Rows(e.RowIndex)
        Dim p As Product = CType(row.Cells(ProductIDColumn.Index).Tag, Product)
        If p Is Nothing Then Return
        If p.ProductControlTypeNo = EnumProductControlType.Combination Then
            Dim frm As New CombinationForms
            frm.Product = p
            If TypeOf row.Cells(SerialNumberColumn.Index).Tag Is DataTable Then frm.dt = row.Cells(SerialNumberColumn.Index).Tag
            If frm.ShowDialog() = DialogResult.OK Then
                row.Cells(SerialNumberColumn.Index).Tag = frm.dt
                row.Cells(QtyColumn.Index).Value = frm.Total
            End If
            frm.Dispose()
        ElseIf p.ProductControlTypeNo <> EnumProductControlType.NoControl Then
            Dim frm As New SerialNumberForm
            frm.Product = p
            ' A negative adjustment takes serials out of stock; a positive one brings them in.
            frm.IsIn = IsPositiveCheckBox.Checked
            If row.Cells(SerialNumberColumn.Index).Tag IsNot Nothing AndAlso Not TypeOf row.Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                frm.RowSN = CType(row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
            End If
            ' The pool loses this row's serials before the dialog's choice is added back, so
            ' AllRowSN holds each row's selection once.
            Dim TotalSN As List(Of ProductSerialNumberInherit) = AllRowSN.ToList
            If frm.RowSN IsNot Nothing Then
                TotalSN = (From p1 In TotalSN
                           Where Not (From k In frm.RowSN Select k.ProductSerialNumberID).Contains(p1.ProductSerialNumberID)
                           Select p1).ToList
            End If
            frm.AllRowSN = AllRowSN
            If frm.ShowDialog() = DialogResult.OK Then
                row.Cells(SerialNumberColumn.Index).Tag = frm.RowSN
                row.Cells(QtyColumn.Index).Value = frm.RowSN.Sum(Function(x) x.Qty)
                TotalSN.AddRange(frm.RowSN)
                AllRowSN = TotalSN
            End If
            frm.Dispose()
        End If
    End Sub
End Class
