' Edits one general journal voucher in a dialog: header fields, a grid of account lines with
' debit, credit and rate, and a list of attached files. The Status value decides how the form
' loads. Edit re-reads the voucher from the database, View rebuilds it from a user-log snapshot
' with saving disabled, and Add generates a fresh voucher ID. Both loading paths end in
' LoadLogData, while grid edits, clipboard paste and journal templates all fill rows through
' UpdateRow and refresh the totals through CalculateTotal. Save rebuilds the voucher and its lines
' from the grid and requires rate-weighted debits to equal credits before it writes. It then
' either closes with OK or resets for another entry, and Print feeds the grid rows to a report
' layout chosen from the Journal invoice templates.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.Control
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.IO
Imports DevExpress.XtraReports.UI
Imports ZENTAVIO.AlriVio.Screen
Imports System.Collections.Generic

Public Class JournalVoucherForm
    Private _RetryCount As Integer = 0
    ''' <summary>
    ''' Images loaded for the shown voucher. LoadLogData clears and refills it together with
    ''' ImageList1.
    ''' </summary>
    Private _EditedImageList As New List(Of Image)
    ''' <summary>
    ''' Set only by Save's continue path, after at least one voucher has been written; FormClosing
    ''' reads it.
    ''' </summary>
    Private _HasSaved As Boolean = False
    ''' <summary>
    ''' Log entry whose OldObject snapshot is shown when the form opens in View status. While it is
    ''' set, FindData does no lookups in View.
    ''' </summary>
    Public Property EditedUserLog As UserLog = Nothing




    ''' <summary>
    ''' The voucher being edited. After a successful save it holds the saved voucher, and Print then
    ''' takes the report's invoice number from its ID.
    ''' </summary>
    Private _EditedObject As JournalVoucher

    Public Property EditedObject() As JournalVoucher
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As JournalVoucher)
            _EditedObject = value
        End Set
    End Property
    ''' <summary>
    ''' Applies the main form's theme color to the action buttons and sets opacity from the
    ''' percentage setting, so a setting of 80 gives an opacity of 0.8.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        GetClipboardButton.BackColor = MainForm.ThemeColor
        GetJournalTemplateButton.BackColor = MainForm.ThemeColor
        Me.Opacity = (MySettings.Transparancy / 100)

    End Sub


#Region "STATUS FORM"

    ''' <summary>
    ''' Form mode. Load and Save both branch on it, the window title follows it through
    ''' StatusFormChanged, and Save does nothing in View or None.
    ''' </summary>
    Enum StatusForm
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Private _State As StatusForm = StatusForm.None

    ''' <summary>
    ''' Setting the same value again raises no event. On a real change the event fires before the
    ''' field is updated, so a handler receives the new mode in e while _State still holds the old
    ''' one.
    ''' </summary>
    Public Property Status() As StatusForm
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

