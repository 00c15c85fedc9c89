' A Windows Forms dialog for entering, editing or viewing one other deposit: a cash or bank
' account, header fields, a grid of credit account lines with amounts, and a list of attached
' files. The Status value set before the form loads decides what Load does. Edit reloads the
' stored deposit, View deserializes a logged snapshot, and any other status generates a new ID.
' LoadObject gathers the detail, account and image rows and hands them to LoadLogData, which fills
' the controls. Save reads the controls back into an OtherDeposit with detail and image lists and
' writes them through SQL. Print turns the grid into report rows and loads a .repx layout into a
' ReportForm.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class OtherDepositForm
    ''' <summary>
    ''' When set and the form opens in View status, Load reads this log's OldObject snapshot instead
    ''' of the database. FindData also stops looking up IDs while it is set in View.
    ''' </summary>
    Property EditedUserLog As UserLog
    ''' <summary>
    ''' The deposit being edited. In Edit, Load reloads it by OtherDepositNo and Save compares
    ''' against it. After a successful save it becomes the saved object. Print uses its
    ''' OtherDepositID as the key for finding an open report.
    ''' </summary>
    Property EditedObject As OtherDeposit
    Private _RetryCount As Integer = 0
    ''' <summary>
    ''' Filled by LoadLogData with the thumbnails of a loaded deposit's image attachments, and
    ''' cleared each time a deposit is loaded.
    ''' </summary>
    Private _EditedImageList As New List(Of Image)
    ''' <summary>
    ''' Set after a save-and-continue, so that closing the form later still refreshes the deposit
    ''' list even though the DialogResult is not OK.
    ''' </summary>
    Private _HasSaved As Boolean = False
    ''' <summary>
    ''' Applies the main form's theme colour to the buttons. Opacity comes from
    ''' MySettings.Transparancy read as a percentage, so a setting of 80 gives 0.8.
    ''' </summary>
    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        GetClipboardButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
#Region "Status Form"
    ''' <summary>
    ''' Add is a new deposit, Edit a stored one, and View a read-only log snapshot. None is the
    ''' initial value; in that status Save returns without doing anything.
    ''' </summary>
    Enum StatusForm
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum
    Private _State As StatusForm = StatusForm.None
    Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    ''' <summary>
    ''' The setter raises StatusFormChanged only when the value actually changes, and it does so
    ''' before storing it, so handlers receive the new value through e while _State still holds the
    ''' old one. Load branches on _State, so callers must set Status before the form loads.
    ''' </summary>
    Property Status() As StatusForm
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
#End Region
    ''' <summary>
    ''' Chosen by AddPriviewFileName. Print uses its FileName unless a caller passes a template file
    ''' name.
    ''' </summary>
    Private DefaultOtherDepositInvoice As InvoiceTemplate = Nothing
    ''' <summary>
    ''' Resets the form for the next entry after a save-and-continue. It takes a fresh ID from
    ''' SQL.GenerateID, sets the rate to 1 and leaves one blank grid row. The branch and the
    ''' attachment list are not touched here; Save clears the attachments itself.
    ''' </summary>
    Private Sub ClearField()
        PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.OtherDeposits, DbColumns.OtherDepositID, PrimaryColumns.StrOtherDepositNo)
        BankAccountNoMultiColumnComboBox.Text = ""
        RateMultiTypeTextBox.Text = "1"
        PayeeNameMultiTypeTextBox.Text = ""
        DescriptionMultiTypeTextBox.Text = ""
        PaymentDateTimePicker.Value = Today
        ChequeNoMultiTypeTextBox.Text = ""
        ChequeDateDateTimePicker.Value = Today
        TotalPaymentMultiTypeTextBox.Text = "0"
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()
        IsVoidChequeCheckBox.Checked = False
        PaymentIDMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' The form disposes itself once closed, so an instance cannot be shown again after closing.
    ''' </summary>
    Private Sub OtherDepositForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub OtherDepositForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The deposit list is refreshed when the form closes with an OK result, or when a deposit was
        ' saved earlier with save and continue.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshOtherDeposit()
        End If
    End Sub

    ''' <summary>
    ''' Sets the caption from the new status. Edit and None both show the "[Ubah]" caption.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Penerimaan Lainnya [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Penerimaan Lainnya [View]"
        Else
            Me.Text = "Penerimaan Lainnya [Ubah]"
        End If
    End Sub
    ''' <summary>
    ''' Appends a grid row and fills its account cells from obj through UpdateRow.
    ''' </summary>
    Private Sub AddedToRow(ByVal obj As Object)
        Dim i As Integer
        i = VDataGridView1.Rows.Add()
        UpdateRow(i, obj)
    End Sub
    ''' <summary>
    ''' Accepts a DataRow, a DataRowView (both converted with SQL.ConvertToObject) or an Account.
    ''' Any other value, including Nothing, clears the four account cells. The Account object itself
    ''' is kept in the AccountNo cell's Tag. The AccountNo value is the one Save writes to each
    ''' detail line.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object)
        Dim acc As Account = Nothing
        If TypeOf (obj) Is DataRow Then
            acc = SQL.ConvertToObject(Of Account)(DirectCast(obj, DataRow))
        ElseIf TypeOf (obj) Is DataRowView Then
            acc = SQL.ConvertToObject(Of Account)(DirectCast(obj, DataRowView).Row)
        ElseIf TypeOf (obj) Is Account Then
            acc = DirectCast(obj, Account)
        End If
        If Not acc Is Nothing Then
            With VDataGridView1.Rows(RowIdx)
                .Cells(AccountNoColumn.Index).Value = acc.AccountNo
                .Cells(AccountIDColumn.Index).Value = acc.AccountID
                .Cells(AccountNoColumn.Index).Tag = acc
                .Cells(AccountNameColumn.Index).Value = acc.AccountName
            End With
        Else
            With VDataGridView1.Rows(RowIdx)
                .Cells(AccountNoColumn.Index).Value = Nothing
                .Cells(AccountIDColumn.Index).Value = Nothing
                .Cells(AccountNoColumn.Index).Tag = Nothing
                .Cells(AccountNameColumn.Index).Value = Nothing
            End With
        End If
    End Sub
    ''' <summary>
    ''' Sums the PaidAmount cells, skipping the new-row placeholder and any blank cell. For example,
    ''' rows of 100, blank and 250.5 give 350.5, shown with DecimalFormat. An empty grid shows "0".
    ''' </summary>
    Private Sub CalculateTotal()
        Dim i As Integer
        Dim dec, Total As Decimal
        Total = 0
        If VDataGridView1.Rows.Count > 0 Then
            For i = 0 To VDataGridView1.Rows.Count - 1
                If VDataGridView1.Rows(i).IsNewRow Then Continue For
                dec = 0
                If Not VDataGridView1.Rows(i).Cells(PaidAmountColumn.Index).Value Is Nothing Then
                    If VDataGridView1.Rows(i).Cells(PaidAmountColumn.Index).Value.ToString.Trim <> "" Then
                        dec = VDataGridView1.Rows(i).Cells(PaidAmountColumn.Index).Value
                        Total = Total + dec

                    End If
                End If
            Next
            TotalPaymentMultiTypeTextBox.Text = Total.ToString(DecimalFormat)
        Else
            TotalPaymentMultiTypeTextBox.Text = "0"
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

    Private Sub BrowseAccountButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        Dim frm As New BrowseForm
        frm.BrowseType = BrowseForm.BrowseTypes.CashBank
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim acc As Account = DirectCast(frm.SelectedObject, Account)
            Binding.RebindingAccountToComboBox(acc, BankAccountNoMultiColumnComboBox, EnumAccountType.KasBank)
            BankAccountNoMultiColumnComboBox.SelectedValue = acc.AccountNo
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' An account ID typed into the grid is looked up in upper case. An account with child accounts
    ''' (TotalChild not 0) is rejected with a warning, and the row keeps its previous account. An ID
    ''' that is not found clears the row's account cells through UpdateRow(Nothing).
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = AccountIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then Exit Sub
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim = "" Then Exit Sub
            Dim acc As Account = SQL.SelectObject(Of Account)(DbColumns.AccountID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
            If acc IsNot Nothing AndAlso acc.TotalChild <> 0 Then
                ShowAccountCantBeUsed()
                Exit Sub
            End If
            UpdateRow(e.RowIndex, acc)
        ElseIf e.ColumnIndex = PaidAmountColumn.Index Then
            If Not VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                If IsNumeric(VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                    CalculateTotal()
                Else
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
                End If
            End If

            CalculateTotal()
        End If

    End Sub

    ''' <summary>
    ''' The button in the AccountID cell opens a browser limited to accounts with no parent. EndEdit
    ''' runs before the row is filled, so the open editor does not write its text back over the
    ''' chosen account. The current cell is marked dirty while UpdateRow runs and cleared
    ''' afterwards.
    ''' </summary>
    Private Sub VDataGridView1_TextBoxButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        Dim frm As BrowseForm
        If e.ColumnIndex = AccountIDColumn.Index Then
            frm = New BrowseForm
            frm.BrowseType = BrowseForm.BrowseTypes.AccountWithNoParent
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, frm.SelectedObject)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            frm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Switches grid combo boxes to DropDown style, so the user can type, with suggestions taken
    ''' from the list items.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf (e.Control) Is DataGridViewComboBoxEditingControl Then
            Dim cb As System.Windows.Forms.DataGridViewComboBoxEditingControl = e.Control
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

    ''' <summary>
    ''' The combo boxes are bound before any SelectedValue is set. The branch defaults to the
    ''' logged-in user's branch only in Add. The PaidAmount column is typed as Decimal so that
    ''' amounts are held and formatted as numbers.
    ''' </summary>
    Private Sub OtherPaymentDetail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim storedDeposit As OtherDeposit
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        SetbuttonBackColor()
        Binding.BindAccountToComboBox(BankAccountNoMultiColumnComboBox, EnumAccountType.KasBank)
        Binding.BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)
        If _State = StatusForm.Add Then
            BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        End If
        ' AllowChangeBranchInOtherDeposit enables branch selection, while LockOtherDepositDate and
        ' LockPreview disable the date picker and preview/print.
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInOtherDeposit, ZENTAVIO.AlriVio.Query.ObjectTypes.Other)


        PaymentDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockOtherDepositDate, ZENTAVIO.AlriVio.Query.ObjectTypes.Other)
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, ZENTAVIO.AlriVio.Query.ObjectTypes.Other)
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        VDataGridView1.Rows.Clear()

        PaidAmountColumn.ValueType = GetType(Decimal)
        PaidAmountColumn.DefaultCellStyle.Format = DecimalFormat

        RateMultiTypeTextBox.Text = "1"
        ' Edit reloads the deposit by its number. If it is no longer stored, the form keeps its
        ' empty fields and EditedObject stays as passed in.
        If _State = StatusForm.Edit Then
            storedDeposit = SQL.SelectObject(Of OtherDeposit)(DbColumns.OtherDepositNo, EditedObject.OtherDepositNo, "")
            If Not storedDeposit Is Nothing Then
                EditedObject = storedDeposit
                LoadObject(storedDeposit)
            End If
        ElseIf _State = StatusForm.View Then
            ' View fills the form from the logged snapshot. EditedObject is then cleared so that
            ' Print keys on the ID shown in the text box. Saving is disabled.
            If EditedUserLog IsNot Nothing Then
                If EditedUserLog.OldObject IsNot Nothing Then
                    Dim list As List(Of Object)
                    list = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(list)
                End If
                EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        Else
            ' Add, or a form opened with no status, starts with a generated ID.
            PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.OtherDeposits, DbColumns.OtherDepositID, PrimaryColumns.StrOtherDepositNo)
        End If
        AddPriviewFileName()
        If Not IsInitializing Then SetStatusReady()
    End Sub
    ''' <summary>
    ''' Only OtherDeposit templates are used. The default is the template marked IsDefault, or the
    ''' first one if none is marked. A submenu listing every template is built only when there is
    ''' more than one. Each item's Name holds the template file name.
    ''' </summary>
    Private Sub AddPriviewFileName()
        ' For example, with three deposit templates and the second marked IsDefault, the second
        ' becomes the default and all three appear in the submenu. With a single template it
        ' becomes the default, no submenu is built, and the Preview item prints directly.
        Dim InvoiceTemplates As List(Of InvoiceTemplate) = SQL.AllInvoiceTemplate
        If InvoiceTemplates IsNot Nothing AndAlso InvoiceTemplates.Count > 0 Then
            Dim It2 As List(Of InvoiceTemplate) = (From p In InvoiceTemplates Where p.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.OtherDeposit Select p).ToList
            If It2 IsNot Nothing AndAlso It2.Count > 0 Then
                DefaultOtherDepositInvoice = (From p In It2 Where p.IsDefault Select p).FirstOrDefault
                If DefaultOtherDepositInvoice Is Nothing Then DefaultOtherDepositInvoice = It2(0)
                If It2.Count > 1 OrElse DefaultOtherDepositInvoice Is Nothing Then
                    For Each p In It2
                        Dim old As New ToolStripMenuItem(p.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        old.Name = p.FileName
                        old.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(old)
                    Next

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles the template submenu items. Each item's Name holds the template file name, which is
    ''' passed to a preview.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim menu As ToolStripMenuItem
        menu = CType(sender, ToolStripMenuItem)
        Print(True, menu.Name)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub

    ''' <summary>
    ''' Pressing Enter in the ID box runs the lookup without leaving the box.
    ''' </summary>
    Private Sub PaymentIDMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PaymentIDMultiTypeTextBox.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            FindData()
        End If
    End Sub
    ''' <summary>
    ''' Loads the deposit whose ID was typed and switches to Edit. In Edit, an ID equal to the
    ''' loaded one, ignoring case and surrounding spaces, is not reloaded. In View with a log,
    ''' nothing is looked up, so the snapshot is never replaced. If no deposit matches, the form
    ''' keeps its current status and the typed ID, so in Add the new ID simply stays.
    ''' </summary>
    Private Sub FindData()
        Dim obj As OtherDeposit
        If _State = StatusForm.Edit Then
            If EditedObject.OtherDepositID.ToUpper.Trim = PaymentIDMultiTypeTextBox.Text.Trim.ToUpper Then Exit Sub
        ElseIf _State = StatusForm.View Then
            If EditedUserLog IsNot Nothing Then Exit Sub
        End If
        obj = SQL.SelectObject(Of OtherDeposit)(DbColumns.OtherDepositID, PaymentIDMultiTypeTextBox.Text.Trim, "")
        If Not obj Is Nothing Then
            Status = StatusForm.Edit
            EditedObject = obj
            LoadObject(obj)
        End If
    End Sub
    ''' <summary>
    ''' Leaving the ID box also runs the lookup, so tabbing away from a known ID loads that deposit.
    ''' </summary>
    Private Sub PaymentIDMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles PaymentIDMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub PaymentIDMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles PaymentIDMultiTypeTextBox.TextChanged
    End Sub


    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Removing rows changes the sum, so the total is recalculated.
    ''' </summary>
    Private Sub VDataGridView1_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved
        CalculateTotal()
    End Sub
    ''' <summary>
    ''' Builds one report row per grid line. Each row repeats every header field, such as the ID,
    ''' date, bank account, cheque data and total, next to that line's account and amount. A blank
    ''' account becomes "" and a blank amount becomes 0.
    ''' </summary>
    Sub Print(ByVal isPreview As Boolean, Optional ByVal InvoiceFileName As String = Nothing)
        Dim plList As New List(Of PrintOtherDepositInvoice)
        Dim pl As PrintOtherDepositInvoice

        For Each r As DataGridViewRow In VDataGridView1.Rows
            If r.IsNewRow Then Continue For
            pl = New PrintOtherDepositInvoice
            If r.Cells(AccountIDColumn.Index).Value Is Nothing Then
                pl.AccountKreditID = ""
            Else
                If r.Cells(AccountIDColumn.Index).Value.ToString.Trim = "" Then
                    pl.AccountKreditID = ""
                Else
                    pl.AccountKreditID = r.Cells(AccountIDColumn.Index).Value.ToString
                End If
            End If
            If r.Cells(AccountNameColumn.Index).Value Is Nothing Then
                pl.AccountKreditName = ""
            Else
                If r.Cells(AccountNameColumn.Index).Value.ToString.Trim = "" Then
                    pl.AccountKreditName = ""
                Else
                    pl.AccountKreditName = r.Cells(AccountNameColumn.Index).Value.ToString
                End If
            End If
            If r.Cells(PaidAmountColumn.Index).Value Is Nothing Then
                pl.Amount = 0
            Else
                If r.Cells(PaidAmountColumn.Index).Value.ToString.Trim = "" Then
                    pl.Amount = 0
                Else
                    pl.Amount = r.Cells(PaidAmountColumn.Index).Value
                End If
            End If

            pl.OtherDepositID = PaymentIDMultiTypeTextBox.Text
            pl.Description = DescriptionMultiTypeTextBox.Text
            pl.DepositDate = PaymentDateTimePicker.Value
            pl.IsChequeVoid = IsVoidChequeCheckBox.Checked
            pl.CurrencyConvertion = CDec(RateMultiTypeTextBox.Text)
            ' The bank account is found in the combo's bound list by AccountNo and is printed as
            ' "ID | Name". With no selection it is empty.
            If Not BankAccountNoMultiColumnComboBox.SelectedValue Is Nothing AndAlso BankAccountNoMultiColumnComboBox.SelectedValue.ToString <> "" Then
                Dim acclist As List(Of Account) = CType(BankAccountNoMultiColumnComboBox.DataSource, List(Of Account))
                Dim acc = From p As Account In acclist Where p.AccountNo = BankAccountNoMultiColumnComboBox.SelectedValue.ToString Select p
                pl.AccountDebet = acc(0).AccountID & " | " & acc(0).AccountName
            Else
                pl.AccountDebet = ""
            End If
            pl.ReceivedFrom = PayeeNameMultiTypeTextBox.Text
            pl.ChequeNo = ChequeNoMultiTypeTextBox.Text
            ' The cheque date is printed as text in MySettings.DateFormat, and only when its
            ' picker is checked.
            If ChequeDateDateTimePicker.Checked Then
                pl.ChequeDate = ChequeDateDateTimePicker.Value.ToString(MySettings.DateFormat)
            Else
                pl.ChequeDate = Nothing
            End If

            pl.TotalPaid = CDec(TotalPaymentMultiTypeTextBox.Text)

            plList.Add(pl)
        Next
        ' The template is the default file, overridden by InvoiceFileName when one is passed.
        ' ".repx" is appended when it is not already present, compared without case, so "Deposit"
        ' becomes "Deposit.repx". A missing file only shows a warning, and nothing is printed.
        Dim InvName As String = ""
        If DefaultOtherDepositInvoice IsNot Nothing Then InvName = DefaultOtherDepositInvoice.FileName
        If InvoiceFileName IsNot Nothing Then InvName = InvoiceFileName
        If InStr(InvName, ".repx", CompareMethod.Text) <= 0 Then InvName = InvName & ".repx"
        Dim reportPath As String = MySettings.ReportFolder & "\" & InvName
        If My.Computer.FileSystem.FileExists(reportPath) = False Then
            ShowReportNotFindWarning()
            Exit Sub
        End If
        ' This key identifies the deposit among open report forms. It is the loaded deposit's ID
        ' when there is one, otherwise the ID typed in the box.
        Dim key As String = PaymentIDMultiTypeTextBox.Text
        If EditedObject IsNot Nothing Then
            key = EditedObject.OtherDepositID
        End If
        Dim frms = From form In My.Application.OpenForms.OfType(Of ReportForm)() Where form.IsInvoice AndAlso form.InvoiceType = ReportForm.InvoiceTypes.OtherDeposit AndAlso form.InvoiceNo = key

        ' When a report for this deposit is already open, preview only brings that tab forward and
        ' does not rebuild it from the current grid. Print builds a fresh report form, prints it
        ' and disposes it.
        If frms.Count > 0 Then
            If isPreview Then
                Dim frm As ReportForm = frms.ToList(0)
                MainForm.TabControl1.SelectForm(frm)
            Else
                Dim frm As ReportForm = New ReportForm
                frm.InvoiceType = ReportForm.InvoiceTypes.OtherDeposit
                frm.IsInvoice = True
                frm.InvoiceNo = key
                frm.ReportPath = reportPath
                Dim report As New DevExpress.XtraReports.UI.XtraReport
                report.LoadLayout(reportPath)
                report.DataSource = plList
                frm.DocumentViewer1.DocumentSource = report
                If isPreview Then
                    ShowForm(frm, Nothing)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    frm.PrintReport()
                    frm.Dispose()
                End If
            End If
        Else
            ' When no matching report is open, a new ReportForm gets the layout and the row list.
            ' Preview shows it as a tab; print sends it to the printer and disposes it.
            Dim frm As ReportForm = New ReportForm
            frm.InvoiceType = ReportForm.InvoiceTypes.OtherDeposit
            frm.IsInvoice = True
            frm.InvoiceNo = key
            frm.ReportPath = reportPath
            Dim report As New DevExpress.XtraReports.UI.XtraReport
            report.LoadLayout(reportPath)
            report.DataSource = plList
            frm.DocumentViewer1.DocumentSource = report
            If isPreview Then
                ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            Else
                frm.PrintReport()
                frm.Dispose()
            End If
        End If
    End Sub

