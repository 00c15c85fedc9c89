' Runs the sales voucher entry screen: header fields (customer, date, sales and bank accounts,
' remarks) plus a grid with one row per voucher sold. Each row keeps its Voucher in the VoucherID
' cell's Tag and mirrors it in _VoucherList, so every path that adds a voucher (barcode box,
' browse button, typing an ID) can reject duplicates; UpdateRow fills rows and CalculateTotal sums
' the Price column. The Load handler branches on Status, so callers must set Status (and
' EditedObject or EditedUserLog) before showing the form. Save validates the header, builds
' SalesVoucherDetail objects from the grid, optionally prints, then inserts or replaces the stored
' record.
Imports DevExpress.XtraReports.UI
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Public Class SalesVoucherForm
    ''' <summary>
    ''' Applies MainForm.ThemeColor to the action buttons and sets opacity from a percentage
    ''' setting; for example, a Transparancy of 90 gives Opacity 0.9. The Load handler calls it.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        Me.SplitButton2.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.BrowseCustomerButton.BackColor = MainForm.ThemeColor
        Me.AddButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
#Region "Deklarasi"
    ''' <summary>
    ''' The sales voucher being edited. It is Nothing in Add mode. In Edit it is replaced by a fresh
    ''' database copy on load and on save. It is set back to Nothing in View mode and after
    ''' save-and-continue.
    ''' </summary>
    Private _EditedObject As SalesVoucher
    Private _SalesVoucherDetail As SalesVoucherDetail
    Private _VoucherNo As String
    ''' <summary>
    ''' In View mode, the OldObject of this log entry holds the serialized header and details that
    ''' the form displays instead of live data.
    ''' </summary>
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Holds one entry per voucher currently placed in the grid, matched by VoucherNo, and is used
    ''' only for duplicate checks. UpdateRow, UserDeletingRow, ClearField and LoadData keep it in
    ''' step with the grid.
    ''' </summary>
    Private _VoucherList As List(Of Voucher) = New List(Of Voucher)
    Property EditedUserLog As UserLog
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
        Get
            Return _EditedUserLog
        End Get
    End Property
    Property EditedObject As SalesVoucher
        Set(ByVal value As SalesVoucher)
            _EditedObject = value
        End Set
        Get
            Return _EditedObject
        End Get
    End Property
    ''' <summary>
    ''' Save does nothing in View or None. The Load handler generates a new ID for any state other
    ''' than Edit and View.
    ''' </summary>
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set once save-and-continue has stored at least one voucher, so the list is refreshed on
    ''' close even if the last screen is cancelled.
    ''' </summary>
    Private _HasSaved As Boolean = False

    ''' <summary>
    ''' Raised before _State is updated, so a handler that reads Status still sees the previous
    ''' value.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    Property Status() As StatusForm
        Set(ByVal value As StatusForm)
            ' The event fires only on a real change; assigning the current state again leaves the
            ' title alone.
            If (value <> _State) Then
                RaiseEvent StatusFormChanged(Me, value)
            End If

            _State = value
        End Set
        Get
            Return _State
        End Get
    End Property
#End Region

#Region "Form"
    Private Sub SalesVoucherForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the form once it has closed, so a closed instance cannot be shown again.
        Dispose()
    End Sub


    ''' <summary>
    ''' Refreshes the list after a save that set DialogResult to OK, or when vouchers were saved
    ''' earlier through save-and-continue, even if the form is then closed with Tutup.
    ''' </summary>
    Private Sub SalesVoucherForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshSalesVoucher()
        End If
    End Sub

#End Region

#Region "Voucher"
    ''' <summary>
    ''' Accepts a DataRow, a DataRowView or a Voucher. Any other value, including Nothing, clears
    ''' the row's voucher cells. The row's previous voucher is always taken out of _VoucherList
    ''' first, and the grand total is recalculated at the end.
    ''' </summary>
    Private Sub UpdateRow(RowIdx As Integer, obj As Object)
        Dim rowVoucher As Voucher = Nothing
        If TypeOf obj Is DataRow Then
            rowVoucher = SQL.ConvertToObject(Of Voucher)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            rowVoucher = SQL.ConvertToObject(Of Voucher)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Voucher Then
            rowVoucher = CType(obj, Voucher)
        End If

        Dim currentrow = VDataGridView1.Rows(RowIdx)
        ' Removing the old entry first lets a row switch vouchers cleanly: if the row held
        ' VoucherNo 5 and now gets VoucherNo 7, the list drops 5 and gains 7, so its count stays
        ' the same.
        If Not currentrow.Cells(VoucherIDColumn.Index).Tag Is Nothing Then
            Dim vo As Voucher = CType(currentrow.Cells(VoucherIDColumn.Index).Tag, Voucher)
            Dim vou = From p In _VoucherList
                      Where p.VoucherNo = vo.VoucherNo
                      Select p
            If vou.Count > 0 Then
                _VoucherList.Remove(vou.ToList(0))
            End If
        End If

        If Not rowVoucher Is Nothing Then
            currentrow.Cells(VoucherNoColumn.Index).Value = rowVoucher.VoucherNo
            currentrow.Cells(VoucherIDColumn.Index).Value = rowVoucher.VoucherID
            ' The Tag lets later edits and user deletions find which _VoucherList entry belongs to
            ' this row.
            currentrow.Cells(VoucherIDColumn.Index).Tag = rowVoucher
            currentrow.Cells(AmountColumn.Index).Value = rowVoucher.Amount
            currentrow.Cells(ExpiredDateColumn.Index).Value = rowVoucher.ExpiredDate
            ' Price starts at the voucher's face amount. The user can change it afterwards, and
            ' CellEndEdit then recalculates the total.
            currentrow.Cells(PriceColumn.Index).Value = rowVoucher.Amount
            _VoucherList.Add(rowVoucher)

        Else
            ' No voucher: the row's voucher cells and Tag are emptied. Its old list entry was
            ' already removed above.
            currentrow.Cells(VoucherNoColumn.Index).Value = Nothing
            currentrow.Cells(VoucherIDColumn.Index).Value = Nothing
            currentrow.Cells(VoucherIDColumn.Index).Tag = Nothing
            currentrow.Cells(AmountColumn.Index).Value = Nothing
            currentrow.Cells(ExpiredDateColumn.Index).Value = Nothing
        End If

        CalculateTotal()
    End Sub

#End Region
#Region "Print"

    ''' <summary>
    ''' Builds one PrintSalesVoucherInvoice per non-new grid row, repeating header values (grand
    ''' total, date, ID, customer) on every line. It binds the list to the SalesVoucherInvoice.repx
    ''' layout and either shows the report in a tab or prints it and discards the form.
    ''' </summary>
    Sub Print(ByVal isPreview As Boolean)

        Dim col As New List(Of PrintSalesVoucherInvoice)
        For Each row As DataGridViewRow In VDataGridView1.Rows
            If row.IsNewRow Then
                Continue For
            End If
            Dim invoiceLine As New PrintSalesVoucherInvoice
            ' A blank expiry cell becomes an empty string, so the report line never holds Nothing
            ' for this field.
            If row.Cells(ExpiredDateColumn.Index).Value Is Nothing Then
                invoiceLine.ExpiredDate = ""
            Else
                invoiceLine.ExpiredDate = CType(row.Cells(ExpiredDateColumn.Index).Value, String)

            End If

            invoiceLine.VoucherId = CType(row.Cells(VoucherIDColumn.Index).Value, String)

            invoiceLine.Amount = CType(row.Cells(AmountColumn.Index).Value, Decimal)
            invoiceLine.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal
            invoiceLine.SalesDate = SalesDateTimePicker.Value
            invoiceLine.SalesVoucherID = SalesNoMultiTypeTextBox.Text
            invoiceLine.CustomerName = CustomerMultiColumnComboBox.Text
            ' A missing or whitespace-only Price prints as 0 instead of failing the decimal
            ' conversion.
            If row.Cells(PriceColumn.Index).Value Is Nothing Then
                invoiceLine.Price = 0
            Else
                If row.Cells(PriceColumn.Index).Value.ToString.Trim = "" Then
                    invoiceLine.Price = 0
                Else
                    invoiceLine.Price = CType(row.Cells(PriceColumn.Index).Value, Decimal)

                End If
            End If
            col.Add(invoiceLine)
        Next
        Dim filepath As String = ""


        If Not My.Computer.FileSystem.FileExists(filepath) Then
            ' The layout is read from MySettings.ReportFolder. If the file is absent, a warning is
            ' shown and nothing is printed.
            filepath = MySettings.ReportFolder & "\" & "SalesVoucherInvoice.repx"
            If Not My.Computer.FileSystem.FileExists(filepath) Then
                MessageBox.ShowReportNotFindWarning()
                Exit Sub
            End If
        End If
        ' Report tabs are identified by the stored SalesVoucherNo when editing, or by the
        ' on-screen ID for a new voucher.
        Dim salesvoucherNo As String = SalesNoMultiTypeTextBox.Text
        If Not _EditedObject Is Nothing Then
            salesvoucherNo = _EditedObject.SalesVoucherNo
        End If

        Dim openReports = From p In My.Application.OpenForms.OfType(Of ReportForm)()
                          Where p.IsInvoice = True AndAlso p.InvoiceType = ReportForm.InvoiceTypes.SalesVoucher AndAlso p.InvoiceNo = salesvoucherNo
                          Select p
        ' If a tab for this invoice is already open, a preview request just brings that tab
        ' forward. A print request builds a fresh report from the current grid.
        If openReports.Count > 0 Then
            If isPreview = True Then
                Dim openReport = openReports.ToList()(0)
                MainForm.TabControl1.SelectForm(openReport)
            Else
                Dim newReportForm As New ReportForm
                newReportForm.InvoiceType = ReportForm.InvoiceTypes.SalesVoucher
                newReportForm.IsInvoice = True
                newReportForm.InvoiceNo = salesvoucherNo
                newReportForm.ReportPath = filepath
                Dim report As New XtraReport
                report.LoadLayout(filepath)

                report.DataSource = col
                newReportForm.DocumentViewer1.DocumentSource = report
                If isPreview = True Then
                    ShowForm(newReportForm, Nothing)
                    SelectForm(newReportForm)
                Else
                    ' Direct printing disposes the report form right after PrintReport; only
                    ' previews stay open as tabs.
                    newReportForm.PrintReport()
                    newReportForm.Dispose()
                End If

            End If
        Else
            Dim newReportForm As New ReportForm
            newReportForm.InvoiceType = ReportForm.InvoiceTypes.SalesVoucher
            newReportForm.IsInvoice = True
            newReportForm.InvoiceNo = salesvoucherNo
            newReportForm.ReportPath = filepath

            Dim report As New XtraReport
            report.LoadLayout(filepath)

            report.DataSource = col
            newReportForm.DocumentViewer1.DocumentSource = report
            If isPreview = True Then
                ShowForm(newReportForm, Nothing)
                SelectForm(newReportForm)
            Else
                newReportForm.PrintReport()
                newReportForm.Dispose()
            End If
        End If
    End Sub
    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        Print(True)
    End Sub
    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)
    End Sub
    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SaveAndPrintToolStripMenuItem.Click
        ' Passes IsPrint True, so Save prints before storing without asking.
        Save(False, True)
    End Sub

