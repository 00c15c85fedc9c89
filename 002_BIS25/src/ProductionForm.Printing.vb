' Handles the production form's serial-number and combination pop-ups, record lookup,
' other-account grid editing, invoice printing and the loading of a stored or logged production
' run into the grids. The detail grid (VDataGridView1) and result grid (VDataGridView3) keep
' per-line data in cell Tags: a Product on the ProductID cell, and on the serial-number cell
' either a DataTable of combination components or a List of ProductSerialNumberInherit. AllRowSN
' and AllROwSN2 hold the serial numbers already assigned across all detail lines and all result
' lines. LoadProduction seeds them, and the click handlers replace them after each accepted
' dialog. Print reads the result grid into a list of PrintProductionInvoice records and binds it
' to a DevExpress report layout loaded from the report folder. LoadData and LoadLogData both
' gather records into one untyped list and hand it to LoadProduction, which sorts them out by
' type.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control

Partial Public Class ProductionForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Opens an editor for a detail-grid line when its serial-number cell is clicked, and the
    ''' product kind on the ProductID cell's Tag decides which one. Combination products get
    ''' CombinationForms with the line's DataTable. Other controlled products get SerialNumberForm
    ''' in outgoing mode (IsIn False). NoControl products and rows without a Product Tag open
    ''' nothing. Changes are written back only when the dialog returns OK.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(ByVal sender As Object, _
                                                ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                                                Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = Me.SerialNumberColumn.Index Then
            Dim Product As Product = DirectCast(Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.ProductIDColumn.Index).Tag, Product)
            If Not Product Is Nothing Then
                If Product.ProductControlTypeNo = EnumProductControlType.Combination Then
                    Dim CombinationForm As New CombinationForms
                    CombinationForm.Product = Product
                    If Not Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag Is Nothing Then
                        ' Only a DataTable Tag is handed to the dialog; any other Tag leaves dt
                        ' unset.
                        If TypeOf Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag Is DataTable Then
                            CombinationForm.dt = Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag
                        End If
                    End If
                    If CombinationForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' On OK the edited table replaces the Tag and the line quantity becomes
                        ' the dialog's Total, so the quantity follows the components.
                        Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag = CombinationForm.dt
                        Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.QtyColumn.Index).Value = CombinationForm.Total
                    End If
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here after its values have been read.
                    CombinationForm.Dispose()
                Else
                    If Product.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                        Dim SerialNumberForm As New SerialNumberForm
                        SerialNumberForm.Product = Product
                        SerialNumberForm.IsIn = False
                        ' DetailNo is passed only when the line already has one, such as a line
                        ' loaded from a stored production; a fresh row leaves it unset.
                        If Not Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.DetailNoColumn.Index).Value Is Nothing Then
                            SerialNumberForm.DetailNo = Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.DetailNoColumn.Index).Value.ToString
                        End If
                        If Not Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag Is Nothing Then
                            ' A DataTable Tag is skipped so that only a serial-number list is
                            ' cast. ToList hands the dialog a new list, so cancelling leaves the
                            ' row's own Tag as it was.
                            If Not TypeOf Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag Is DataTable Then
                                SerialNumberForm.RowSN = DirectCast(Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                            End If
                        End If
                        ' RemainingSN is the shared pool minus this line's own serial numbers,
                        ' matched by ProductSerialNumberID. Example: the pool holds A, B, C and
                        ' this line holds B, so RemainingSN is A, C. If the dialog returns B and
                        ' D, the pool becomes A, C, B, D.
                        Dim RemainingSN As List(Of ProductSerialNumberInherit) = Me.AllRowSN.ToList
                        If Not SerialNumberForm.RowSN Is Nothing Then
                            RemainingSN = (From N In RemainingSN Where Not SerialNumberForm.RowSN.Exists(Function(X) X.ProductSerialNumberID = N.ProductSerialNumberID) Select N).ToList
                        End If
                        ' The dialog gets a copy of the full pool, including this line's own
                        ' numbers.
                        SerialNumberForm.AllRowSN = Me.AllRowSN.ToList
                        If SerialNumberForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag = SerialNumberForm.RowSN
                            ' The line quantity is the sum of the chosen serial numbers' Qty; for
                            ' example, entries of 1, 1 and 3 give 5.
                            Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.QtyColumn.Index).Value = (From O In SerialNumberForm.RowSN Select O.Qty).Sum
                            RemainingSN.AddRange(SerialNumberForm.RowSN)
                            ' The rebuilt pool replaces AllRowSN only on OK; on cancel both the
                            ' pool and the row stay unchanged.
                            AllRowSN = RemainingSN
                        End If
                        SerialNumberForm.Dispose()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the detail grid, applied to the result grid. It uses the column set suffixed 1,
    ''' incoming mode (IsIn True) and the AllROwSN2 pool, so detail and result serial numbers are
    ''' tracked apart.
    ''' </summary>
    Private Sub VDataGridView3_CellContentClick(ByVal sender As Object, _
                                                ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                                                Handles VDataGridView3.CellContentClick
        If e.ColumnIndex = Me.SerialNumberColumn1.Index Then
            Dim Product As Product = DirectCast(Me.VDataGridView3.Rows(e.RowIndex).Cells(Me.ProductIDColumn1.Index).Tag, Product)
            If Not Product Is Nothing Then
                If Product.ProductControlTypeNo = EnumProductControlType.Combination Then
                    Dim CombinationForm As New CombinationForms
                    CombinationForm.Product = Product
                    If Not Me.VDataGridView3.Rows(e.RowIndex).Cells(Me.SerialNumberColumn1.Index).Tag Is Nothing Then
                        If TypeOf Me.VDataGridView3.Rows(e.RowIndex).Cells(Me.SerialNumberColumn1.Index).Tag Is DataTable Then
                            CombinationForm.dt = Me.VDataGridView3.Rows(e.RowIndex).Cells(Me.SerialNumberColumn1.Index).Tag
                        End If
                    End If
                    If CombinationForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.VDataGridView3.Rows(e.RowIndex).Cells(Me.SerialNumberColumn1.Index).Tag = CombinationForm.dt
                        Me.VDataGridView3.Rows(e.RowIndex).Cells(Me.QtyColumn1.Index).Value = CombinationForm.Total
                    End If
                    CombinationForm.Dispose()
                Else
                    If Product.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                        Dim SerialNumberForm As New SerialNumberForm
                        SerialNumberForm.Product = Product
                        SerialNumberForm.IsIn = True
                        If Not Me.VDataGridView3.Rows(e.RowIndex).Cells(Me.DetailNoColumn1.Index).Value Is Nothing Then
                            SerialNumberForm.DetailNo = Me.VDataGridView3.Rows(e.RowIndex).Cells(Me.DetailNoColumn1.Index).Value.ToString
                        End If
                        If Not Me.VDataGridView3.Rows(e.RowIndex).Cells(Me.SerialNumberColumn1.Index).Tag Is Nothing Then
                            If Not TypeOf Me.VDataGridView3.Rows(e.RowIndex).Cells(Me.SerialNumberColumn1.Index).Tag Is DataTable Then
                                SerialNumberForm.RowSN = DirectCast(Me.VDataGridView3.Rows(e.RowIndex).Cells(Me.SerialNumberColumn1.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                            End If
                        End If
                        ' Result-line pool minus this line's own serial numbers, built the same
                        ' way as for the detail grid.
                        Dim RemainingSN As List(Of ProductSerialNumberInherit) = Me.AllROwSN2.ToList
                        If Not SerialNumberForm.RowSN Is Nothing Then
                            RemainingSN = (From N In RemainingSN Where Not SerialNumberForm.RowSN.Exists(Function(X) X.ProductSerialNumberID = N.ProductSerialNumberID) Select N).ToList
                        End If
                        SerialNumberForm.AllRowSN = Me.AllROwSN2.ToList
                        If SerialNumberForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Me.VDataGridView3.Rows(e.RowIndex).Cells(Me.SerialNumberColumn1.Index).Tag = SerialNumberForm.RowSN
                            Me.VDataGridView3.Rows(e.RowIndex).Cells(Me.QtyColumn1.Index).Value = (From O In SerialNumberForm.RowSN Select O.Qty).Sum
                            RemainingSN.AddRange(SerialNumberForm.RowSN)

                            ' Only an accepted dialog changes the result pool.
                            AllROwSN2 = RemainingSN
                        End If
                        SerialNumberForm.Dispose()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub SupplierMultiColumnComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub FindData()
        ' Looks up a production by the number typed in ProductionNoMultiTypeTextBox and loads it.
        ' In Edit state the lookup is skipped when the text matches the record already shown,
        ' ignoring case and outer spaces. For example, " prd-01" against "PRD-01" is a match, so
        ' leaving the box does not reload the record and refill the grids. In View state nothing
        ' happens while a user-log snapshot is shown.
        If Me._State = StatusForm.Edit Then
            If Me._EditedObject.ProductionID.ToUpper.Trim = Me.ProductionNoMultiTypeTextBox.Text.Trim.ToUpper Then Exit Sub
        ElseIf Me._State = StatusForm.View Then
            If Not Me._EditedUserLog Is Nothing Then Exit Sub
        End If
        ' The match is on ProductionID. When nothing is found, the form keeps its current state
        ' and contents.
        Dim Obj As Production = sql.SelectObject(Of Production)(DbColumns.ProductionID, Me.ProductionNoMultiTypeTextBox.Text, "")
        If Not Obj Is Nothing Then
            ' The form switches to Edit and keeps the record, which is what the Edit-state check
            ' above compares against on the next lookup.
            Me.Status = StatusForm.Edit
            Me._EditedObject = Obj
            Me.LoadData(Obj)
        Else

        End If
    End Sub


    Private Sub ProductionNoMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ProductionNoMultiTypeTextBox.KeyPress
        ' Enter runs the lookup, and leaving the box runs it too, so both paths rely on FindData's
        ' early exits to avoid loading the same record twice.
        If e.KeyChar = Chr(Keys.Enter) Then
            Me.FindData()
        End If
    End Sub

    Private Sub ProductionNoMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductionNoMultiTypeTextBox.LostFocus
        Me.FindData()
    End Sub


    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        ' Next passes True as Save's first flag, while Save passes False. Both pass False as the
        ' second flag, which the save-and-print item sets.
        Save(True, False)
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

    Private Sub VDataGridView2_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView2.CellContentClick

    End Sub

    Private Sub VDataGridView2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView2.CellEndEdit
        ' Typing an account ID into the other-account grid looks the account up by that ID in
        ' upper case and fills the row; a null or blank cell is left alone.
        If e.ColumnIndex = Me.VDataGridViewTextboxButtonColumn1.Index Then
            If Me.VDataGridView2.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then

            Else
                If Me.VDataGridView2.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim = "" Then
                Else
                    ' When no ID matches, Account is whatever SelectObject returns, and
                    ' UpdateOtherAccountRow receives it as it is.
                    Dim Account As Account = sql.SelectObject(Of Account)(DbColumns.AccountID, Me.VDataGridView2.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                    UpdateOtherAccountRow(e.RowIndex, Account)
                End If
            End If
        ElseIf e.ColumnIndex = Me.VDataGridViewMultiTypeTextBoxColumn1.Index Then
            ' Amount column: a non-numeric entry is reset to "0" before totals are recalculated,
            ' so CalculateNonExpense only sees numbers. A null cell skips the recalculation.
            If Me.VDataGridView2.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
            Else
                If IsNumeric(Me.VDataGridView2.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                    Me.CalculateNonExpense()
                Else
                    Me.VDataGridView2.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
                    Me.CalculateNonExpense()
                End If
            End If
        End If
    End Sub

    Private Sub VDataGridView2_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles VDataGridView2.RowsRemoved
        ' Deleting other-account rows changes the total, so it is recalculated.
        Me.CalculateNonExpense()
    End Sub
    Private Sub VDataGridView2_TextBoxButtonClicked(ByVal sender As Object, ByVal e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView2.TextBoxButtonClicked
        ' The browse button on the account column picks an account from BrowseForm. On OK, EndEdit
        ' commits any pending cell edit before the row is filled from the chosen account.
        If e.ColumnIndex = Me.AccountIDColumn.Index Then
            Dim Browse As New BrowseForm
            Browse.BrowseType = BrowseForm.BrowseTypes.Account
            If Browse.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.VDataGridView2.EndEdit()
                ' The current cell is flagged dirty while the row is filled, and the flag is
                ' cleared afterwards.
                Me.VDataGridView2.NotifyCurrentCellDirty(True)
                UpdateOtherAccountRow(e.RowIndex, Browse.SelectedObject)
                Me.VDataGridView2.NotifyCurrentCellDirty(False)
            End If
            Browse.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Builds one report record per result-grid line and prints or previews it with the chosen
    ''' layout. Production overrides the number used for the reprint check and for the new report's
    ''' InvoiceNo. Without it, the edited record's ProductionNo is used, or blank for an unsaved
    ''' run. ReportFileName overrides the default invoice layout.
    ''' </summary>
    Private Sub Print(ByVal IsPreview As Boolean, Optional ByVal Production As String = Nothing, Optional ByVal ReportFileName As String = Nothing)
        Dim MyReportV As IEnumerable(Of ReportForm)
        Dim CheckModuleOtherItemType = OtherModuleItemTypes.TabelRekeningBankBeginBalance
        Dim PrintQueue As List(Of PrintProductionInvoice)
        Dim ProductionNo As String = ""
        If Not Production Is Nothing Then
            ProductionNo = Production
        Else
            If Not Me._EditedObject Is Nothing Then
                ProductionNo = Me._EditedObject.ProductionNo
            End If
        End If
        ' Direct printing is refused when the module check passes and the stored production has
        ' already been printed (TotalPrint > 0). Previews skip this check.
        If IsPreview = False Then
            If sql.HasOtherModule(CheckModuleOtherItemType, ObjectTypes.Invoice) Then
                Dim Prod As Production = sql.SelectObject(Of Production)(DbColumns.ProductionNo, ProductionNo, "")
                If Not Prod Is Nothing Then
                    If Prod.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(Prod.ProductionID)
                        Exit Sub
                    End If
                End If
            End If
        End If
        PrintQueue = New List(Of PrintProductionInvoice)
        ' Only the result grid is printed, and the new-row placeholder at its end is skipped.
        For Each row As DataGridViewRow In Me.VDataGridView3.Rows
            If row.IsNewRow Then
                Continue For
            End If
            ' Header fields are copied onto every record because the report's data source is this
            ' flat list of lines.
            Dim Pro As New PrintProductionInvoice
            Pro.ProductionNo = Me.ProductionNoMultiTypeTextBox.Text
            Pro.ProductionDate = Me.ProductionDateTimePicker.Value
            Pro.FinishedDate = Me.FinishedDateTimePicker.Value
            Pro.UserName = sql.LoginUser.UserName
            ' The form description is only a fallback. It is replaced below by the line's
            ' description, which sets Description to Nothing when the line's cell is blank.
            If Not Me.DescriptionMultiTypeTextBox.Text Is Nothing AndAlso Me.DescriptionMultiTypeTextBox.Text.Trim <> "" Then
                Pro.Description = Me.DescriptionMultiTypeTextBox.Text
            End If
            ' Each cell follows the same rule: null or blank gives Nothing for text fields and 0
            ' for quantity and weight; otherwise the cell value is assigned.
            If row.Cells(Me.ProductNoColumn1.Index).Value Is Nothing Then
                Pro.ProductItemNo = Nothing
            Else
                If row.Cells(Me.ProductNoColumn1.Index).Value.ToString.Trim = "" Then
                    Pro.ProductItemNo = Nothing
                Else
                    Pro.ProductItemNo = row.Cells(Me.ProductNoColumn1.Index).Value
                End If
            End If
            If row.Cells(Me.ProductNameColumn1.Index).Value Is Nothing Then
                Pro.ProductItemName = Nothing
            Else
                If row.Cells(Me.ProductNameColumn1.Index).Value.ToString.Trim = "" Then
                    Pro.ProductItemName = Nothing
                Else
                    Pro.ProductItemName = row.Cells(Me.ProductNameColumn1.Index).Value.ToString
                End If
            End If
            If row.Cells(Me.QtyColumn1.Index).Value Is Nothing Then
                Pro.ProductItemQty = 0
            Else
                If row.Cells(Me.QtyColumn1.Index).Value.ToString.Trim = "" Then
                    Pro.ProductItemQty = 0
                Else
                    Pro.ProductItemQty = row.Cells(Me.QtyColumn1.Index).Value
                End If
            End If
            If row.Cells(Me.UnitColumn1.Index).Value Is Nothing Then
                Pro.ProductItemUnit = Nothing
            Else
                If row.Cells(Me.UnitColumn1.Index).Value.ToString.Trim = "" Then
                    Pro.ProductItemUnit = Nothing
                Else
                    Pro.ProductItemUnit = row.Cells(Me.UnitColumn1.Index).Value
                End If
            End If
            If row.Cells(Me.WeightColumn1.Index).Value Is Nothing Then
                Pro.ProductItemWeight = 0
            Else
                If row.Cells(Me.WeightColumn1.Index).Value.ToString.Trim = "" Then
                    Pro.ProductItemWeight = 0
                Else
                    Pro.ProductItemWeight = row.Cells(Me.WeightColumn1.Index).Value
                End If
            End If
            If row.Cells(Me.WarehouseNoColumn1.Index).Value Is Nothing Then
                Pro.ProductItemWarehouse = Nothing
            Else
                If row.Cells(Me.WarehouseNoColumn1.Index).Value.ToString.Trim = "" Then
                    Pro.ProductItemWarehouse = Nothing
                Else
                    Pro.ProductItemWarehouse = row.Cells(Me.WarehouseNoColumn1.Index).Value
                End If
            End If
            If row.Cells(Me.DescriptionColumn1.Index).Value Is Nothing Then
                Pro.Description = Nothing
            Else
                If row.Cells(Me.DescriptionColumn1.Index).Value.ToString.Trim = "" Then
                    Pro.Description = Nothing
                Else
                    Pro.Description = row.Cells(Me.DescriptionColumn1.Index).Value
                End If
            End If
            ' Serial numbers are joined into one string, each followed by three spaces; for
            ' example, IDs 11 and 12 give "11   12   ".
            If Not row.Cells(Me.SerialNumberColumn1.Index).Tag Is Nothing Then
                Dim SerialNumber As List(Of ProductSerialNumberInherit) = DirectCast(row.Cells(Me.SerialNumberColumn1.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                For Each sn As ProductSerialNumberInherit In SerialNumber
                    Pro.ProductItemSerialNumber &= CType(sn, ProductSerialNumber).ProductSerialNumberID & "   "
                Next
            End If
            ' CompanyName stays unset when no company profile is loaded.
            If Not sql.TheCompanyProfile Is Nothing Then
                Pro.CompanyName = sql.TheCompanyProfile.CompanyName
            End If
            PrintQueue.Add(Pro)
        Next


        ' The report path starts from the default production invoice's FileName and is replaced by
        ' ReportFileName when that is given. ".repx" is appended unless it already appears in the
        ' name (compared without case), and the result is prefixed with the report folder.
        ' Example: "Prod" becomes ReportFolder\Prod.repx, while "Prod.REPX" is left as it is.
        Dim ReportPath As String = ""
        If Not Me.DefaultProductionInvoice Is Nothing Then
            ReportPath = Me.DefaultProductionInvoice.FileName
        End If
        If Not ReportFileName Is Nothing Then
            ReportPath = ReportFileName
        End If
        If InStr(ReportPath, ".repx", CompareMethod.Text) <= 0 Then
            ReportPath &= ".repx"
        End If
        ReportPath = MySettings.ReportFolder & "\" & ReportPath
        ' A missing layout file stops here with a message, before any report form is created.
        If My.Computer.FileSystem.FileExists(ReportPath) = False Then
            MsgBox("Laporan tidak ditemukan", MsgBoxStyle.Critical, MessageboxTitle)
            Exit Sub
        End If

        ' xID is used to find a report that is already open. It comes from the text box unless a
        ' record is being edited, in which case the record's ProductionNo is used.
        Dim xID As String = Me.ProductionNoMultiTypeTextBox.Text
        If Not Me._EditedObject Is Nothing Then
            xID = Me._EditedObject.ProductionNo
        End If

        ' Finds open ReportForm instances whose InvoiceNo equals xID.
        MyReportV = From V In My.Application.OpenForms.OfType(Of ReportForm)() Where V.InvoiceNo = xID
        If MyReportV.Count > 0 Then
            ' A preview with a matching report already open only switches to its tab, so that
            ' report is not rebuilt from the current grid.
            If IsPreview Then
                Dim MyReport As ReportForm = MyReportV.ToList(0)
                MainForm.TabControl1.SelectForm(MyReport)
            Else
                ' Printing with a matching report open still builds a fresh report from the
                ' current grid rather than reusing the open one.
                Dim MyReport As New ReportForm
                MyReport.InvoiceType = ReportForm.InvoiceTypes.Production
                MyReport.IsInvoice = True
                MyReport.ReportPath = ReportPath
                MyReport.InvoiceNo = ProductionNo
                Dim Report As New DevExpress.XtraReports.UI.XtraReport
                Report.LoadLayout(ReportPath)
                Report.DataSource = PrintQueue
                MyReport.DocumentViewer1.DocumentSource = Report
                If IsPreview Then
                    BISGlobalFunction.ShowForm(MyReport, Nothing)
                    BISGlobalFunction.SelectForm(MyReport)
                Else
                    ' A report form used for printing is never shown and is disposed right after
                    ' printing.
                    MyReport.PrintReport()
                    MyReport.Dispose()
                End If
            End If
        Else
            ' With no matching report open, a new one is built and then either shown as a tab for
            ' preview or printed and disposed.
            Dim MyReport As New ReportForm
            MyReport.InvoiceType = ReportForm.InvoiceTypes.Production
            MyReport.IsInvoice = True
            MyReport.InvoiceNo = ProductionNo
            MyReport.ReportPath = ReportPath
            Dim Report As New DevExpress.XtraReports.UI.XtraReport
            Report.LoadLayout(ReportPath)
            Report.DataSource = PrintQueue
            MyReport.DocumentViewer1.DocumentSource = Report
            If IsPreview Then
                BISGlobalFunction.ShowForm(MyReport, Nothing)
                BISGlobalFunction.SelectForm(MyReport)
            Else
                MyReport.PrintReport()
                MyReport.Dispose()
            End If
        End If
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        ' SplitExpand is set by the split button's open and close handlers. While its drop-down is
        ' open, a click previews only when the item has no sub-items; while it is closed, a click
        ' always previews.
        If Me.SplitExpand Then
            If Me.PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse Me.PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Me.Print(True)
            End If
        Else
            Me.Print(True)
        End If
    End Sub
    Private Sub SplitButton2_DropDownClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        Me.SplitExpand = False
    End Sub
    Private Sub SplitButton2_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitButton2.DropDownOpened
        Me.SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Me.Print(False)
    End Sub

    Private Sub SavePrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePrintToolStripMenuItem.Click
        ' Save-and-print passes True as Save's second argument; this handler does no printing
        ' itself.
        Me.Save(False, True)
    End Sub

    ''' <summary>
    ''' Shows a stored production run with its materials, results, expenses, other accounts, serial
    ''' numbers and combinations. Save and Next follow the update right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As Production)
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Production)
        ' NextButton simply mirrors SaveButton's enabled state.
        NextButton.Enabled = SaveButton.Enabled
        ' Every child table is read with the same filter, whose {0} placeholder is paired with the
        ' one-element no array.
        Dim no As Object() = {obj.ProductionNo}
        Dim where As String = DbColumns.ProductionNo & "={0}"
        Dim all As New List(Of Object)(SQL.SelectTable(Of ProductionDetail)(where, no))
        all.AddRange(SQL.SelectTable(Of ProductionResult)(where, no))
        all.AddRange(SQL.SelectTable(Of ProductionExpense)(where, no))
        all.AddRange(SQL.SelectTable(Of ProductionResultAccount)(where, no))
        all.AddRange(SQL.SelectTable(Of ProductionDetailCombination)(where, no))
        all.AddRange(SQL.SelectTable(Of ProductionResultCombination)(where, no))
        ' The Production is placed first in the combined list. LoadProduction picks it by type
        ' with FirstOrDefault, so only the first Production in the list is used as the header.
        all.Insert(0, obj)
        ' Detail and result serial numbers are fetched separately here, whereas LoadLogData has to
        ' split them itself.
        LoadProduction(all, SQL.SelectSerialNumberByProductionNo(obj.ProductionNo), SQL.SelectSerialNumberByProductionResultsNo(obj.ProductionNo))
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot; its serial-number rows are matched to the lines by
    ''' their detail and result numbers.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' A null or empty snapshot leaves the form unchanged.
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim details As List(Of ProductionDetail) = Allobj.OfType(Of ProductionDetail).ToList
        Dim results As List(Of ProductionResult) = Allobj.OfType(Of ProductionResult).ToList
        Dim snDetail As New List(Of ProductSerialNumberInherit)
        Dim snResult As New List(Of ProductSerialNumberInherit)
        ' A serial number goes to the result list when its DetailNo equals some
        ' ProductionResultNo, and to the detail list otherwise. Example: with results numbered R1
        ' and R2, a serial number with DetailNo R2 goes to snResult and one with D5 goes to
        ' snDetail.
        For Each sn In Allobj.OfType(Of ProductSerialNumberInherit)()
            If results.Exists(Function(r) r.ProductionResultNo = sn.DetailNo) Then snResult.Add(sn) Else snDetail.Add(sn)
        Next
        LoadProduction(Allobj, snDetail, snResult)
    End Sub

    Private Sub LoadProduction(ByVal Allobj As List(Of Object), ByVal snDetail As List(Of ProductSerialNumberInherit), ByVal snResult As List(Of ProductSerialNumberInherit))
        Dim obj As Production = Allobj.OfType(Of Production).FirstOrDefault
        ' Without a Production in the list nothing is shown. Null serial lists become empty lists,
        ' so the per-line filters and the shared pools below do not hold Nothing.
        If obj Is Nothing Then Exit Sub
        If snDetail Is Nothing Then snDetail = New List(Of ProductSerialNumberInherit)
        If snResult Is Nothing Then snResult = New List(Of ProductSerialNumberInherit)
        InfoLabel.Visible = True
        ' Timestamps are shown as day-month-year with 24-hour time.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        ProductionNoMultiTypeTextBox.Text = obj.ProductionID
        ProductionDateTimePicker.Value = obj.ProductionDate
        ' Optional fields overwrite a control only when they have a value, so the finish date
        ' picker and the branch combo keep their previous contents for a record without them. Only
        ' the production type is cleared when missing.
        If obj.FinishDate.HasValue Then FinishedDateTimePicker.Value = obj.FinishDate.Value
        DescriptionMultiTypeTextBox.Text = obj.Description
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value
        If obj.ProductionTypeNo.HasValue Then ProductionTypeMultiColumnComboBox.SelectedValue = obj.ProductionTypeNo.Value Else ProductionTypeMultiColumnComboBox.SelectedIndex = -1

        ' Detail lines are added in ProductionDetailNo order. Each row is first filled from its
        ' product by UpdateRow and then given the stored values by LoadLine, so the stored values
        ' end up in the cells LoadLine writes.
        VDataGridView1.Rows.Clear()
        For Each d In Allobj.OfType(Of ProductionDetail).OrderBy(Function(x) x.ProductionDetailNo)
            Dim detail As ProductionDetail = d
            Dim idx As Integer = VDataGridView1.Rows.Add()
            UpdateRow(idx, SQL.SelectObject(Of Product)(DbColumns.ProductNo, detail.ProductNo, ""), Nothing)
            ' The line's combination components, matched by ProductionDetailNo, become a
            ' two-column table; with none, combos is Nothing.
            Dim combos As DataTable = CombinationTable((From c In Allobj.OfType(Of ProductionDetailCombination)() Where c.ProductionDetailNo = detail.ProductionDetailNo
                                                        Select New Object() {c.CombinationNo, c.Qty}).ToList)
            LoadLine(VDataGridView1.Rows(idx), detail.ProductionDetailNo, detail.BillOfMaterialNo, detail.WorkOrderDetailNo, detail.Qty, detail.Weight, detail.WarehouseNo, detail.UnitName, detail.ProductName, detail.Description,
                     snDetail.Where(Function(sn) sn.DetailNo = detail.ProductionDetailNo).ToList, combos,
                     DetailNoColumn, BOMNoColumn, WODetailNoColumn, QtyColumn, WeightColumn, WarehouseColumn, UnitColumn, ProductNameColumn, DescriptionColumn, ProductIDColumn, SerialNumberColumn)
        Next
        ' Result lines repeat the same steps against the result grid's columns and
        ' ProductionResultCombination.
        VDataGridView3.Rows.Clear()
        For Each r In Allobj.OfType(Of ProductionResult).OrderBy(Function(x) x.ProductionResultNo)
            Dim result As ProductionResult = r
            Dim idx As Integer = VDataGridView3.Rows.Add()
            ResultUpdateRow(idx, SQL.SelectObject(Of Product)(DbColumns.ProductNo, result.ProductNo, ""), Nothing)
            Dim combos As DataTable = CombinationTable((From c In Allobj.OfType(Of ProductionResultCombination)() Where c.ProductionResultNo = result.ProductionResultNo
                                                        Select New Object() {c.CombinationNo, c.Qty}).ToList)
            LoadLine(VDataGridView3.Rows(idx), result.ProductionResultNo, result.BillOfMaterialNo, result.WorkOrderDetailNo, result.Qty, result.Weight, result.WarehouseNo, result.UnitName, result.ProductName, result.Description,
                     snResult.Where(Function(sn) sn.DetailNo = result.ProductionResultNo).ToList, combos,
                     DetailNoColumn1, BOMNoColumn1, WODetailNoColumn1, QtyColumn1, WeightColumn1, WarehouseNoColumn1, UnitColumn1, ProductNameColumn1, DescriptionColumn1, ProductIDColumn1, SerialNumberColumn1)
        Next
        ' The shared pools start as every serial number loaded, so numbers already on one line are
        ' known when another line is edited.
        AllRowSN = snDetail
        AllROwSN2 = snResult

        ' Expenses and other accounts are refilled after the lines, and each total is recomputed
        ' once its grid is complete.
        ExpenseVDataGridView.Rows.Clear()
        For Each ex In Allobj.OfType(Of ProductionExpense)()
            Dim idx As Integer = ExpenseVDataGridView.Rows.Add()
            UpdateExpenseRow(idx, SQL.SelectObject(Of Account)(DbColumns.AccountNo, ex.AccountNo, ""))
            ExpenseVDataGridView.Rows(idx).Cells(ExpenseAmountColumn.Index).Value = ex.Amount
            ExpenseVDataGridView.Rows(idx).Cells(IsApplyToItemColumn.Index).Value = ex.IsApplyToItem
        Next
        CalculateExpense()
        VDataGridView2.Rows.Clear()
        For Each acc In Allobj.OfType(Of ProductionResultAccount)()
            Dim idx As Integer = VDataGridView2.Rows.Add()
            UpdateOtherAccountRow(idx, SQL.SelectObject(Of Account)(DbColumns.AccountNo, acc.AccountNo, ""))
            VDataGridView2.Rows(idx).Cells(VDataGridViewMultiTypeTextBoxColumn1.Index).Value = acc.Amount
        Next
        CalculateNonExpense()
    End Sub

    ''' <summary>
    ''' A combination line's components in the table CombinationForms edits and Save reads back.
    ''' </summary>
    Private Function CombinationTable(ByVal rows As List(Of Object())) As DataTable
        ' Having no components gives Nothing instead of an empty table, which leaves a combination
        ' line's Tag empty.
        If rows.Count = 0 Then Return Nothing
        Dim dt As New DataTable
        ' Column order must match each row array, CombinationNo then Qty, because adding an object
        ' array to DataRowCollection maps its items to columns by position.
        dt.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
        dt.Columns.Add(DbColumns.Qty, GetType(Decimal))
        For Each r In rows
            dt.Rows.Add(r)
        Next
        Return dt
    End Function

    Private Sub LoadLine(row As DataGridViewRow, detailNo As String, bomNo As String, woDetailNo As String, qty As Decimal, weight As Decimal?, warehouseNo As Object, unitName As String,
                         productName As String, description As String, snlist As List(Of ProductSerialNumberInherit), combos As DataTable,
                         detailCol As DataGridViewColumn, bomCol As DataGridViewColumn, woCol As DataGridViewColumn, qtyCol As DataGridViewColumn, weightCol As DataGridViewColumn,
                         warehouseCol As DataGridViewColumn, unitCol As DataGridViewColumn, nameCol As DataGridViewColumn, descCol As DataGridViewColumn, idCol As DataGridViewColumn, snCol As DataGridViewColumn)
        ' Writes one stored line into a grid row using the column set passed for that grid, so the
        ' same code serves both the detail and the result grid.
        row.Cells(detailCol.Index).Value = detailNo
        row.Cells(bomCol.Index).Value = bomNo
        row.Cells(woCol.Index).Value = woDetailNo
        row.Cells(qtyCol.Index).Value = qty
        ' Weight and unit are written only when present; otherwise the row keeps whatever it
        ' already held.
        If weight.HasValue Then row.Cells(weightCol.Index).Value = weight.Value
        row.Cells(warehouseCol.Index).Value = warehouseNo
        If unitName IsNot Nothing AndAlso unitName.Trim <> "" Then row.Cells(unitCol.Index).Value = unitName
        row.Cells(nameCol.Index).Value = productName
        row.Cells(descCol.Index).Value = description
        ' The serial-number Tag depends on the Product stored on the ProductID cell's Tag. Without
        ' one, the row keeps the values written above but gets no Tag.
        Dim p As Product = TryCast(row.Cells(idCol.Index).Tag, Product)
        If p Is Nothing Then Exit Sub
        ' Combination products get the component table and other controlled products get the
        ' serial list, which are the types the click handlers cast the Tag back to. NoControl
        ' products get no Tag.
        If p.ProductControlTypeNo = EnumProductControlType.Combination Then
            row.Cells(snCol.Index).Tag = combos
        ElseIf p.ProductControlTypeNo <> EnumProductControlType.NoControl Then
            row.Cells(snCol.Index).Tag = snlist
        End If
    End Sub
End Class