#Region "Split"
    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewToolStripMenuItem.Click
        ' While the split drop-down is open, clicking Preview prints only when it has no template
        ' submenu. When a submenu exists, the choice is left to its items.
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True)
            End If
            Exit Sub
        End If
        Print(True)
    End Sub
    ''' <summary>
    ''' True between the split button's DropDownOpened and DropDownClosing events.
    ''' </summary>
    Private SplitExpand As Boolean = False
    Private Sub SplitButton2_DropDownClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub
    Private Sub SplitButton2_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    ''' <summary>
    ''' Prints directly with the default template.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)

    End Sub

    ''' <summary>
    ''' Saves, prints the saved deposit and then closes the form.
    ''' </summary>
    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        Save(False, True)
    End Sub
#End Region

    Private Sub GetClipboardButton_Click(sender As Object, e As EventArgs) Handles GetClipboardButton.Click
        ' Splitting on CR and LF separately turns each CRLF into an empty entry, which the Trim
        ' check skips. Each line is tab-separated: field 0 is the account ID, field 2 the amount
        ' and field 3 the memo. A second field only causes the account name from the database to
        ' be written; the pasted text is not used.
        Dim sep() As Char = {ControlChars.Cr, ControlChars.Lf}
        Dim lineSep() As String = System.Windows.Forms.Clipboard.GetText.Split(sep)
        Dim i As Integer
        Dim rw As DataGridViewRow
        Dim idx As Integer
        Dim str() As String
        Dim acc As Account
        For i = 0 To lineSep.Length - 1
            If lineSep(i).Trim <> "" Then
                str = lineSep(i).Split(Chr(9))
                ' A line whose account ID is not found is skipped, so the other pasted lines still
                ' go in.
                acc = SQL.SelectObject(Of Account)(DbColumns.AccountID, str(0).ToUpper, "")
                If acc Is Nothing Then Continue For
                idx = VDataGridView1.Rows.Add()
                rw = VDataGridView1.Rows(idx)
                rw.Cells(AccountIDColumn.Index).Value = str(0)
                UpdateRow(idx, acc)
                rw.Cells(PaidAmountColumn.Index).Value = 0
                If str.Length > 1 Then
                    rw.Cells(AccountNameColumn.Index).Value = acc.AccountName
                End If
                If str.Length > 2 Then
                    If str(2).Trim = "" Then
                        rw.Cells(PaidAmountColumn.Index).Value = 0
                    Else
                        rw.Cells(PaidAmountColumn.Index).Value = str(2)
                    End If
                End If
                If str.Length > 3 Then
                    If str(3).Trim <> "" Then rw.Cells(MemoColumn.Index).Value = str(3)
                End If
                str = Nothing
            End If
            ' The total is recalculated after every pasted line.
            CalculateTotal()
        Next
        lineSep = Nothing
    End Sub
    ''' <summary>
    ''' Judged by the file extension only, without case: .jpg, .png and .jpeg count as images.
    ''' </summary>
    Private Function IsImage(fi As System.IO.FileInfo) As Boolean
        If fi.Extension.ToUpper = ".JPG" Then Return True
        If fi.Extension.ToUpper = ".PNG" Then Return True
        If fi.Extension.ToUpper = ".JPEG" Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Each image is stored in ImageList1 under its full path and the list item uses that path as
    ''' its image key, so the thumbnail shows. A non-image gets the same kind of key, but no image
    ''' exists for it. Each item's Tag holds the path that Save and double-click use. A file that
    ''' throws while loading is skipped and the rest are still added.
    ''' </summary>
    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog()
        Try
            ofd.FileName = ""
            ofd.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg|All Files (*.*)|*.*"
            ofd.Multiselect = True
            If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                For Each imagePath As String In ofd.FileNames
                    Try
                        Dim fInfo = New System.IO.FileInfo(imagePath)
                        If IsImage(fInfo) Then
                            ImageList1.Images.Add(imagePath, LoadImageCopy(imagePath))
                            Dim ListItem As ListViewItem = ListView1.Items.Add(fInfo.Name.Replace(fInfo.Extension, ""), imagePath)
                            ListItem.Tag = imagePath
                        Else
                            Dim ListItem As ListViewItem = ListView1.Items.Add(IO.Path.GetFileNameWithoutExtension(fInfo.Name), imagePath)
                            ListItem.Tag = imagePath
                        End If
                    Catch ex As Exception
                    End Try
                Next
            End If
        Finally
            If ofd IsNot Nothing Then
                ofd.Dispose()
            End If

        End Try


    End Sub

    ''' <summary>
    ''' Delete removes the selected attachments and their thumbnails after a confirmation. The files
    ''' on disk are left alone.
    ''' </summary>
    Private Sub ListView1_KeyUp(sender As Object, e As KeyEventArgs) Handles ListView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            If ListView1.SelectedItems.Count > 0 Then
                If MsgBox("Are you sure want to delete?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.Yes Then
                    For Each itm As ListViewItem In ListView1.SelectedItems
                        ImageList1.Images.RemoveByKey(itm.ImageKey)
                        ListView1.Items.RemoveAt(itm.Index)
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking opens the attached file's path through Process.Start, which uses the shell's
    ''' default program.
    ''' </summary>
    Private Sub ListView1_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ListView1.MouseDoubleClick
        Dim itm As ListViewItem = Me.ListView1.GetItemAt(e.X, e.Y)
        If itm IsNot Nothing Then
            Diagnostics.Process.Start(CStr(itm.Tag))
        End If
    End Sub
    ''' <summary>
    ''' Shows a stored deposit with its lines and attached files. Save and Next follow the update right.
    ''' </summary>
    Private Sub LoadObject(ByVal obj As OtherDeposit)
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.OtherDeposit, ZENTAVIO.AlriVio.Query.ObjectTypes.Module)
        NextButton.Enabled = SaveButton.Enabled
        ' All three queries filter on the same deposit number passed as parameter {0}. Accounts
        ' are fetched in one query through a subquery on the detail lines, so LoadLogData does not
        ' need one lookup per line. LoadLogData selects entries by type, so their order in the
        ' list does not matter.
        Dim no As Object() = {obj.OtherDepositNo}
        Dim where As String = DbColumns.OtherDepositNo & "={0}"
        Dim all As New List(Of Object)(SQL.SelectTable(Of OtherDepositDetail)(where, no))
        all.AddRange(SQL.SelectTable(Of Account)(" WHERE " & DbColumns.AccountNo & " IN (SELECT " & DbColumns.AccountNo & " FROM " & DbTable.OtherDepositDetails & " WHERE " & where & ")", no))
        all.AddRange(SQL.SelectTable(Of OtherDepositImage)(where, no))
        LoadLogData(New List(Of Object) From {obj}.Concat(all).ToList)
    End Sub

    ''' <summary>
    ''' Fills the form from a deposit and its lines (a logged snapshot or a stored deposit). Lines whose
    ''' account is not in the list are read from the database.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' A list without an OtherDeposit leaves the form unchanged.
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As OtherDeposit = Allobj.OfType(Of OtherDeposit).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        PaymentIDMultiTypeTextBox.Text = obj.OtherDepositID
        PaymentDateTimePicker.Value = obj.DepositDate
        ' The combo is rebound with the stored bank account before it is selected, so the account
        ' can still be shown.
        Dim bank As Account = SQL.SelectObject(Of Account)(DbColumns.AccountNo, obj.AccountNo, "")
        If bank IsNot Nothing Then Binding.RebindingAccountToComboBox(bank, BankAccountNoMultiColumnComboBox, EnumAccountType.KasBank)
        BankAccountNoMultiColumnComboBox.SelectedValue = obj.AccountNo
        RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString
        PayeeNameMultiTypeTextBox.Text = obj.ReceivedFrom
        DescriptionMultiTypeTextBox.Text = obj.Description
        ChequeNoMultiTypeTextBox.Text = obj.ChequeNo
        ' Without a stored cheque date, the picker keeps its current value.
        If obj.ChequeDate.HasValue Then ChequeDateDateTimePicker.Value = obj.ChequeDate.Value
        IsVoidChequeCheckBox.Checked = obj.IsChequeVoid.HasValue AndAlso obj.IsChequeVoid.Value
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value

        Dim accounts As List(Of Account) = Allobj.OfType(Of Account).ToList
        VDataGridView1.Rows.Clear()
        ' Lines follow OtherDepositDetailNo order. Save numbers lines as the deposit number plus a
        ' four-digit counter, so string order matches entry order.
        For Each d In Allobj.OfType(Of OtherDepositDetail).OrderBy(Function(x) x.OtherDepositDetailNo)
            Dim detail As OtherDepositDetail = d
            Dim acc As Account = accounts.FirstOrDefault(Function(a) a.AccountNo = detail.AccountNo)
            If acc Is Nothing Then acc = SQL.SelectObject(Of Account)(DbColumns.AccountNo, detail.AccountNo, "")
            Dim idx As Integer = VDataGridView1.Rows.Add
            UpdateRow(idx, acc)
            With VDataGridView1.Rows(idx)
                ' AccountNo is written again after UpdateRow. If the account is not found and the
                ' cells are cleared, the line still keeps its account number, and a later Save
                ' writes it back.
                .Cells(AccountNoColumn.Index).Value = detail.AccountNo
                .Cells(PaidAmountColumn.Index).Value = detail.Amount
                .Cells(MemoColumn.Index).Value = detail.Description
            End With
        Next
        CalculateTotal()

        ' Only attachments that exist in the image folder are listed. The folder path is given a
        ' trailing backslash when it lacks one.
        ListView1.Items.Clear()
        ImageList1.Images.Clear()
        _EditedImageList.Clear()
        Dim folder As String = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")
        For Each img In Allobj.OfType(Of OtherDepositImage)()
            If img.FileName Is Nothing OrElse Not System.IO.File.Exists(folder & img.FileName) Then Continue For
            Dim fi As New System.IO.FileInfo(folder & img.FileName)
            If IsImage(fi) Then
                ImageList1.Images.Add(fi.FullName, LoadImageCopy(fi.FullName))
                _EditedImageList.Add(ImageList1.Images(fi.FullName))
                ListView1.Items.Add(fi.Name.Replace(fi.Extension, ""), fi.FullName).Tag = fi.FullName
            Else
                ' A non-image attachment is listed without an image key.
                ListView1.Items.Add(IO.Path.GetFileNameWithoutExtension(fi.Name)).Tag = fi.FullName
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks and saves the deposit: a new one takes a fresh number, an edited one is deleted and saved
    ''' again in one posting. Attached files are copied into the image folder. IsNext offers a new
    ''' entry afterwards, IsPrint prints the saved deposit.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Ends and commits any open cell edit first, so a value still being typed is included in
        ' the save.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' View and None are read-only, so nothing is saved.
        If _State = StatusForm.View Or _State = StatusForm.None Then Exit Sub

        If PaymentIDMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowPaymentNoWarning()
            PaymentIDMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If BankAccountNoMultiColumnComboBox.SelectedValue Is Nothing OrElse BankAccountNoMultiColumnComboBox.SelectedValue.ToString = "" Then
            MessageBox.ShowCashBankWarning()
            BankAccountNoMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim NewOD As New OtherDeposit
        If _State = StatusForm.Add Then
            ' In Add, if the typed ID is already stored, the user may accept a newly generated ID.
            ' Declining returns focus to the box without saving.
            If SQL.CheckCode(DbTable.OtherDeposits, DbColumns.OtherDepositID, PaymentIDMultiTypeTextBox.Text) Then
                If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.OtherDeposits, DbColumns.OtherDepositID, PrimaryColumns.StrOtherDepositNo)
                Else
                    PaymentIDMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            NewOD.OtherDepositNo = SQL.GenerateNo(DbTable.OtherDeposits, DbColumns.OtherDepositNo, PrimaryColumns.StrOtherDepositNo, 10)
            NewOD.CreatedBy = SQL.LoginUser.UserName
            NewOD.CreatedOn = Now
        Else
            ' For an edit, the stored row is read again. If it is gone, the user may save it as
            ' new with the old number, and the status switches to Add. Otherwise EditedObject
            ' becomes a clone of the stored row for the delete step, while NewOD is the stored
            ' object itself, updated in place.
            Dim curobj As OtherDeposit = SQL.SelectObject(Of OtherDeposit)(DbColumns.OtherDepositNo, EditedObject.OtherDepositNo, "")
            If curobj Is Nothing Then
                If MessageBox.ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                NewOD.OtherDepositNo = EditedObject.OtherDepositNo
                NewOD.CreatedBy = SQL.LoginUser.UserName
                NewOD.CreatedOn = Now
            Else
                EditedObject = CType(IxroRel.Objects.Reflection.Clone(curobj), OtherDeposit)
                NewOD = curobj
            End If
            ' The duplicate check runs only when the ID has changed, compared without case.
            If EditedObject.OtherDepositID.ToUpper <> PaymentIDMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.OtherDeposits, DbColumns.OtherDepositID, PaymentIDMultiTypeTextBox.Text) Then
                MessageBox.ShowIDHasBeenUsed()
                PaymentIDMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        NewOD.OtherDepositID = PaymentIDMultiTypeTextBox.Text
        NewOD.DepositDate = PaymentDateTimePicker.Value
        NewOD.AccountNo = BankAccountNoMultiColumnComboBox.SelectedValue.ToString
        ' A rate that is non-numeric or zero is stored as 1. For example, "0" gives 1 and "15000"
        ' gives 15000.
        NewOD.CurrencyConvertion = If(IsNumeric(RateMultiTypeTextBox.Text) AndAlso CDec(RateMultiTypeTextBox.Text) <> 0, CDec(RateMultiTypeTextBox.Text), 1D)
        NewOD.ReceivedFrom = PayeeNameMultiTypeTextBox.Text
        NewOD.Description = DescriptionMultiTypeTextBox.Text
        NewOD.ChequeNo = ChequeNoMultiTypeTextBox.Text
        NewOD.ChequeDate = If(ChequeDateDateTimePicker.Checked, ChequeDateDateTimePicker.Value, CType(Nothing, Date?))
        NewOD.IsChequeVoid = IsVoidChequeCheckBox.Checked
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then NewOD.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        NewOD.UpdateBy = SQL.LoginUser.UserName
        NewOD.UpdateOn = Now

        ' A line needs an account; an empty amount counts as zero.
        Dim details As New List(Of OtherDepositDetail)
        For Each row As DataGridViewRow In VDataGridView1.Rows
            If row.IsNewRow Then Continue For
            If row.Cells(AccountNoColumn.Index).Value Is Nothing OrElse row.Cells(AccountNoColumn.Index).Value.ToString.Trim = "" Then Continue For
            Dim d As New OtherDepositDetail
            ' Each kept line is numbered with the deposit number, "-" and a four-digit count, so
            ' the third kept line ends in "-0003". Skipped rows do not use up a number.
            d.OtherDepositDetailNo = NewOD.OtherDepositNo & "-" & (details.Count + 1).ToString("0000")
            d.OtherDepositNo = NewOD.OtherDepositNo
            d.AccountNo = row.Cells(AccountNoColumn.Index).Value.ToString
            ' A non-numeric or empty amount is saved as 0.
            d.Amount = If(IsNumeric(row.Cells(PaidAmountColumn.Index).Value), CDec(row.Cells(PaidAmountColumn.Index).Value), 0D)
            d.Description = If(row.Cells(MemoColumn.Index).Value Is Nothing, "", row.Cells(MemoColumn.Index).Value.ToString)
            details.Add(d)
        Next
        If details.Count = 0 Then
            MessageBox.ShowOrderDepositDetailWarning()
            Exit Sub
        End If
        ' TotalPaid is recomputed from the detail lines, not read from the total text box.
        NewOD.TotalPaid = details.Sum(Function(d) d.Amount)

        Dim images As New List(Of OtherDepositImage)
        For Each item As ListViewItem In ListView1.Items
            Dim fi As New System.IO.FileInfo(CStr(item.Tag))
            ' A file is copied into the image folder only when it is not already at that path, no
            ' file of that name exists there yet and the source exists. An existing file of the
            ' same name is kept, and the record points to it by name. Images are numbered like
            ' detail lines.
            Dim target As String = MySettings.ImageFolder & "\" & fi.Name
            If CStr(item.Tag) <> target AndAlso Not System.IO.File.Exists(target) AndAlso fi.Exists Then System.IO.File.Copy(fi.FullName, target)
            images.Add(New OtherDepositImage With {.OtherDepositImageNo = NewOD.OtherDepositNo & "-" & (images.Count + 1).ToString("0000"),
                                                   .OtherDepositNo = NewOD.OtherDepositNo, .FileName = fi.Name})
        Next

        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' A new deposit is saved directly. An edit deletes the previous version and saves only if
        ' that delete succeeds, using the same oldxml variable for both calls.
        If _State = StatusForm.Add Then
            result = SQL.SaveOtherDeposit(NewOD, details, images, oldxml, True)
        Else
            result = SQL.DeleteOtherDeposit(EditedObject, oldxml, False) AndAlso SQL.SaveOtherDeposit(NewOD, details, images, oldxml, False)
        End If
        ' On failure the form stays open with its data, so the user can retry.
        If Not result Then
            MessageBox.ShowSaveFailed()
            Exit Sub
        End If

        ' Later prints and the next edit refer to the saved deposit.
        EditedObject = NewOD
        If IsPrint Then Print(False)
        ' Choosing to continue resets the form to a new entry, and _HasSaved keeps the list
        ' refresh for when the form closes. Otherwise the form closes with OK, which triggers the
        ' refresh in FormClosing.
        If IsNext AndAlso MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
            _HasSaved = True
            Status = StatusForm.Add
            EditedObject = Nothing
            ClearField()
            ListView1.Items.Clear()
            ImageList1.Images.Clear()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