#End Region
    ''' <summary>
    ''' Set by the browse button so that the CellEndEdit raised by its EndEdit call does not look
    ''' the voucher up a second time. It is cleared again after every VoucherID end edit.
    ''' </summary>
    Private IsTextButtonClicked As Boolean = False
    Private Sub VDataGridView1_CellBeginEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        If e.ColumnIndex = VoucherIDColumn.Index Then
        End If

    End Sub
    ''' <summary>
    ''' For the VoucherID column, the typed ID is uppercased and looked up. A match already used by
    ''' another row triggers a warning and keeps the row's old voucher. No match passes Nothing,
    ''' which clears the row. Edits to the Price column only recalculate the total.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = VoucherIDColumn.Index Then
            Dim NOVoucher = VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value
            ' An empty or blank cell leaves the row as it is and only resets the flag.
            If NOVoucher Is Nothing Then
                IsTextButtonClicked = False
                Exit Sub
            Else
                If NOVoucher.ToString.Trim = "" Then
                    IsTextButtonClicked = False
                    Exit Sub
                End If
            End If
            If Not IsTextButtonClicked Then
                Dim vt As Voucher = SQL.SelectObject(Of Voucher)(DbColumns.VoucherID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                If Not vt Is Nothing Then
                    Dim oldVo As Voucher = TryCast(VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, Voucher)
                    ' The row's own current voucher is excluded. Retyping the ID of VoucherNo 5 in
                    ' the row that already holds 5 gives no warning. Typing the ID of VoucherNo 7
                    ' while another row holds 7 warns, and the row keeps 5.
                    Dim dup = From p In _VoucherList
                              Where p.VoucherNo = vt.VoucherNo AndAlso (oldVo Is Nothing OrElse p.VoucherNo <> oldVo.VoucherNo)
                              Select p
                    If dup.Count > 0 Then
                        MessageBox.ShowVoucherWarning()
                        ' UpdateRow then removes and re-adds oldVo, so the list is unchanged. If
                        ' the row had no voucher, it is cleared.
                        vt = oldVo
                    End If
                End If
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, vt)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            IsTextButtonClicked = False
        ElseIf e.ColumnIndex = PriceColumn.Index Then
            CalculateTotal()
        End If
    End Sub
    ''' <summary>
    ''' Adds up Price over all non-new rows, skipping empty or blank cells; for example, 50,000 plus
    ''' a blank plus 25,000 gives 75,000. The text box is written only when the grid has at least
    ''' one row.
    ''' </summary>
    Private Sub CalculateTotal()
        Dim grandTotal As Decimal = 0
        If VDataGridView1.Rows.Count > 0 Then
            For Each row As DataGridViewRow In VDataGridView1.Rows
                If row.IsNewRow Then
                    Continue For
                End If
                Dim hargaDec As Decimal = 0
                Dim subTotalDec As Decimal = 0
                If Not row.Cells(PriceColumn.Index).Value Is Nothing Then
                    If Not row.Cells(PriceColumn.Index).Value.ToString.Trim = "" Then
                        hargaDec = CDec(row.Cells(PriceColumn.Index).Value)
                        grandTotal = grandTotal + hargaDec
                    End If
                End If


            Next
            ' Set value into textbox
            GrandTotalMultiTypeTextBox.Text = grandTotal.ToString(DecimalFormat)
        End If
    End Sub
    ''' <summary>
    ''' Opens BrowseForm in Voucher mode with the current sales voucher. The selection is checked
    ''' against the whole list, including this row's own voucher, so picking the voucher the row
    ''' already holds also warns. Otherwise the pending edit is committed and the selection is
    ''' written into the row.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        ' Create a new instance of the form to be opened
        If e.ColumnIndex = VoucherIDColumn.Index Then
            Dim f As New BrowseForm

            f.SalesVoucher = _EditedObject
            f.BrowseType = BrowseForm.BrowseTypes.Voucher
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The flag must be set before EndEdit below, because that call ends the cell edit
                ' and would otherwise trigger the typed-ID lookup.
                IsTextButtonClicked = True
                Dim vo As Voucher = CType(f.SelectedObject, Voucher)

                Dim vou = From p In _VoucherList
                          Where p.VoucherNo = vo.VoucherNo
                          Select p
                If vou.Count > 0 Then
                    MessageBox.ShowVoucherWarning()
                    ' On a duplicate the flag is cleared here, because no end edit follows, and
                    ' focus moves to the barcode box.
                    IsTextButtonClicked = False
                    BarcodeMultiTypeTextBox.Text = ""
                    BarcodeMultiTypeTextBox.Focus()
                Else
                    VDataGridView1.EndEdit()
                    VDataGridView1.NotifyCurrentCellDirty(True)
                    UpdateRow(e.RowIndex, f.SelectedObject)
                    VDataGridView1.NotifyCurrentCellDirty(False)
                End If
            End If
            ' The dialog is disposed whether it returned OK or not.
            f.Dispose()
        End If
    End Sub