#Region "CODE"
    ''' <summary>
    ''' Report template used by Print when no file name is passed. It is filled by
    ''' AddPriviewFileName and stays Nothing when no Journal template exists.
    ''' </summary>
    Private DefaultJournalInvoice As InvoiceTemplate = Nothing

    ''' <summary>
    ''' Resets the form after a save-and-continue. It sets a freshly generated ID, the user's
    ''' branch, today's date, zero totals and a single empty grid row. The caller clears the
    ''' attachments, since this method leaves them alone.
    ''' </summary>
    Private Sub ClearField()
        JournalVoucherNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.JournalVoucher, DbColumns.JournalVoucherID, PrimaryColumns.StrJournalVoucherNo)
        CostCenterNoMultiColumnComboBox.Text = ""
        BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        DescriptionMultiTypeTextBox.Text = ""
        TransferDateTimePicker.Value = Today
        TotalDebitMultiTypeTextBox.Text = "0"
        TotalCreditMultiTypeTextBox.Text = "0"
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()

        JournalVoucherNoMultiTypeTextBox.Focus()


    End Sub

    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the form as soon as it has closed, so a closed instance can't be shown again.
        Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Journal vouchers are refreshed when the form closes with OK, or when one was saved with
        ' save and continue, even if the form is then closed with Tutup.
        If DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then RefreshJournalVoucher()
    End Sub


    ''' <summary>
    ''' Status, and EditedObject or EditedUserLog, must be set before the form loads, because this
    ''' handler picks its load path from _State.
    ''' </summary>
    Private Sub JournalVoucherDetailForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' The date is locked when HasOtherModule returns True for LockJournalDate. The Print entry
        ' follows the Preview entry's enabled state.
        TransferDateTimePicker.Enabled = Not (SQL.HasOtherModule(OtherModuleItemTypes.LockJournalDate, Query.ObjectTypes.Form))
        PreviewToolStripMenuItem.Enabled = Not (SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, Query.ObjectTypes.Form))

        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        TotalCreditMultiTypeTextBox.Text = "0"
        TotalDebitMultiTypeTextBox.Text = "0"
        ' Typing the amount and rate columns as Decimal makes typed text parse as numbers and
        ' display with DecimalFormat, which CalculateTotal and Save depend on.
        DebitColumn.ValueType = GetType(Decimal)
        DebitColumn.DefaultCellStyle.Format = DecimalFormat
        CreditColumn.ValueType = GetType(Decimal)
        CreditColumn.DefaultCellStyle.Format = DecimalFormat
        RateColumn.ValueType = GetType(Decimal)
        RateColumn.DefaultCellStyle.Format = DecimalFormat

        VDataGridView1.Rows.Clear()


        BindCostCenterToComboBox(CostCenterNoMultiColumnComboBox)

        BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)
        ' Only new vouchers default to the user's branch. Edited and viewed vouchers take the
        ' branch from LoadLogData when they have one stored.
        If _State = StatusForm.Add Then
            BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        End If
        ' Whether the branch can be changed is a separate permission from the initial value.
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInJurnal, Query.ObjectTypes.Form)

        ' Edit re-reads the voucher by its internal JournalVoucherNo rather than the displayed ID,
        ' so the form shows the current stored version. If that row no longer exists, the form
        ' keeps only its defaults.
        If _State = StatusForm.Edit Then
            Dim _Object As JournalVoucher = SQL.SelectObject(Of JournalVoucher)(DbColumns.JournalVoucherNo, _EditedObject.JournalVoucherNo, "")

            If _Object IsNot Nothing Then
                _EditedObject = _Object
                LoadObject(_Object)
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' The log keeps the old voucher as serialized XML. It is turned back into a
                    ' list of objects and shown through the same path as a stored voucher.
                    Dim Data As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, GlobalModule.ListType)
                    LoadLogData(Data)
                End If
            End If
            ' A viewed log entry can't be saved or re-saved, and the print split button is
            ' disabled as well.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        Else
            ' Neither Edit nor View, so the form is treated as a new voucher with a generated ID.
            JournalVoucherNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.JournalVoucher, DbColumns.JournalVoucherID, PrimaryColumns.StrJournalVoucherNo)
        End If
        ' The preview submenu is built only after loading, once per form, from the templates known
        ' at that moment.
        AddPriviewFileName()

        If Not IsInitializing Then SetStatusReady()



    End Sub
    Private Sub AddPriviewFileName()
        Dim AllInvoiceTemplate As List(Of InvoiceTemplate) = SQL.AllInvoiceTemplate
        If AllInvoiceTemplate IsNot Nothing AndAlso AllInvoiceTemplate.Count > 0 Then
            Dim _List As List(Of InvoiceTemplate) = (From p In AllInvoiceTemplate Where p.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Journal Select p).ToList
            If _List IsNot Nothing AndAlso _List.Count > 0 Then
                ' The template flagged IsDefault wins. Without one, the first Journal template
                ' becomes the default, so DefaultJournalInvoice is Nothing only when no such
                ' template exists.
                DefaultJournalInvoice = (From p In _List Where p.IsDefault Select p).FirstOrDefault
                If DefaultJournalInvoice Is Nothing Then
                    DefaultJournalInvoice = _List(0)
                End If
                ' With a single template, which is then also the default, no submenu is built and
                ' Preview uses it directly. With two or more, each template gets an item whose
                ' Name holds its FileName, so the click handler can pass that file to Print.
                If _List.Count <= 1 AndAlso DefaultJournalInvoice IsNot Nothing Then
                Else
                    For Each _InvoiceTemplate As InvoiceTemplate In _List
                        Dim PreviewRCItem As New ToolStripMenuItem(_InvoiceTemplate.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        PreviewRCItem.Name = _InvoiceTemplate.FileName
                        PreviewRCItem.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(PreviewRCItem)
                    Next
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Previews with the template whose file name is stored in the clicked item's Name.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim ChildMenu As ToolStripMenuItem = sender
        Print(True, ChildMenu.Name)

    End Sub


    ''' <summary>
    ''' Fills a grid row from an account given as a DataRow, DataRowView or Account, or blanks the
    ''' account cells for Nothing. In both cases debit and credit are cleared, the description is
    ''' emptied and the rate is set to 1. Choosing a new account therefore discards any amounts
    ''' already typed on that row, so LoadLogData writes the stored amounts after calling this.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIndex As Integer, ByVal obj As Object)
        Dim _Account As Account = Nothing
        If TypeOf obj Is DataRow Then
            _Account = SQL.ConvertToObject(Of Account)(obj)
        ElseIf TypeOf obj Is DataRowView Then
            _Account = SQL.ConvertToObject(Of Account)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Account Then
            _Account = CType(obj, Account)
        End If
        With VDataGridView1.Rows(RowIndex)
            If obj IsNot Nothing Then
                .Cells(AccountIDColumn.Index).Value = _Account.AccountID
                .Cells(AccountNoColumn.Index).Value = _Account.AccountNo
                .Cells(AccountNameColumn.Index).Value = _Account.AccountName
                .Cells(DebitColumn.Index).Value = Nothing
                .Cells(CreditColumn.Index).Value = Nothing
                .Cells(DescriptionColumn.Index).Value = ""
                .Cells(RateColumn.Index).Value = 1
            Else
                .Cells(AccountIDColumn.Index).Value = Nothing
                .Cells(AccountNoColumn.Index).Value = Nothing
                .Cells(AccountNameColumn.Index).Value = ""
                .Cells(DebitColumn.Index).Value = Nothing
                .Cells(CreditColumn.Index).Value = Nothing
                .Cells(DescriptionColumn.Index).Value = ""
                .Cells(RateColumn.Index).Value = 1
            End If
        End With
    End Sub

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged


        ' The title shows the mode; any value other than Add or View, including None, is shown as
        ' an edit.
        If e = StatusForm.Add Then
            Me.Text = "Jurnal Umum [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Jurnal Umum [View]"
        Else
            Me.Text = "Jurnal Umum [Ubah]"
        End If
    End Sub


    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Cancel does not refresh the voucher list unless an earlier save-and-continue set
        ' _HasSaved.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Function CheckCode(ByVal List As List(Of JournalVoucher)) As Boolean

        Dim Result = From p In List Where p.JournalVoucherID.ToUpper = JournalVoucherNoMultiTypeTextBox.Text.ToUpper Select p
        If Result.Count > 0 Then
            Return True
        End If
        Return False
    End Function

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Saves, then closes with OK.
        Save(False, False)
    End Sub
    Private Sub AddedToRow(ByVal obj As Object)
        ' Appends a row and fills it through UpdateRow, so the new line starts with blank amounts
        ' and rate 1.
        Dim rowidx As Integer = VDataGridView1.Rows.Add
        UpdateRow(rowidx, obj)
    End Sub
    Private Sub VDataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit

    End Sub

    Private Sub VDataGridView1_ButtonClicked(ByVal sender As Object, ByVal e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked

        ' The account cell's button opens the account browser of type AccountWithNoParent. The row
        ' is filled only when the dialog returns OK.
        If e.ColumnIndex = AccountIDColumn.Index Then
            Dim Browse As New BrowseForm
            Browse.BrowseType = BrowseForm.BrowseTypes.AccountWithNoParent
            If Browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The pending edit is ended first so the grid holds no uncommitted cell value
                ' while UpdateRow writes the account into the row.
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, Browse.SelectedObject)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            ' The browser is disposed whether or not an account was chosen.
            Browse.Dispose()
        End If
    End Sub


    Private Sub VDataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        ' When ConfirmDeleteRow is on, a No answer cancels the deletion. When it is off, rows are
        ' deleted without asking.
        If MySettings.ConfirmDeleteRow AndAlso MessageBox.ShowEraseRowWarning = MsgBoxResult.No Then
            e.Cancel = True
        End If

    End Sub

    Private Sub VDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        ' Checks the cell the user just left. Account IDs are looked up, rates get a default, and
        ' debit and credit are kept on one side, with totals recalculated after amount or rate
        ' edits.
        If e.ColumnIndex = AccountIDColumn.Index Then
            ' An emptied account cell changes nothing else, so the row keeps its previous account
            ' data.
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
            ElseIf VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim = "" Then
            Else
                ' The lookup uses the upper-cased ID. An account with children (TotalChild not
                ' zero) can't take postings, so a message is shown and the row keeps its earlier
                ' account columns. An unknown ID blanks the row, which clears AccountNo, so Save
                ' skips that line.
                Dim _Account As Account = SQL.SelectObject(Of Account)(DbColumns.AccountID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                If _Account IsNot Nothing AndAlso _Account.TotalChild <> 0 Then
                    MessageBox.ShowAccountCantBeUsed()

                    Exit Sub
                End If

                If _Account IsNot Nothing Then
                    UpdateRow(e.RowIndex, _Account)
                Else
                    UpdateRow(e.RowIndex, Nothing)
                End If
            End If

        ElseIf e.ColumnIndex = RateColumn.Index Then
            ' An empty or zero rate becomes 1, so a rate can't wipe out a line's weighted amount
            ' in the totals.
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value = 1
            ElseIf VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString = "" Then
                VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value = 1
            ElseIf CDec(VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value) = 0 Then
                VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value = 1
            End If
            CalculateTotal()
        ElseIf e.ColumnIndex = DebitColumn.Index Then
            ' Entering a debit zeroes the credit, and entering a credit zeroes the debit, so each
            ' line normally posts to one side. A side that still holds Nothing is left as Nothing.
            If VDataGridView1.CurrentRow.Cells(CreditColumn.Index).Value IsNot Nothing Then
                VDataGridView1.CurrentRow.Cells(CreditColumn.Index).Value = 0
            End If
            CalculateTotal()
        ElseIf e.ColumnIndex = CreditColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(DebitColumn.Index).Value IsNot Nothing Then
                VDataGridView1.CurrentRow.Cells(DebitColumn.Index).Value = 0
            End If
            CalculateTotal()
        End If
    End Sub
    ''' <summary>
    ''' Sums each side as amount times the row's rate, skipping the new-row placeholder and blank
    ''' cells. For a debit of 100 at rate 2 and a credit of 200 at rate 1, both totals become 200.
    ''' The totals are stored as formatted text, which Print later parses back with CDec.
    ''' </summary>
    Private Sub CalculateTotal()
        If VDataGridView1.Rows.Count > 0 Then

            Dim TotalDebit As Decimal = 0
            Dim TotalCredit As Decimal = 0
            For i As Integer = 0 To VDataGridView1.Rows.Count - 1
                If VDataGridView1.Rows(i).IsNewRow Then Continue For
                Dim _DebitRate As Decimal = 0
                If VDataGridView1.Rows(i).Cells(DebitColumn.Index).Value IsNot Nothing Then
                    If VDataGridView1.Rows(i).Cells(DebitColumn.Index).Value.ToString.Trim <> "" Then
                        Dim _Rate As Decimal = RowRate(VDataGridView1.Rows(i))
                        TotalDebit += CDec(VDataGridView1.Rows(i).Cells(DebitColumn.Index).Value) * _Rate
                    End If
                End If

                If VDataGridView1.Rows(i).Cells(CreditColumn.Index).Value IsNot Nothing Then
                    If VDataGridView1.Rows(i).Cells(CreditColumn.Index).Value.ToString.Trim <> "" Then
                        Dim _Rate As Decimal = RowRate(VDataGridView1.Rows(i))

                        TotalCredit += CDec(VDataGridView1.Rows(i).Cells(CreditColumn.Index).Value) * _Rate
                    End If
                End If

            Next
            TotalCreditMultiTypeTextBox.Text = TotalCredit.ToString(DecimalFormat)
            TotalDebitMultiTypeTextBox.Text = TotalDebit.ToString(DecimalFormat)
        Else
            ' With no rows at all, both totals show 0.
            TotalCreditMultiTypeTextBox.Text = "0"
            TotalDebitMultiTypeTextBox.Text = "0"
        End If

    End Sub

    ''' <summary>
    ''' The row's rate. A rate cell left empty shows "1" through the column's NullValue style, and
    ''' its value, Nothing or blank, is taken as 1, as Print does.
    ''' </summary>
    Private Function RowRate(ByVal Row As DataGridViewRow) As Decimal
        If Row.Cells(RateColumn.Index).Value Is Nothing OrElse Row.Cells(RateColumn.Index).Value.ToString.Trim = "" Then Return 1D
        Return CDec(Row.Cells(RateColumn.Index).Value)
    End Function

    Private Sub VDataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        ' Combo box cells become editable drop-downs that suggest matching list entries as the
        ' user types.
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cmb As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)
            cmb.DropDownStyle = ComboBoxStyle.DropDown

            cmb.DropDownStyle = ComboBoxStyle.DropDown
            cmb.AutoCompleteMode = AutoCompleteMode.Suggest
            cmb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub



    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        ' Saves, then offers to clear the form for another voucher.
        Save(True, False)

    End Sub

    Private Sub VDataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
    End Sub
    ''' <summary>
    ''' Looks up a voucher by the ID typed into the number box. If one exists, the form switches to
    ''' Edit and loads it. An unknown ID leaves the form unchanged, so a new voucher can take that
    ''' ID.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            ' No lookup while the loaded voucher's own ID is still shown, so leaving the box
            ' without changing it doesn't reload and discard grid edits.
            If _EditedObject.JournalVoucherID.ToUpper.Trim = JournalVoucherNoMultiTypeTextBox.Text.Trim.ToUpper Then Exit Sub
        ElseIf _State = StatusForm.View Then
            ' A viewed log entry is never replaced by a database lookup.
            If _EditedUserLog IsNot Nothing Then
                Exit Sub
            End If
        End If

        Dim _Object As JournalVoucher = SQL.SelectObject(Of JournalVoucher)(DbColumns.JournalVoucherID, JournalVoucherNoMultiTypeTextBox.Text.Trim, "")
        If _Object IsNot Nothing Then
            Status = StatusForm.Edit
            _EditedObject = _Object
            LoadObject(_Object)
        End If


    End Sub


    Private Sub JournalVoucherNoMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles JournalVoucherNoMultiTypeTextBox.KeyPress
        ' Enter in the number box triggers the same lookup as leaving the box.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then

            FindData()
        End If
    End Sub


    ''' <summary>
    ''' Builds one report record per grid line, each repeating the header fields and the totals, and
    ''' previews or prints them with a layout file from the report folder. The grid is read as it
    ''' stands, so unsaved edits appear in the report.
    ''' </summary>
    Public Sub Print(ByVal isPreview As Boolean, Optional InvoiceFileName As String = Nothing)


        Dim ReportList As New List(Of PrintJVInvoice)
        For Each _Row As DataGridViewRow In VDataGridView1.Rows

            If _Row.IsNewRow Then Continue For
            Dim _ReportObject As New PrintJVInvoice
            ' A Nothing account name leaves the record's name unset, and a blank one sets it to
            ' Nothing.
            If _Row.Cells(AccountNameColumn.Index).Value Is Nothing Then
            ElseIf _Row.Cells(AccountNameColumn.Index).Value.ToString.Trim = "" Then
                _ReportObject.AccountName = Nothing
            Else
                _ReportObject.AccountName = _Row.Cells(AccountNameColumn.Index).Value
            End If
            If _Row.Cells(DebitColumn.Index).Value Is Nothing Then
                _ReportObject.Debit = 0
            ElseIf _Row.Cells(DebitColumn.Index).Value.ToString.Trim = "" Then
                _ReportObject.Debit = 0

            Else
                _ReportObject.Debit = _Row.Cells(DebitColumn.Index).Value


            End If
            If _Row.Cells(CreditColumn.Index).Value Is Nothing Then
                _ReportObject.Credit = 0
            ElseIf _Row.Cells(CreditColumn.Index).Value.ToString.Trim = "" Then
                _ReportObject.Credit = 0

            Else

                _ReportObject.Credit = _Row.Cells(CreditColumn.Index).Value

            End If

            ' A blank rate prints as 1, matching RowRate and Save.
            If _Row.Cells(RateColumn.Index).Value Is Nothing Then
                _ReportObject.Rate = 1
            ElseIf _Row.Cells(RateColumn.Index).Value.ToString.Trim = "" Then
                _ReportObject.Rate = 1
            Else
                _ReportObject.Rate = _Row.Cells(RateColumn.Index).Value
            End If


            _ReportObject.JournalDate = TransferDateTimePicker.Value
            _ReportObject.JournalVoucherID = JournalVoucherNoMultiTypeTextBox.Text
            _ReportObject.Description = DescriptionMultiTypeTextBox.Text
            ' Totals come from the text boxes, so they match the last CalculateTotal run rather
            ' than a fresh sum.
            _ReportObject.TotalCredit = CDec(TotalCreditMultiTypeTextBox.Text)
            _ReportObject.TotalDebit = CDec(TotalDebitMultiTypeTextBox.Text)
            ' The cost center's display text goes on the report only when an entry is actually
            ' selected.
            If CostCenterNoMultiColumnComboBox.SelectedIndex <> -1 Then
                _ReportObject.CostCenter = CostCenterNoMultiColumnComboBox.Text

            Else
                _ReportObject.CostCenter = Nothing

            End If
            ReportList.Add(_ReportObject)
        Next
        Dim ReportFile As String = ""
        ' An explicit InvoiceFileName overrides the default template. The .repx extension is added
        ' only when the name lacks it (compared without regard to case), so "Journal" and
        ' "Journal.repx" name the same file.
        If DefaultJournalInvoice IsNot Nothing Then
            ReportFile = DefaultJournalInvoice.FileName
        End If
        If InvoiceFileName IsNot Nothing Then
            ReportFile = InvoiceFileName
        End If
        If InStr(ReportFile, ".repx", CompareMethod.Text) <= 0 Then
            ReportFile += ".repx"

        End If
        ReportFile = MySettings.ReportFolder + "\" + ReportFile
        If My.Computer.FileSystem.FileExists(ReportFile) = False Then
            MessageBox.ShowReportNotFindWarning()
        Else
            Dim InvoiceNo As String = JournalVoucherNoMultiTypeTextBox.Text
            ' Once a voucher is loaded or saved, its stored ID names the report instead of the box
            ' text. That number identifies the voucher's open report tabs.
            If Not _EditedObject Is Nothing Then InvoiceNo = _EditedObject.JournalVoucherID
            ' Open report tabs for this voucher are found by invoice type and number.
            Dim ReportList1 = From _Report In My.Application.OpenForms.OfType(Of ReportForm)() Where _Report.IsInvoice AndAlso _Report.InvoiceType = ReportForm.InvoiceTypes.JournalVoucher AndAlso _Report.InvoiceNo = InvoiceNo


            If ReportList1.Count > 0 Then
                ' For preview, an existing tab is brought forward with the data it already shows
                ' and is not rebuilt. For print, a fresh report is built from the current grid,
                ' printed, and disposed.
                If isPreview Then
                    Dim _Report As ReportForm = ReportList1.ToList(0)
                    MainForm.TabControl1.SelectForm(_Report)
                Else
                    Dim _Report As New ReportForm
                    _Report.InvoiceType = ReportForm.InvoiceTypes.JournalVoucher
                    _Report.IsInvoice = True
                    _Report.InvoiceNo = InvoiceNo
                    _Report.ReportPath = ReportFile
                    Dim Report As New DevExpress.XtraReports.UI.XtraReport
                    Report.LoadLayout(ReportFile)
                    Report.DataSource = ReportList
                    _Report.DocumentViewer1.DocumentSource = Report
                    If isPreview Then
                        BISGlobalFunction.ShowForm(_Report, Nothing)
                        BISGlobalFunction.SelectForm(_Report)

                    Else
                        _Report.PrintReport()
                        _Report.Dispose()
                    End If
                End If
            Else
                ' With no open tab, a new report form is built. Preview shows it as a tab, while
                ' print sends it straight to the printer and disposes it.
                Dim _Report As New ReportForm
                _Report.InvoiceType = ReportForm.InvoiceTypes.JournalVoucher
                _Report.IsInvoice = True
                _Report.InvoiceNo = InvoiceNo
                _Report.ReportPath = ReportFile

                Dim Report As New DevExpress.XtraReports.UI.XtraReport
                Report.LoadLayout(ReportFile)
                Report.DataSource = ReportList
                _Report.DocumentViewer1.DocumentSource = Report
                If isPreview Then
                    BISGlobalFunction.ShowForm(_Report, Nothing)
                    BISGlobalFunction.SelectForm(_Report)

                Else
                    _Report.PrintReport()
                    _Report.Dispose()
                End If
            End If
        End If


    End Sub
   
    Private Sub JournalVoucherNoMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles JournalVoucherNoMultiTypeTextBox.LostFocus
        ' Leaving the number box also runs the lookup, so both Enter and a focus change can switch
        ' the form to Edit.
        FindData()
    End Sub
#End Region

    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        ' While the split button's drop-down is open, clicking Preview prints only when there are
        ' no template sub-items. With sub-items, the click just opens the submenu and the chosen
        ' item prints. Outside the drop-down, the default template is previewed.
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then

                Print(True)
            End If
        Else
            Print(True)
        End If
    End Sub
    ''' <summary>
    ''' True while SplitButton2's drop-down is open. The opened and closing events keep it in step.
    ''' </summary>
    Private SplitExpand As Boolean = False
    Private Sub SplitButton2_DropDownClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)
    End Sub

    Private Sub SavePrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SavePrintToolStripMenuItem.Click
        ' Saves, prints the saved voucher, then closes.
        Save(False, True)
    End Sub

    ''' <summary>
    ''' Pastes tab-separated lines from the clipboard into new grid rows. The columns are account
    ''' ID, a second column that only triggers filling the account name, then debit, credit,
    ''' description and rate. A line whose first column is not a known account ID is skipped.
    ''' </summary>
    Private Sub GetClipboardButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetClipboardButton.Click
        Dim Seps(1) As Char
        Seps(0) = Microsoft.VisualBasic.ChrW(13)
        Seps(1) = Microsoft.VisualBasic.ChrW(10)
        ' Splitting on CR and LF separately turns each CRLF into an extra empty entry, which the
        ' blank-line check below skips.
        Dim Lines As String() = System.Windows.Forms.Clipboard.GetText.Split(Seps)
        For i As Integer = 0 To Lines.Length - 1
            If Lines(i).Trim = "" Then Continue For
            Dim Values As String() = Lines(i).Split(Microsoft.VisualBasic.ChrW(9))
            Dim _Account As Account = SQL.SelectObject(Of Account)(DbColumns.AccountID, Values(0).ToUpper, "")
            If _Account Is Nothing Then Continue For
            Dim j As Integer = VDataGridView1.Rows.Add
            Dim dgvr As DataGridViewRow = VDataGridView1.Rows(j)
            dgvr.Cells(AccountIDColumn.Index).Value = Values(0)

            ' UpdateRow replaces the pasted ID with the stored account's ID and resets the
            ' amounts, so the defaults and pasted values are written after it.
            UpdateRow(j, _Account)

            dgvr.Cells(DebitColumn.Index).Value = 0
            dgvr.Cells(CreditColumn.Index).Value = 0
            dgvr.Cells(RateColumn.Index).Value = 1
            If Values.Length > 1 Then
                dgvr.Cells(AccountNameColumn.Index).Value = _Account.AccountName
                If Values.Length > 2 Then
                    ' For the line "1101<tab>x<tab>500<tab><tab>note<tab>", the row gets debit
                    ' 500, credit 0, description "note" and rate 1. Unlike grid editing, a pasted
                    ' line may carry both a debit and a credit.
                    If Values(2).Trim = "" Then
                        dgvr.Cells(DebitColumn.Index).Value = 0
                    Else
                        dgvr.Cells(DebitColumn.Index).Value = Values(2)
                    End If

                    If Values.Length > 3 Then
                        If Values(3).Trim <> "" Then
                            dgvr.Cells(CreditColumn.Index).Value = Values(3)
                        End If

                        If Values.Length > 4 Then
                            dgvr.Cells(DescriptionColumn.Index).Value = Values(4)
                            If Values.Length > 5 Then
                                If Values(5).Trim <> "" Then
                                    dgvr.Cells(RateColumn.Index).Value = Values(5)
                                Else
                                    dgvr.Cells(RateColumn.Index).Value = 1
                                End If

                            End If
                        End If
                    End If
                End If

            End If
            Erase Values
        Next
        Erase Lines
        ' Totals are recalculated once, after all lines are pasted.
        CalculateTotal()
    End Sub
    ''' <summary>
    ''' Replaces the grid with the accounts of a chosen journal template. The grid is cleared as
    ''' soon as the dialog returns OK, before the selection is checked. Template details and all
    ''' accounts come back in one call with two statements, and each detail is matched to its
    ''' account by AccountNo.
    ''' </summary>
    Private Sub GetJournalTemplateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetJournalTemplateButton.Click
        Dim Browse As New BrowseForm
        Browse.BrowseType = BrowseForm.BrowseTypes.JournalTemplate
        If Browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            VDataGridView1.Rows.Clear()
            If Browse.SelectedObject IsNot Nothing Then
                Dim SelectedObject As JournalTemplate = Browse.SelectedObject
                Dim SQLString As String = String.Format("select * from {0} where {1} = {2} ; ", DbTable.JournalTemplateDetail, DbColumns.JournalTemplateNo, SelectedObject.JournalTemplateNo)
                Dim SQLString2 As String = String.Format("Select * from {0}; ", DbTable.Account)
                Dim _Result As List(Of Object) = SQL.SelectTable(Of JournalTemplateDetail, Account)(SQLString + SQLString2)
                Dim JournalTemplateDetailList As List(Of JournalTemplateDetail) = _Result.OfType(Of JournalTemplateDetail).ToList
                Dim AccountList As List(Of Account) = _Result.OfType(Of Account).ToList
                If AccountList Is Nothing Then AccountList = New List(Of Account)
                If JournalTemplateDetailList IsNot Nothing AndAlso JournalTemplateDetailList.Count > 0 Then
                    For Each _JournalTemplateDetail In JournalTemplateDetailList
                        Dim _AccountResult As Account = Nothing
                        Dim _QueryResult = From _Account As Account In AccountList Where _Account.AccountNo = _JournalTemplateDetail.AccountNo Select _Account
                        If _QueryResult IsNot Nothing AndAlso _QueryResult.Count > 0 Then
                            _AccountResult = _QueryResult(0)
                        End If
                        ' A template detail whose account is not in the account list is skipped
                        ' without notice.
                        If _AccountResult Is Nothing Then

                            Continue For
                        End If

                        ' Template rows get blank amounts and rate 1 from UpdateRow, so the user
                        ' enters the figures afterwards.
                        Dim rowidx As Integer = VDataGridView1.Rows.Add
                        VDataGridView1.EndEdit()
                        VDataGridView1.NotifyCurrentCellDirty(True)
                        UpdateRow(rowidx, _AccountResult)
                        VDataGridView1.NotifyCurrentCellDirty(False)
                    Next


                End If
            End If

        End If
        Browse.Dispose()
    End Sub

    ''' <summary>
    ''' Only .jpg, .png and .jpeg count as images, compared in upper case, so ".PNG" and ".png" both
    ''' match.
    ''' </summary>
    Private Function IsImage(ByVal fi As FileInfo) As Boolean
        If fi.Extension.ToUpper = ".JPG" Then Return True
        If fi.Extension.ToUpper = ".PNG" Then Return True
        If fi.Extension.ToUpper = ".JPEG" Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Adds the chosen files to the attachment list, each keyed and tagged by its full path. Images
    ''' also get a thumbnail from LoadImageCopy, while other files are listed under a key with no
    ''' image behind it. An exception on one file skips only that file.
    ''' </summary>
    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        Using Browse As New OpenFileDialog
            Browse.FileName = ""
            Browse.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg|All Files (*.*)|*.*"
            Browse.Multiselect = True
            If Browse.ShowDialog() = DialogResult.OK Then
                For Each imagePath As String In Browse.FileNames
                    Try
                        Dim fi As New FileInfo(imagePath)
                        If fi.DirectoryName <> MySettings.ImageFolder Then
                        Else

                        End If
                        If IsImage(fi) Then
                            ImageList1.Images.Add(imagePath, LoadImageCopy(imagePath))
                            Dim item As ListViewItem = ListView1.Items.Add(fi.Name.Replace(fi.Extension, ""), imagePath)
                            ' The full path in Tag is what Save copies into the image folder and
                            ' what a double-click opens.
                            item.Tag = imagePath
                        Else
                            Dim item As ListViewItem = ListView1.Items.Add(IO.Path.GetFileNameWithoutExtension(fi.Name), imagePath)
                            item.Tag = imagePath
                        End If

                    Catch ex As Exception

                    End Try
                Next

            End If

        End Using
    End Sub

    Private Sub ListView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyUp
        ' Delete, after confirmation, removes the selected attachments together with their
        ' thumbnails. The files on disk are untouched.
        If e.KeyCode = Keys.Delete Then
            If ListView1.SelectedItems.Count > 0 Then
                If MsgBox("Are you sure want to delete?", vbYesNo, MessageboxTitle) = MsgBoxResult.Yes Then
                    Dim a As ListViewItem
                    For Each a In ListView1.SelectedItems
                        ImageList1.Images.RemoveByKey(a.ImageKey)
                        ListView1.Items.RemoveAt(a.Index)
                    Next
                End If
            End If


        End If
    End Sub

    Private Sub ListView1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDoubleClick
        Dim item As ListViewItem = ListView1.GetItemAt(e.Location.X, e.Location.Y)
        If item IsNot Nothing Then
            ' Opens the attachment at its stored path with the program the system associates with
            ' that file type.
            System.Diagnostics.Process.Start(CStr(item.Tag))
        End If

    End Sub


    Private Sub VDataGridView1_UserDeletedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles VDataGridView1.UserDeletedRow

    End Sub

    Private Sub VDataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved
        ' Fires on user deletes and on every Rows.Clear, so the totals stay in step with the grid.
        CalculateTotal()
    End Sub
    ''' <summary>
    ''' Shows a stored voucher with its lines and attached files. Save and Next follow the update right.
    ''' </summary>
    Private Sub LoadObject(ByVal obj As JournalVoucher)
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.JournalVoucher)
        NextButton.Enabled = SaveButton.Enabled
        ' All three reads are filtered by the same JournalVoucherNo parameter, and the account
        ' read is limited to accounts used by this voucher's lines.
        Dim no As Object() = {obj.JournalVoucherNo}
        Dim where As String = DbColumns.JournalVoucherNo & "={0}"
        Dim all As New List(Of Object)(SQL.SelectTable(Of JournalVoucherDetail)(where, no))
        all.AddRange(SQL.SelectTable(Of Account)(" WHERE " & DbColumns.AccountNo & " IN (SELECT " & DbColumns.AccountNo & " FROM " & DbTable.JournalVoucherDetail & " WHERE " & where & ")", no))
        all.AddRange(SQL.SelectTable(Of JournalVoucherImage)(where, no))
        ' The voucher is placed first in the list, and LoadLogData finds it by type among the
        ' lines, accounts and images.
        LoadLogData(New List(Of Object) From {obj}.Concat(all).ToList)
    End Sub

    ''' <summary>
    ''' Fills the form from a voucher and its lines (a logged snapshot or a stored voucher). Lines
    ''' whose account is not in the list are read from the database.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' An empty list, or one without a voucher, leaves the form as it is.
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As JournalVoucher = Allobj.OfType(Of JournalVoucher).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        InfoLabel.Visible = True
        ' Creation and last-edit stamps are shown as day-month-year with a 24-hour time.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        JournalVoucherNoMultiTypeTextBox.Text = obj.JournalVoucherID
        TransferDateTimePicker.Value = obj.JournalDate
        DescriptionMultiTypeTextBox.Text = obj.Description
        ' Without a stored cost center, the combo box text is cleared so no previous selection
        ' remains.
        If obj.CostCenterNo.HasValue Then CostCenterNoMultiColumnComboBox.SelectedValue = obj.CostCenterNo.Value Else CostCenterNoMultiColumnComboBox.Text = ""
        ' Without a stored branch, the branch chosen at load time stays selected.
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value

        Dim accounts As List(Of Account) = Allobj.OfType(Of Account).ToList
        VDataGridView1.Rows.Clear()
        ' Lines are shown in order of their detail number. The zero-padded counter suffix from
        ' Save keeps string order equal to entry order, so "-0010" sorts after "-0009".
        For Each d In Allobj.OfType(Of JournalVoucherDetail).OrderBy(Function(x) x.JournalVoucherDetailNo)
            Dim detail As JournalVoucherDetail = d
            Dim acc As Account = accounts.FirstOrDefault(Function(a) a.AccountNo = detail.AccountNo)
            ' An account missing from the list, as can happen in a log snapshot, is read from the
            ' database. If that read also fails, UpdateRow blanks the row, but the AccountNo
            ' written below still lets Save keep the line.
            If acc Is Nothing Then acc = SQL.SelectObject(Of Account)(DbColumns.AccountNo, detail.AccountNo, "")
            Dim idx As Integer = VDataGridView1.Rows.Add
            UpdateRow(idx, acc)
            With VDataGridView1.Rows(idx)
                .Cells(AccountNoColumn.Index).Value = detail.AccountNo
                .Cells(DebitColumn.Index).Value = detail.Debit
                .Cells(CreditColumn.Index).Value = detail.Credit
                .Cells(DescriptionColumn.Index).Value = detail.Description
                .Cells(RateColumn.Index).Value = detail.Rate
                .Cells(ReconciledDateColumn.Index).Value = detail.ReconciledDate
            End With
        Next
        CalculateTotal()

        ' Previous attachments are cleared first, so loading another voucher into the same form
        ' doesn't mix their files.
        ListView1.Items.Clear()
        ImageList1.Images.Clear()
        _EditedImageList.Clear()
        ' Ensures exactly one trailing backslash on the image folder, whether or not the setting
        ' already ends with one.
        Dim folder As String = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")
        For Each img In Allobj.OfType(Of JournalVoucherImage)()
            ' Attachments without a file name or whose file is missing from the folder are left
            ' out of the list silently.
            If img.FileName Is Nothing OrElse Not File.Exists(folder & img.FileName) Then Continue For
            Dim fi As New FileInfo(folder & img.FileName)
            If IsImage(fi) Then
                ImageList1.Images.Add(fi.FullName, LoadImageCopy(fi.FullName))
                _EditedImageList.Add(ImageList1.Images(fi.FullName))
                ListView1.Items.Add(fi.Name.Replace(fi.Extension, ""), fi.FullName).Tag = fi.FullName
            Else
                ListView1.Items.Add(fi.Name.Replace(fi.Extension, "")).Tag = fi.FullName
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks and saves the voucher: a new one takes a fresh number, an edited one is deleted and saved
    ''' again in one posting. Attached files are copied into the image folder. IsNext offers a new
    ''' entry afterwards, IsPrint prints the saved voucher.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Ending and committing the current edit first makes a value still being typed count in
        ' the save.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' View and None exit silently, so a viewed log entry can never be written back.
        If _State = StatusForm.View Or _State = StatusForm.None Then Exit Sub

        If JournalVoucherNoMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowJournalNoWarning()
            JournalVoucherNoMultiTypeTextBox.Focus()
            Exit Sub
        End If

        Dim NewJV As New JournalVoucher
        ' A new voucher gets two identifiers. The displayed JournalVoucherID comes from the box
        ' and is checked for duplicates, while the internal JournalVoucherNo is generated here and
        ' keys the voucher's lines and images. On a duplicate ID the user may accept a freshly
        ' generated one, which is not checked again.
        If _State = StatusForm.Add Then
            If SQL.CheckCode(DbTable.JournalVoucher, DbColumns.JournalVoucherID, JournalVoucherNoMultiTypeTextBox.Text) Then
                If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    JournalVoucherNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.JournalVoucher, DbColumns.JournalVoucherID, PrimaryColumns.StrJournalVoucherNo)
                Else
                    JournalVoucherNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            NewJV.JournalVoucherNo = SQL.GenerateNo(DbTable.JournalVoucher, DbColumns.JournalVoucherNo, PrimaryColumns.StrJournalVoucherNo, 10)
            NewJV.CreatedBy = SQL.LoginUser.UserName
            NewJV.CreatedOn = Now
        Else
            ' The stored row is re-read so the delete works on its current state. If it has
            ' vanished, the user may save it again as new under its old internal number, and the
            ' form switches to Add.
            Dim curobj As JournalVoucher = SQL.SelectObject(Of JournalVoucher)(DbColumns.JournalVoucherNo, _EditedObject.JournalVoucherNo, "")
            If curobj Is Nothing Then
                If MessageBox.ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                NewJV.JournalVoucherNo = _EditedObject.JournalVoucherNo
                NewJV.CreatedBy = SQL.LoginUser.UserName
                NewJV.CreatedOn = Now
            Else
                ' The clone keeps the stored version for DeleteJournalVoucher. NewJV is the
                ' fetched object itself and takes the form's values, so fields the form doesn't
                ' show keep their stored values.
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(curobj), JournalVoucher)
                NewJV = curobj
            End If
            ' The duplicate check runs only when the ID has changed, compared without regard to
            ' case, so keeping the voucher's own ID passes.
            If _EditedObject.JournalVoucherID.ToUpper <> JournalVoucherNoMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.JournalVoucher, DbColumns.JournalVoucherID, JournalVoucherNoMultiTypeTextBox.Text) Then
                MessageBox.ShowIDHasBeenUsed()
                JournalVoucherNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        NewJV.JournalVoucherID = JournalVoucherNoMultiTypeTextBox.Text
        NewJV.JournalDate = TransferDateTimePicker.Value
        NewJV.Description = DescriptionMultiTypeTextBox.Text
        ' A cost center is stored only when an entry is selected and has a value; otherwise the
        ' voucher has none.
        If CostCenterNoMultiColumnComboBox.SelectedIndex <> -1 AndAlso CostCenterNoMultiColumnComboBox.SelectedValue IsNot Nothing Then
            NewJV.CostCenterNo = CInt(CostCenterNoMultiColumnComboBox.SelectedValue)
        Else
            NewJV.CostCenterNo = Nothing
        End If
        ' With no branch selected, a new voucher keeps its default BranchNo and an edited one
        ' keeps its stored branch.
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then NewJV.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        NewJV.UpdateBy = SQL.LoginUser.UserName
        NewJV.UpdateOn = Now

        ' A line needs an account; empty amounts count as zero and an empty rate as 1.
        Dim details As New List(Of JournalVoucherDetail)
        For Each row As DataGridViewRow In VDataGridView1.Rows
            If row.IsNewRow Then Continue For
            If row.Cells(AccountNoColumn.Index).Value Is Nothing OrElse row.Cells(AccountNoColumn.Index).Value.ToString.Trim = "" Then Continue For
            Dim d As New JournalVoucherDetail
            ' Detail numbers are the voucher number plus a four-digit counter of kept lines, so
            ' skipped rows leave no gaps. The third saved line ends in "-0003".
            d.JournalVoucherDetailNo = NewJV.JournalVoucherNo & "-" & (details.Count + 1).ToString("0000")
            d.JournalVoucherNo = NewJV.JournalVoucherNo
            d.AccountNo = row.Cells(AccountNoColumn.Index).Value.ToString
            ' Non-numeric or empty amounts become 0, and a rate that is non-numeric or 0 becomes
            ' 1.
            d.Debit = If(IsNumeric(row.Cells(DebitColumn.Index).Value), CDec(row.Cells(DebitColumn.Index).Value), 0D)
            d.Credit = If(IsNumeric(row.Cells(CreditColumn.Index).Value), CDec(row.Cells(CreditColumn.Index).Value), 0D)
            d.Rate = If(IsNumeric(row.Cells(RateColumn.Index).Value) AndAlso CDec(row.Cells(RateColumn.Index).Value) <> 0, CDec(row.Cells(RateColumn.Index).Value), 1D)
            d.Description = If(row.Cells(DescriptionColumn.Index).Value Is Nothing, "", row.Cells(DescriptionColumn.Index).Value.ToString)
            If IsDate(row.Cells(ReconciledDateColumn.Index).Value) Then d.ReconciledDate = CDate(row.Cells(ReconciledDateColumn.Index).Value)
            details.Add(d)
        Next
        If details.Count = 0 Then
            MessageBox.ShowDataNothingWarning()
            Exit Sub
        End If
        ' Balance is checked on rate-weighted sums, so a debit of 50 at rate 2 balances a credit
        ' of 100 at rate 1. The stored totals are these weighted sums.
        NewJV.TotalDebit = details.Sum(Function(d) d.Debit * d.Rate)
        NewJV.TotalCredit = details.Sum(Function(d) d.Credit * d.Rate)
        If NewJV.TotalDebit <> NewJV.TotalCredit Then
            MessageBox.ShowUnbalanceWarning()
            Exit Sub
        End If

        ' Each attachment is copied into the image folder unless it is already there or a file of
        ' that name exists. The voucher stores only the file name, and LoadLogData reopens it from
        ' the image folder. A missing source file is not copied but is still recorded.
        Dim images As New List(Of JournalVoucherImage)
        For Each item As ListViewItem In ListView1.Items
            Dim fi As New FileInfo(CStr(item.Tag))
            Dim target As String = MySettings.ImageFolder & "\" & fi.Name
            If CStr(item.Tag) <> target AndAlso Not File.Exists(target) AndAlso File.Exists(fi.FullName) Then File.Copy(fi.FullName, target)
            ' Image numbers follow the same voucher-number-plus-counter pattern as the lines.
            images.Add(New JournalVoucherImage With {.JournalVoucherImageNo = NewJV.JournalVoucherNo & "-" & (images.Count + 1).ToString("0000"),
                                                     .JournalVoucherNo = NewJV.JournalVoucherNo, .FileName = fi.Name})
        Next

        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' A new voucher is only inserted. An edited one is first deleted in its stored form, and
        ' AndAlso lets the save run only after the delete has succeeded.
        If _State = StatusForm.Add Then
            result = SQL.SaveJournalVoucher(NewJV, details, images, oldxml, True)
        Else
            result = SQL.DeleteJournalVoucher(_EditedObject, oldxml, False) AndAlso SQL.SaveJournalVoucher(NewJV, details, images, oldxml, False)
        End If
        If Not result Then
            ' On failure the form stays open with its entries, and the status is unchanged, so the
            ' user can retry.
            MessageBox.ShowSaveFailed()
            Exit Sub
        End If

        ' _EditedObject now holds the saved voucher, so Print uses its ID when printing right
        ' after the save.
        _EditedObject = NewJV
        If IsPrint Then Print(False)
        ' Continuing sets _HasSaved and resets the form to Add with an empty grid and no
        ' attachments. Declining, or any save without IsNext, closes the form with OK.
        If IsNext AndAlso MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
            _HasSaved = True
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
            ListView1.Items.Clear()
            ImageList1.Images.Clear()
        Else
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