#Region "Save "
    ''' <summary>
    ''' Fills the form from a stored sales voucher and its details. For each detail it looks up the
    ''' voucher by VoucherNo and lets UpdateRow fill and register it. It then writes the detail's
    ''' own VoucherNo and Price over the cells, so the saved price is shown rather than the
    ''' voucher's current amount. The row's Tag keeps the detail.
    ''' </summary>
    Private Sub LoadData(ByVal obj As SalesVoucher)


        ' The update permission for sales vouchers controls Save, Next and Save-and-Print
        ' together.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.SalesVoucher, Query.ObjectTypes.DefaultSystem)
        NextButton.Enabled = SaveButton.Enabled
        SaveAndPrintToolStripMenuItem.Enabled = SaveButton.Enabled

        InfoLabel.Visible = True
        ' The audit text shows creator and last editor on separate lines, with timestamps in
        ' dd-MM-yy HH:mm:ss.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")


        ' Ambil data dari dataBase

        CustomerMultiColumnComboBox.SelectedValue = obj.CustomerNo

        ' Taro didalam text yang udah disediakan
        GrandTotalMultiTypeTextBox.Text = obj.GrandTotal.ToString(DecimalFormat)
        SalesNoMultiTypeTextBox.Text = obj.SalesVoucherID

        SalesDateTimePicker.Value = obj.SalesDate
        ' The sales account is optional; when it is Nothing, the combo keeps its current
        ' selection.
        If Not obj.SalesAccountNo Is Nothing Then
            SalesAccountMultiColumnComboBox.SelectedValue = obj.SalesAccountNo

        End If
        BankAccountMultiColumnComboBox.SelectedValue = obj.BankAccountNo
        DescriptionMultiTypeTextBox.Text = obj.Remarks

        ' Jangan Lupa clear dulu
        VDataGridView1.Rows.Clear()

        ' Disini harus disesuaikan dengan object 
        _VoucherList.Clear()
        ' The list is emptied before rows are rebuilt, so only vouchers of this record count as
        ' duplicates afterwards.
        Dim details As List(Of SalesVoucherDetail) = SQL.SelectSalesVoucherDetailBySalesVoucherNo(obj.SalesVoucherNo)
        For i As Integer = 0 To details.Count - 1
            Dim index As Integer = VDataGridView1.Rows.Add ' buat sejumlah yang ada di database detailnya
            Dim currentrow = VDataGridView1.Rows(index) ' Row pertama terbaru sekarang sudah terbuat
            Dim det As SalesVoucherDetail = details(i) ' objek detail kita pilih untuk di taruk di baris yang ini


            ' ini untuk mendisplay data di baris tersebut. 
            Dim vou As Voucher = SQL.SelectObject(Of Voucher)(DbColumns.VoucherNo, det.VoucherNo, "")

            ' If the voucher no longer exists, UpdateRow clears the cells, but the next line still
            ' writes the detail's VoucherNo so Save can keep the line.
            UpdateRow(index, vou)

            currentrow.Cells(VoucherNoColumn.Index).Value = det.VoucherNo

            currentrow.Cells(PriceColumn.Index).Value = det.Price
            ' Only details that carry a SalesVoucherNo get their ID, amount and expiry filled from
            ' a second lookup.
            If Not det.SalesVoucherNo Is Nothing AndAlso Not det.SalesVoucherNo.Trim = "" Then
                Dim Voucher As Voucher = SQL.SelectObject(Of Voucher)(DbColumns.VoucherNo, det.VoucherNo, "")
                If Not Voucher Is Nothing Then
                    currentrow.Cells(VoucherIDColumn.Index).Value = Voucher.VoucherID
                    currentrow.Cells(AmountColumn.Index).Value = Voucher.Amount
                    currentrow.Cells(ExpiredDateColumn.Index).Value = Voucher.ExpiredDate

                End If
            End If

            ' The row Tag holds the detail, while the VoucherID cell Tag holds the voucher; the
            ' two are kept separately.
            currentrow.Tag = det

        Next

    End Sub
    ''' <summary>
    ''' Same display steps as LoadData, but the data comes from a deserialized log snapshot: the
    ''' first SalesVoucher in the list is the header and every SalesVoucherDetail is a row.
    ''' Permissions are not touched here. A Nothing or empty list, or one without a SalesVoucher,
    ''' leaves the form blank.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then

            Dim obj = Allobj.OfType(Of SalesVoucher)().FirstOrDefault
            If obj Is Nothing Then
                Exit Sub
            End If
            InfoLabel.Visible = True
            InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")


            ' Ambil data dari dataBase

            CustomerMultiColumnComboBox.SelectedValue = obj.CustomerNo

            ' Taro didalam text yang udah disediakan
            GrandTotalMultiTypeTextBox.Text = obj.GrandTotal.ToString(DecimalFormat)
            SalesNoMultiTypeTextBox.Text = obj.SalesVoucherID

            SalesDateTimePicker.Value = obj.SalesDate
            If Not obj.SalesAccountNo Is Nothing Then
                SalesAccountMultiColumnComboBox.SelectedValue = obj.SalesAccountNo

            End If
            BankAccountMultiColumnComboBox.SelectedValue = obj.BankAccountNo
            DescriptionMultiTypeTextBox.Text = obj.Remarks

            ' Jangan Lupa clear dulu
            VDataGridView1.Rows.Clear()

            ' Disini harus disesuaikan dengan object 
            Dim details As List(Of SalesVoucherDetail) = Allobj.OfType(Of SalesVoucherDetail)().ToList
            For i As Integer = 0 To details.Count - 1
                Dim index As Integer = VDataGridView1.Rows.Add ' buat sejumlah yang ada di database detailnya
                Dim currentrow = VDataGridView1.Rows(index) ' Row pertama terbaru sekarang sudah terbuat
                Dim det As SalesVoucherDetail = details(i) ' objek detail kita pilih untuk di taruk di baris yang ini


                ' ini untuk mendisplay data di baris tersebut. 
                Dim vou As Voucher = SQL.SelectObject(Of Voucher)(DbColumns.VoucherNo, det.VoucherNo, "")

                UpdateRow(index, vou)

                currentrow.Cells(VoucherNoColumn.Index).Value = det.VoucherNo

                currentrow.Cells(PriceColumn.Index).Value = det.Price
                If Not det.SalesVoucherNo Is Nothing AndAlso Not det.SalesVoucherNo.Trim = "" Then
                    Dim Voucher As Voucher = SQL.SelectObject(Of Voucher)(DbColumns.VoucherNo, det.VoucherNo, "")
                    If Not Voucher Is Nothing Then
                        currentrow.Cells(VoucherIDColumn.Index).Value = Voucher.VoucherID
                        currentrow.Cells(AmountColumn.Index).Value = Voucher.Amount
                        currentrow.Cells(ExpiredDateColumn.Index).Value = Voucher.ExpiredDate

                    End If
                End If

                currentrow.Tag = det

            Next
        End If
    End Sub
    ''' <summary>
    ''' Shows the loading status unless IsInitializing, then locks controls by module flags, binds
    ''' the combo boxes, sets column types and formats, and finally branches on Status.
    ''' </summary>
    Private Sub SalesVoucherForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' LockSalesDate disables the date picker; LockPreview disables both preview and print.
        SalesDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockSalesDate, Query.ObjectTypes.DefaultSystem)
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, Query.ObjectTypes.DefaultSystem)
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        BindCustomerToComboBox(CustomerMultiColumnComboBox, "")
        BindAccountToComboBox(SalesAccountMultiColumnComboBox, EnumAccountType.AllWithNoParent)
        BindAccountToComboBox(BankAccountMultiColumnComboBox, EnumAccountType.KasBank)
        ' Decimal and Date value types let the grid apply DecimalFormat and MySettings.DateFormat
        ' to these columns.
        AmountColumn.ValueType = GetType(Decimal)
        AmountColumn.DefaultCellStyle.Format = DecimalFormat
        PriceColumn.ValueType = GetType(Decimal)
        PriceColumn.DefaultCellStyle.Format = DecimalFormat
        ExpiredDateColumn.ValueType = GetType(Date)
        ExpiredDateColumn.DefaultCellStyle.Format = MySettings.DateFormat
        VDataGridView1.Rows.Clear()
        If Status = StatusForm.Edit Then

            ' Edit needs the caller to have set EditedObject with a SalesVoucherNo. The record is
            ' reread so the form shows the latest saved state. If it is gone, the fields stay
            ' empty and the state remains Edit.
            Dim so As SalesVoucher = SQL.SelectObject(Of SalesVoucher)(DbColumns.SalesVoucherNo, _EditedObject.SalesVoucherNo, "")
            If Not so Is Nothing Then
                _EditedObject = so
                LoadData(so)
            End If
        ElseIf Status = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' The snapshot is rebuilt from the log's XML using ListType. Afterwards
                    ' _EditedObject is cleared, and the saving controls are disabled whether or
                    ' not a log was supplied.
                    Dim objs As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(objs)
                End If
                _EditedObject = Nothing
            End If

            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            Me.SplitButton2.Enabled = SaveButton.Enabled
        Else

            ' A new voucher gets a generated display ID. FindData may later switch the form to
            ' Edit if the user types an existing ID.
            Me.SalesNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SalesVoucher, DbColumns.SalesVoucherID, PrimaryColumns.StrSalesVoucherNo)
        End If

        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' Rebinds the full customer list when the chosen customer is missing from the combo's data
    ''' source, so setting SelectedValue can find it. The data source must be a List(Of Customer).
    ''' </summary>
    Private Sub RebindingCustomerComboBox(ByVal cust As Customer)
        Dim datasource As List(Of Customer) = CType(CustomerMultiColumnComboBox.DataSource, List(Of Customer))
        Dim a = From p In datasource
                Where p.CustomerNo = cust.CustomerNo
                Select p
        If a.Count = 0 Then
            BindCustomerToComboBox(CustomerMultiColumnComboBox, "")
        End If
    End Sub
    Private Sub BrowseCustomerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseCustomerButton.Click
        Dim f As New BrowseForm
        f.BrowseType = BrowseForm.BrowseTypes.Customer
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RebindingCustomerComboBox(CType(f.SelectedObject, Customer))
            CustomerMultiColumnComboBox.SelectedValue = (CType(f.SelectedObject, Customer)).CustomerNo
        End If
        f.Dispose()
    End Sub
    ''' <summary>
    ''' IsNext offers save-and-continue. IsPrint True prints without asking, False never prints, and
    ''' Nothing asks the user. Nothing happens in View or None.
    ''' </summary>
    Public Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Nullable(Of Boolean))
        ' Ending and committing the edit first makes sure a value still being typed in a cell
        ' reaches the details.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        If _State <> StatusForm.View And _State <> StatusForm.None Then
            If CustomerMultiColumnComboBox.Text.Trim = "" Then
                MessageBox.ShowCustomerNameWarning()
                CustomerMultiColumnComboBox.Focus()
                Exit Sub
            End If
            If BankAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowAccountNameWarning()
                BankAccountMultiColumnComboBox.Focus()
                Exit Sub
            End If
            Dim newobj As New SalesVoucher
            If _State = StatusForm.Add Then
                ' A new voucher whose ID already exists can either take a freshly generated ID or
                ' go back to let the user change it.
                If SQL.CheckCode(DbTable.SalesVoucher, DbColumns.SalesVoucherID, SalesNoMultiTypeTextBox.Text) Then
                    Dim str = MessageBox.ShowIDHasBeenUsedContinuous()
                    If str = MsgBoxResult.Yes Then
                        SalesNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SalesVoucher, DbColumns.SalesVoucherID, PrimaryColumns.StrSalesVoucherNo)
                    Else
                        SalesNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If

                End If

                ' The internal SalesVoucherNo is generated separately from the visible ID. Detail
                ' keys are built from it below.
                newobj.SalesVoucherNo = SQL.GenerateNo(DbTable.SalesVoucher, DbColumns.SalesVoucherNo, PrimaryColumns.StrSalesNo, 10)
            ElseIf _State = StatusForm.Edit Then
                ' Reloading keeps stored fields such as CreatedBy and CreatedOn. If the record has
                ' vanished, the user may save it as new: Status becomes Add, which also sets the
                ' creator fields below while keeping this SalesVoucherNo.
                newobj.SalesVoucherNo = _EditedObject.SalesVoucherNo
                Dim so As SalesVoucher = SQL.SelectObject(Of SalesVoucher)(DbColumns.SalesVoucherNo, _EditedObject.SalesVoucherNo, "")
                If Not so Is Nothing Then
                    _EditedObject = so
                    newobj = so
                Else
                    Dim str = MessageBox.ShowReSave()
                    If str = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If


                ' The ID check runs only when the ID was changed (case ignored), so an unchanged
                ' ID is not reported as a clash with its own record.
                If Not _EditedObject.SalesVoucherID.ToUpper = SalesNoMultiTypeTextBox.Text.ToUpper Then
                    If SQL.CheckCode(DbTable.SalesVoucher, DbColumns.SalesVoucherID, SalesNoMultiTypeTextBox.Text) Then
                        MessageBox.ShowIDHasBeenUsed()
                        Me.SalesNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Creator fields are set only for new records; edits keep the values reloaded above.
            If _State = StatusForm.Add Then
                newobj.CreatedBy = SQL.LoginUser.UserName
                newobj.CreatedOn = Now()
            End If
            newobj.SalesVoucherID = SalesNoMultiTypeTextBox.Text
            newobj.CustomerNo = CustomerMultiColumnComboBox.SelectedValue.ToString
            newobj.SalesDate = SalesDateTimePicker.Value

            newobj.UpdateOn = Now()
            newobj.UpdateBy = SQL.LoginUser.UserName
            newobj.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal
            newobj.BankAccountNo = BankAccountMultiColumnComboBox.SelectedValue.ToString
            ' A missing sales account is stored as an empty string.
            If Not SalesAccountMultiColumnComboBox.SelectedValue Is Nothing Then

                newobj.SalesAccountNo = SalesAccountMultiColumnComboBox.SelectedValue.ToString
            Else
                newobj.SalesAccountNo = ""
            End If
            newobj.Remarks = DescriptionMultiTypeTextBox.Text

            ' Rows that are the new row, or lack a VoucherNo or Price, are skipped. Kept rows are
            ' numbered from 1 with four digits, so the third kept row of header key K becomes
            ' K-0003.
            Dim details As New List(Of SalesVoucherDetail)
            Dim noUrut As Integer = 0
            For Each row As DataGridViewRow In VDataGridView1.Rows
                ' Validation in here
                Dim newRow As New SalesVoucherDetail
                ' First, don't save blank row

                ' Next put all the value into new object
                With row
                    If .IsNewRow Then
                    Else
                        If .Cells(VoucherNoColumn.Index).Value Is Nothing Then
                            Continue For
                        End If

                        If .Cells(PriceColumn.Index).Value Is Nothing Then
                            Continue For
                        End If
                        noUrut += 1

                        newRow.SalesDetailVoucherNo = newobj.SalesVoucherNo & "-" & noUrut.ToString("0000")
                        newRow.SalesVoucherNo = newobj.SalesVoucherNo
                        ' VoucherNo is stored as an integer parsed from the cell text, and Price
                        ' as a decimal.
                        newRow.VoucherNo = CInt(.Cells(VoucherNoColumn.Index).Value.ToString)
                        newRow.Price = CDec(.Cells(PriceColumn.Index).Value.ToString)
                        details.Add(newRow)
                    End If
                End With
            Next

            ' A voucher with no usable detail lines is not saved.
            If details.Count = 0 Then
                MessageBox.ShowDODetailWarning()
                Exit Sub
            End If
            Dim IsSuccess As Boolean = False
            Dim allObject As New List(Of SalesVoucher)
            ' Printing happens before the database write and uses the current grid contents.
            If IsPrint.HasValue Then
                If IsPrint.Value = True Then
                    Print(False)
                End If
            Else
                Dim result = MessageBox.ShowPrinting
                If result = MsgBoxResult.Ok Then
                    Print(False)
                Else
                End If
            End If
            ' Add inserts directly. Edit first removes the stored record through
            ' DeleteSalesVoucherWithSP, then saves newobj under the same SalesVoucherNo, passing
            ' the same logXml variable to both calls.
            If _State = StatusForm.Add Then
                IsSuccess = SQL.SaveSalesVoucher(newobj, details, Nothing, True)
            Else
                Dim logXml As XElement = Nothing
                allObject.Add(_EditedObject)
                SQL.DeleteSalesVoucherWithSP(allObject, logXml, False)
                IsSuccess = SQL.SaveSalesVoucher(newobj, details, logXml, False)

            End If
            If IsSuccess = True Then

                ' Choosing to continue marks _HasSaved, switches to Add and clears the form for
                ' the next voucher. Any other outcome closes the form with OK, which triggers the
                ' list refresh in FormClosing.
                If IsNext Then
                    Dim str = MessageBox.ShowSaveAndContinue()
                    If str = MsgBoxResult.Yes Then
                        _HasSaved = True

                        ' Status is set before clearing, so coming from Edit also changes the
                        ' title.
                        Status = StatusForm.Add
                        _EditedObject = Nothing

                        ClearField()
                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                ' On failure the form stays open with all entered data intact.
                MessageBox.ShowSaveFailed()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Adds a voucher by scanned or typed ID, after removing single quotes. An unknown ID only
    ''' shows a warning. A used or already-sold voucher shows a warning but is still added. A
    ''' voucher already in the grid is rejected. The box is cleared and refocused afterwards.
    ''' </summary>
    Private Sub AddButton_Click(sender As System.Object, e As System.EventArgs) Handles AddButton.Click
        If BarcodeMultiTypeTextBox.Text.Trim = "" Then
            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
            Exit Sub
        End If
        Dim stringbarcode As String = BarcodeMultiTypeTextBox.Text.Trim.Replace("'", "")

        Dim Voucher As Voucher = SQL.SelectObject(Of Voucher)(DbColumns.VoucherID, stringbarcode, "")
        If Voucher Is Nothing Then
            MessageBox.ShowVoucherNotFoundWarning()
        Else
            If Voucher.IsUsed = True Then
                MessageBox.ShowVoucherAlreadyUsedWarning()
            End If
            Dim vou = From p In _VoucherList
                      Where p.VoucherNo = Voucher.VoucherNo
                      Select p
            If vou.Count > 0 Then
                MessageBox.ShowVoucherWarning()
                BarcodeMultiTypeTextBox.Text = ""
                BarcodeMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If _State = StatusForm.Add Then
                ' For a new voucher, any existing detail with this VoucherNo counts as sold.
                Dim str As List(Of SalesVoucherDetail) = SQL.SelectTable(Of SalesVoucherDetail)(DbColumns.VoucherNo & "=" & CStr(Voucher.VoucherNo), -1, "")
                If str.Count > 0 Then
                    MessageBox.ShowVoucherTerjualWarning()
                End If
            ElseIf _State = StatusForm.Edit Then
                ' When editing, details of the current record are excluded; its SalesVoucherNo has
                ' quotes doubled inside the literal.
                Dim str As List(Of SalesVoucherDetail) = SQL.SelectTable(Of SalesVoucherDetail)(DbColumns.VoucherNo & "=" & CStr(Voucher.VoucherNo) & " AND " & DbColumns.SalesVoucherNo & "<>'" & Replace(EditedObject.SalesVoucherNo, "'", "''") & "'", -1, "")
                If str.Count > 0 Then
                    MessageBox.ShowVoucherTerjualWarning()
                End If
            End If
            ' Appends a row and fills it through UpdateRow, which also registers the voucher and
            ' updates the total.
            Dim index As Integer = VDataGridView1.Rows.Add
            UpdateRow(index, Voucher)
        End If
        BarcodeMultiTypeTextBox.Text = ""
        BarcodeMultiTypeTextBox.Focus()
    End Sub
#End Region
#Region "Tombol"
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Saves without printing and closes on success.
        Save(False, False)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As System.EventArgs) Handles NextButton.Click
        ' Asks about printing, then offers to continue with a new voucher.
        Save(True, Nothing)
    End Sub
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Closing with Cancel still refreshes the list if earlier vouchers were saved via
        ' save-and-continue.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


#End Region
#Region "StatusChanged"

    Private Sub SalesVoucherForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        ' Add gets one title label; Edit, View and None all get the other.
        If e = StatusForm.Add Then
            Me.Text = "Sales Voucher" & "[" & "Baru" & "]"
        Else
            Me.Text = "Sales Voucher" & " [" & "Ubah" & "]"
        End If
    End Sub
#End Region

    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
    End Sub

    Private Sub VDataGridView1_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved
        ' Also runs after Rows.Clear, so the total follows every removal.
        CalculateTotal()
    End Sub
    ''' <summary>
    ''' Only user deletions pass through here; ClearField and LoadData empty _VoucherList
    ''' themselves when they clear the grid.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(sender As Object, e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        ' Checking the Tag's type skips rows that never received a voucher.
        If TypeOf (e.Row.Cells(VoucherIDColumn.Index).Tag) Is Voucher Then
            Dim vo As Voucher = CType(e.Row.Cells(VoucherIDColumn.Index).Tag, Voucher)
            Dim vou = From p In _VoucherList
                      Where p.VoucherNo = vo.VoucherNo
                      Select p
            If vou.Count > 0 Then
                _VoucherList.Remove(vou.ToList(0))

            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets the form for another new voucher: it generates a new ID, clears the combos, remarks
    ''' and total, clears the grid and _VoucherList together, and adds one empty row. The sales date
    ''' is kept.
    ''' </summary>
    Private Sub ClearField()
        SalesNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SalesVoucher, DbColumns.SalesVoucherID, PrimaryColumns.StrSalesVoucherNo)
        CustomerMultiColumnComboBox.SelectedIndex = -1
        SalesAccountMultiColumnComboBox.SelectedIndex = -1
        BankAccountMultiColumnComboBox.SelectedIndex = -1
        DescriptionMultiTypeTextBox.Text = ""
        GrandTotalMultiTypeTextBox.Text = "0"
        VDataGridView1.Rows.Clear()
        _VoucherList.Clear()
        VDataGridView1.Rows.Add()
        SalesNoMultiTypeTextBox.Focus()
    End Sub
    ''' <summary>
    ''' Loads the voucher whose ID is in the box and switches to Edit. It runs on Enter or when the
    ''' box loses focus. It does nothing in View, or in Edit when the ID is unchanged (case and
    ''' outer spaces ignored). An unknown ID leaves the form as it is. In Add, a match replaces any
    ''' unsaved rows.
    ''' </summary>
    Private Sub FindData()
        If Status = StatusForm.Edit Then

            If _EditedObject.SalesVoucherID.ToUpper.Trim = SalesNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf Status = StatusForm.View Then
            ' Nothing can be changed
            Exit Sub
        End If

        Dim profile As SalesVoucher = SQL.SelectObject(Of SalesVoucher)(DbColumns.SalesVoucherID, SalesNoMultiTypeTextBox.Text, "")
        If Not profile Is Nothing Then

            ' Status changes before the object and fields, so the title updates first.
            Status = StatusForm.Edit
            ' Reload
            _EditedObject = profile
            LoadData(profile)
        Else

        End If
    End Sub
    Private Sub SalesNoMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles SalesNoMultiTypeTextBox.KeyPress

        ' ChrW(13) is the Enter key.
        If e.KeyChar = ChrW(13) Then
            FindData()
        End If
    End Sub

    Private Sub SalesNoMultiTypeTextBox_LostFocus(sender As Object, e As System.EventArgs) Handles SalesNoMultiTypeTextBox.LostFocus
        FindData()

    End Sub

    Private Sub SalesNoMultiTypeTextBox_TextChanged(sender As Object, e As System.EventArgs) Handles SalesNoMultiTypeTextBox.TextChanged

    End Sub
End Class
