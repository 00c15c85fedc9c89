' Edits one account budget: a header with ID, description, consolidation flag and branch, plus a
' grid with one row per account and year. Each row's period amounts live as a List(Of
' BudgetPeriod) in the period cell's Tag, not in its Value. Status must be set before the form
' loads, along with EditedObject for Edit or EditedUserLog for View. Load then fills the form from
' the database, from an audit-log snapshot, or with a freshly generated ID. Save rebuilds Budget,
' BudgetDetail and BudgetPeriod objects from the grid, and either inserts them or deletes the old
' budget and saves it again under the delete's log XML.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Binding
Imports ZENTAVIO.AlriVio.Query
Imports BL
Imports IxroRel.Control
Imports IxroRel.Objects


Public Class BudgetForm

    ''' <summary>
    ''' Save does nothing while the status is View or None, so the form is only editable in Add and
    ''' Edit.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Raised only when Status moves to a different value; the handler below uses it to set the
    ''' window title.
    ''' </summary>
    Public Event StatusFormChanged(sender As Object, e As StatusForm)

    ''' <summary>
    ''' Used in View mode, where its OldObject holds the serialized snapshot that Load passes to
    ''' LoadLogData.
    ''' </summary>
    Public Property EditedUserLog As UserLog
    ''' <summary>
    ''' For Edit it must carry a BudgetNo before Load runs. Load and Save re-read it from the
    ''' database, and Save deletes it before saving the edited budget.
    ''' </summary>
    Public Property EditedObject As Budget

    ''' <summary>
    ''' Load, Save and FindData read this field directly, so they see the status without raising
    ''' StatusFormChanged.
    ''' </summary>
    Dim _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set after a successful save-and-continue leaves the form open, so that closing with Cancel
    ''' still triggers the refresh in FormClosing.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before the field changes, so a handler reading Status still sees the
            ' old value; the title handler relies only on e.
            If value <> _state Then RaiseEvent StatusFormChanged(Me, value)
            _state = value
        End Set
    End Property

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Cancel means FormClosing refreshes only if an earlier save-and-continue set _HasSaved.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        GetClipboardButton.BackColor = MainForm.ThemeColor
        ' The setting is treated as a percentage, so a value of 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub BrandForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself once closed, so a caller cannot show the same instance again.
        Dispose()
    End Sub

    ''' <summary>
    ''' RefreshBudget runs when a save closed the form with OK, or when budgets were saved earlier
    ''' with save-and-continue; Close and the title-bar close skip it only when nothing was saved.
    ''' </summary>
    Private Sub BrandForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshBudget()
        End If
    End Sub

    ''' <summary>
    ''' Fills the header and grid from the database. Each detail becomes a grid row whose account ID
    ''' and name are looked up by account number, and whose periods are queried by detail number
    ''' into the Tag. Save and Next are enabled only with update permission on the budget menu.
    ''' </summary>
    Public Sub LoadData(ByVal obj As Budget)
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.AccountBudget, ObjectTypes.Menu)
        NextButton.Enabled = SaveButton.Enabled
        BudgetNoMultiTypeTextBox.Text = obj.BudgetID
        DescriptionMultiTypeTextBox.Text = obj.Description
        ConsolidationCheckBox.Checked = obj.IsConsolidation

        ' A budget without a branch shows the logged-in user's branch instead.
        If obj.BranchNo IsNot Nothing Then
            BranchMultiColumnComboBox.SelectedValue = obj.BranchNo
        Else
            BranchMultiColumnComboBox.SelectedValue = CType(SQL.LoginUser.BranchNo, Integer)
        End If

        ' The criteria string is built by concatenation, so single quotes are doubled to keep the
        ' value inside its literal; for example, A'B becomes 'A''B'.
        Dim listDetail = SQL.SelectTable(Of BudgetDetail)(DbColumns.BudgetNo & "= '" & Replace(obj.BudgetNo, "'", "''") & "'", -1, "")
        ' Existing rows are cleared first so that reloading after FindData replaces the grid
        ' rather than appending to it.
        VDataGridView1.Rows.Clear()
        If listDetail IsNot Nothing Then
            Dim currentrow As DataGridViewRow
            Dim accountObj As Account
            For Each detailObj In listDetail
                Dim i = VDataGridView1.Rows.Add()
                currentrow = VDataGridView1.Rows(i)
                currentrow.Cells(AkunNoColumn.Index).Value = detailObj.AccountNo
                accountObj = SQL.SelectObject(Of Account)(DbColumns.AccountNo, detailObj.AccountNo, "")
                currentrow.Cells(AkunIDColumn.Index).Value = accountObj.AccountID
                currentrow.Cells(AccountNameColumn.Index).Value = accountObj.AccountName
                currentrow.Cells(YearColumn.Index).Value = detailObj.Year

                'load detail budget period
                Dim criteria = DbColumns.BudgetDetailNo & "='" & Replace(detailObj.BudgetDetailNo, "'", "''") & "'"
                Dim budgetPeriods = SQL.SelectTable(Of BudgetPeriod)(criteria, -1, "")
                ' Save reads the periods back from this Tag, and the period editor receives them
                ' from it.
                currentrow.Cells(BudgetPeriodColumn.Index).Tag = budgetPeriods

            Next
        End If

    End Sub

    ''' <summary>
    ''' Shows a budget as the audit log stored it: the Budget, its BudgetDetail rows and their
    ''' BudgetPeriod lists come from the snapshot, the account names from the accounts as they are now.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        ' The snapshot is a mixed list of Budget, BudgetDetail and BudgetPeriod objects; only the
        ' first Budget found is shown.
        Dim obj As Budget = Allobj.OfType(Of Budget).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        BudgetNoMultiTypeTextBox.Text = obj.BudgetID
        DescriptionMultiTypeTextBox.Text = obj.Description
        ' Unlike LoadData there is no fallback here, so a budget without a branch leaves the combo
        ' on its current selection.
        If obj.BranchNo IsNot Nothing Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo

        ' Periods are matched to details in memory by BudgetDetailNo rather than by querying the
        ' database, so they show the logged values.
        Dim periods As List(Of BudgetPeriod) = Allobj.OfType(Of BudgetPeriod).ToList
        VDataGridView1.Rows.Clear()
        For Each detailObj In Allobj.OfType(Of BudgetDetail)()
            ' The detail number is copied to a local so the lambda on the row's Tag filters by
            ' this detail.
            Dim detailNo As String = detailObj.BudgetDetailNo
            Dim currentrow As DataGridViewRow = VDataGridView1.Rows(VDataGridView1.Rows.Add())
            currentrow.Cells(AkunNoColumn.Index).Value = detailObj.AccountNo
            Dim accountObj As Account = SQL.SelectObject(Of Account)(DbColumns.AccountNo, detailObj.AccountNo, "")
            ' If the account no longer exists, the row still shows its number and year but leaves
            ' the ID and name blank.
            If accountObj IsNot Nothing Then
                currentrow.Cells(AkunIDColumn.Index).Value = accountObj.AccountID
                currentrow.Cells(AccountNameColumn.Index).Value = accountObj.AccountName
            End If
            currentrow.Cells(YearColumn.Index).Value = detailObj.Year
            currentrow.Cells(BudgetPeriodColumn.Index).Tag = periods.Where(Function(p) p.BudgetDetailNo = detailNo).ToList
        Next
    End Sub

    ''' <summary>
    ''' The branch list is bound before any SelectedValue is set, so the default branch for Add can
    ''' match an item.
    ''' </summary>
    Private Sub BrandForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetbuttonBackColor()
        SetFormIcon(Me)
        BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)

        If _state = StatusForm.Add Then
            BranchMultiColumnComboBox.SelectedValue = CType(SQL.LoginUser.BranchNo, Integer)
        End If

        ' Whether the branch can be changed depends only on this right, whatever the status.
        Dim bEnabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInBudget, ObjectTypes.Menu)
        BranchMultiColumnComboBox.Enabled = bEnabled

        If _state = StatusForm.Edit Then
            ' The budget is re-read by BudgetNo so the form shows the stored record. If none is
            ' found, the fields stay empty and EditedObject keeps the passed object.
            Dim editObj = SQL.SelectObject(Of Budget)(DbColumns.BudgetNo, _EditedObject.BudgetNo, "")
            If editObj IsNot Nothing Then
                _EditedObject = editObj
                LoadData(editObj)
            End If
        ElseIf _state = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' The stored XML is turned back into the list of objects that LoadLogData
                    ' splits by type.
                    Dim listLogObject = CType(SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType), List(Of Object))
                    LoadLogData(listLogObject)
                End If
                ' EditedObject is cleared for a log view; FindData still exits early because
                ' EditedUserLog remains set.
                _EditedObject = Nothing
            End If
            ' In View, saving is disabled regardless of the user's update permission.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        ElseIf _state = StatusForm.Add Then
            ClearField()
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Anggaran Akun [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Anggaran Akun [View]"
        Else
            Me.Text = "Anggaran Akun [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Resets the ID, description and grid, then proposes the next generated ID; the consolidation
    ''' box and branch keep their values.
    ''' </summary>
    Private Sub ClearField()
        BudgetNoMultiTypeTextBox.Clear()
        DescriptionMultiTypeTextBox.Clear()
        ' The DataSource is detached first because Rows.Clear is not allowed on a data-bound
        ' DataGridView.
        If VDataGridView1.RowCount > 0 Then
            VDataGridView1.DataSource = Nothing
            VDataGridView1.Rows.Clear()
        End If
        BudgetNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Budget, DbColumns.BudgetID, PrimaryColumns.StrBudget)
    End Sub

    Private Sub Save(IsNext As Boolean)
        ' Pending cell edits are pushed into cell values before the grid is read, so a year still
        ' being typed is included.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            ' In Edit this object is replaced by the stored record, so fields the form does not
            ' show keep their saved values.
            Dim obj = New Budget

            If BudgetNoMultiTypeTextBox.Text.Trim = "" Then
                ShowBudgetNoWarning()
                BudgetNoMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim listDetail = New List(Of BudgetDetail)
            Dim listPeriod = New List(Of BudgetPeriod)

            If _state = StatusForm.Add Then
                ' If the ID is already taken, Yes regenerates it and continues the save with the
                ' new ID, while No stops and returns focus to the box.
                If SQL.CheckCode(DbTable.Budget, DbColumns.BudgetID, BudgetNoMultiTypeTextBox.Text) Then
                    If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                        BudgetNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Budget, DbColumns.BudgetID, PrimaryColumns.StrBudget)
                    Else
                        BudgetNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                ' BudgetNo is the internal key used to number details and periods; BudgetID is the
                ' code the user sees and types.
                obj.BudgetNo = SQL.GenerateNo(DbTable.Budget, DbColumns.BudgetNo, PrimaryColumns.StrBudget, 10)
            ElseIf _state = StatusForm.Edit Then
                obj.BudgetNo = _EditedObject.BudgetNo
                Dim objEdit = SQL.SelectObject(Of Budget)(DbColumns.BudgetNo, _EditedObject.BudgetNo, "")
                If objEdit IsNot Nothing Then
                    ' The clone keeps the stored state for the delete below, while obj is modified
                    ' with the form's values.
                    _EditedObject = CType(Clone(objEdit), Budget)
                    obj = objEdit
                Else
                    ' If the record has vanished, Yes switches to Add and execution continues. The
                    ' budget is then inserted under its previous BudgetNo, with creator fields
                    ' stamped as new.
                    If ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If

                End If
                ' The comparison ignores case, so changing bg-01 to BG-01 counts as unchanged and
                ' skips the duplicate check.
                If _EditedObject.BudgetID.ToUpper <> BudgetNoMultiTypeTextBox.Text.ToUpper Then
                    If SQL.CheckCode(DbTable.Budget, DbColumns.BudgetID, BudgetNoMultiTypeTextBox.Text) Then
                        ShowIDHasBeenUsed()
                        BudgetNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If

            End If

            If _state = StatusForm.Add Then
                obj.CreatedBy = SQL.LoginUser.UserName
                obj.CreatedOn = Now()

                If SQL.LoginUser.BranchNo IsNot Nothing Then
                    obj.BranchNo = SQL.LoginUser.BranchNo
                End If

            End If
            obj.BudgetID = BudgetNoMultiTypeTextBox.Text
            obj.Description = DescriptionMultiTypeTextBox.Text
            obj.IsConsolidation = ConsolidationCheckBox.Checked
            obj.UpdateBy = SQL.LoginUser.UserName
            obj.UpdateOn = Now()
            ' The combo's value decides the branch. An empty selection converts to 0.
            obj.BranchNo = CType(BranchMultiColumnComboBox.SelectedValue, Integer)

            'validation not choose account no
            Dim iCounter As Integer = 0
            For Each r As DataGridViewRow In VDataGridView1.Rows
                If r.IsNewRow = False Then
                    Dim detailObj = New BudgetDetail
                    iCounter = iCounter + 1
                    ' Validation stops at the first row missing an account or year. Nothing has
                    ' been written yet, because all saving happens after this loop.
                    If r.Cells(AkunNoColumn.Index).Value Is Nothing Then
                        ShowAccountWarning()
                        Exit Sub
                    End If
                    If r.Cells(YearColumn.Index).Value Is Nothing Then
                        ShowYearWarning()
                        Exit Sub
                    End If

                    detailObj.BudgetDetailNo = obj.BudgetNo.ToString & "-" & iCounter.ToString
                    detailObj.BudgetNo = obj.BudgetNo
                    detailObj.AccountNo = CType(r.Cells(AkunNoColumn.Index).Value, String)
                    detailObj.Year = CType(r.Cells(YearColumn.Index).Value, Integer)
                    listDetail.Add(detailObj)

                    ' A missing Tag and an empty list are both rejected, so every detail needs at
                    ' least one period.
                    If r.Cells(BudgetPeriodColumn.Index).Tag IsNot Nothing Then
                        Dim listBudget = (CType(r.Cells(BudgetPeriodColumn.Index).Tag, List(Of BudgetPeriod))).ToList
                        If listBudget.Count = 0 Then
                            ShowPeriodCantNullWarning()
                            Exit Sub
                        End If

                        ' New period objects are built with keys from this save's numbers, so keys
                        ' stored in the Tag are not reused. For example, detail B1-3 with period 2
                        ' gives B1-3-2.
                        Dim periods = From period In listBudget
                                      Select New BudgetPeriod With {.BudgetNo = obj.BudgetNo, .BudgetDetailNo = detailObj.BudgetDetailNo, .PeriodeNo = period.PeriodeNo,
                                                                    .Amount = period.Amount, .BudgetPeriodeNo = detailObj.BudgetDetailNo & "-" & period.PeriodeNo}
                        listPeriod.AddRange(periods.ToList)

                    Else
                        ShowPeriodCantNullWarning()
                        Exit Sub
                    End If

                End If
            Next

            Dim bResult = False
            ' Add inserts with no log XML. Edit first deletes the old budget and passes that
            ' delete's log XML to the save; if the delete fails, bResult stays False and the
            ' failure message is shown.
            If _state = StatusForm.Add Then
                bResult = SQL.SaveBudget(obj, listDetail, listPeriod, Nothing, True)
            Else
                Dim logXml As XElement = Nothing
                Dim listBudget = New List(Of Budget)
                listBudget.Add(_EditedObject)
                If SQL.DeleteBudgetWithSP(listBudget, logXml, False) Then
                    bResult = SQL.SaveBudget(obj, listDetail, listPeriod, logXml, False)
                End If
            End If

            If bResult Then
                If IsNext Then
                    ' Yes keeps the form open as a blank Add form for the next budget; No closes
                    ' it with OK.
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        ' Status is switched before ClearField, so the title already reads as new
                        ' when the next ID is generated.
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        DialogResult = DialogResult.OK
                        Close()
                    End If
                Else
                    DialogResult = DialogResult.OK
                    Close()
                End If
            Else
                ShowSaveFailed()
            End If
        End If


    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    ''' <summary>
    ''' Clicking the period cell opens the period editor only for rows that have both an account and
    ''' a year and pass HasData's duplicate checks.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = BudgetPeriodColumn.Index Then
            ' Row index -1 is the header row, which has no cells to edit.
            If e.RowIndex < 0 Then
                Exit Sub
            End If
            If VDataGridView1(AkunNoColumn.Index, e.RowIndex).Value IsNot Nothing And
               VDataGridView1(YearColumn.Index, e.RowIndex).Value IsNot Nothing Then
                If Not HasData(e.RowIndex) Then
                    Dim Form As New BudgetPeriodForm

                    ' The editor receives the row's periods sorted by PeriodeNo.
                    If VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag IsNot Nothing Then
                        Form.EditedListBudget = CType(VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, List(Of BudgetPeriod))
                        Form.EditedListBudget = (From p In Form.EditedListBudget
                                                 Order By p.PeriodeNo
                                                 Select p).ToList
                    End If

                    ' On Cancel, or when the editor returns no list, the row's Tag keeps its
                    ' previous periods.
                    If Form.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If Not Form.ListBudget Is Nothing Then
                            Form.ListBudget = (From p In Form.ListBudget
                                                Order By p.PeriodeNo
                                                Select p).ToList
                            VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = Form.ListBudget
                        End If
                    End If
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed explicitly here.
                    Form.Dispose()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True after showing a message when the row's account and year conflict, and False
    ''' when editing may go on. The database check runs only in Add and tests only the first
    ''' matching detail. That detail blocks only if its budget's consolidation flag equals the
    ''' checkbox, so an existing consolidated budget does not block an unconsolidated one.
    ''' </summary>
    Private Function HasData(rowindex As Integer) As Boolean
        Dim emptyPeriod = New BudgetPeriod

        If VDataGridView1(AkunNoColumn.Index, rowindex).Value IsNot Nothing And
               VDataGridView1(YearColumn.Index, rowindex).Value IsNot Nothing Then
            If _state = StatusForm.Add Then
                'check if already budget in account and year
                Dim budgets = SQL.SelectTable(Of BudgetDetail)(DbColumns.AccountNo & "='" &
                    Replace(CType(VDataGridView1(AkunNoColumn.Index, rowindex).Value, String), "'", "''") & "' and " &
                    DbColumns.Year & " = " & CType(VDataGridView1(YearColumn.Index, rowindex).Value, Integer), -1, "")
                If budgets IsNot Nothing AndAlso budgets.Count > 0 Then
                    Dim budgetObj = SQL.SelectObject(Of Budget)(DbColumns.BudgetNo, budgets(0).BudgetNo, "")
                    If budgetObj.IsConsolidation = ConsolidationCheckBox.Checked Then
                        MsgBox("Anggaran untuk akun dengan tahun ini telah dibuat pada no anggaran " & budgetObj.BudgetID)
                        Return True
                    End If
                End If

            End If
            'check if in same grid
            For i As Integer = 0 To VDataGridView1.RowCount - 1
                If i <> rowindex Then
                    If CType(VDataGridView1(AkunNoColumn.Index, i).Value, String) = CType(VDataGridView1(AkunNoColumn.Index, rowindex).Value, String) Then
                        If CType(VDataGridView1(YearColumn.Index, i).Value, Integer) = CType(VDataGridView1(YearColumn.Index, rowindex).Value, Integer) Then
                            MsgBox("Tidak boleh menginput anggaran untuk akun dengan tahun yang sama")
                            Return True
                        End If
                    End If
                End If
            Next
        End If
        Return False

    End Function

    ''' <summary>
    ''' A year outside 1971 to 9999 is replaced with the current year, so 1900, or an emptied cell
    ''' that converts to 0, becomes this year.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = YearColumn.Index Then
            If CType(VDataGridView1(e.ColumnIndex, e.RowIndex).Value, Integer) < 1971 Or CType(VDataGridView1(e.ColumnIndex, e.RowIndex).Value, Integer) > 9999 Then
                VDataGridView1(e.ColumnIndex, e.RowIndex).Value = Today.Year
            End If
        End If
    End Sub

    Private Sub VDataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles VDataGridView1.DataError
        ' Conversion errors are cancelled so the grid shows no default error dialog for a badly
        ' typed cell.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Accepts a DataRow, DataRowView or Account from the browse form or the clipboard paste. It
    ''' writes the account cells and clears the year and periods, because periods belong to the
    ''' previous account and year. Passing Nothing blanks the whole row.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIndex As Integer, ByVal obj As Object)
        Dim acc As Account = Nothing
        If TypeOf obj Is DataRow Then
            acc = SQL.ConvertToObject(Of Account)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            acc = SQL.ConvertToObject(Of Account)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Account Then
            acc = CType(obj, Account)
        End If

        Dim r As DataGridViewRow = VDataGridView1.Rows(RowIndex)

        If Not obj Is Nothing Then
            r.Cells(AkunIDColumn.Index).Value = acc.AccountID
            r.Cells(AkunNoColumn.Index).Value = acc.AccountNo
            r.Cells(AccountNameColumn.Index).Value = acc.AccountName
            r.Cells(YearColumn.Index).Value = Nothing
            r.Cells(BudgetPeriodColumn.Index).Value = Nothing
            r.Cells(BudgetPeriodColumn.Index).Tag = Nothing
        Else
            r.Cells(AkunIDColumn.Index).Value = Nothing
            r.Cells(AkunNoColumn.Index).Value = Nothing
            r.Cells(AccountNameColumn.Index).Value = Nothing
            r.Cells(YearColumn.Index).Value = Nothing
            r.Cells(BudgetPeriodColumn.Index).Value = Nothing
            r.Cells(BudgetPeriodColumn.Index).Tag = Nothing
        End If
    End Sub

    Private Sub VDataGridView1_TextBoxButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = AkunIDColumn.Index Then
            Dim Form As New BrowseForm
            Form.BrowseType = BrowseForm.BrowseTypes.AccountWithNoParent
            If Form.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The edit is ended first so the editing control cannot overwrite the values
                ' UpdateRow writes.
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, Form.SelectedObject)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            Form.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the typed ID. In Edit with an unchanged ID, where comparison trims and ignores
    ''' case, it does nothing; in View with a log it does nothing. Otherwise a matching budget
    ''' switches the form to Edit and loads it, even from Add.
    ''' </summary>
    Private Sub FindData()
        Dim obj As Budget
        If _state = StatusForm.Edit Then
            If _EditedObject.BudgetID.ToUpper.Trim = BudgetNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _state = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                Exit Sub
            End If

        End If

        obj = SQL.SelectObject(Of Budget)(DbColumns.BudgetID, BudgetNoMultiTypeTextBox.Text, "")
        If obj IsNot Nothing Then
            Status = StatusForm.Edit
            _EditedObject = obj
            LoadData(obj)
        End If
    End Sub

    Private Sub BudgetNoMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles BudgetNoMultiTypeTextBox.KeyPress
        ' Character 13 is the Enter key, so pressing Enter looks up the ID without leaving the
        ' box.
        If e.KeyChar = Chr(13) Then
            FindData()
        End If
    End Sub

    Private Sub BudgetNoMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles BudgetNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub BudgetNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles BudgetNoMultiTypeTextBox.TextChanged

    End Sub


    ''' <summary>
    ''' Pastes tab-separated lines: column 0 is the account ID, looked up in upper case, and column
    ''' 2 is an optional year. Lines with unknown accounts are skipped. Splitting on CR and LF
    ''' separately leaves empty entries between them, which the trim check drops.
    ''' </summary>
    Private Sub GetClipboardButton_Click(sender As Object, e As EventArgs) Handles GetClipboardButton.Click
        Dim seps() As Char = New Char() {Chr(13), Chr(10)}
        Dim rows As String() = Clipboard.GetText.Split(seps)

        Dim row As String()
        Dim dr As DataGridViewRow
        For iRow As Integer = 0 To rows.Length - 1
            If rows(iRow).Trim <> "" Then
                row = rows(iRow).Split(CType(vbTab, Char))
                Dim akun = SQL.SelectObject(Of Account)(DbColumns.AccountID, row(0).ToUpper, "")
                If akun Is Nothing Then Continue For
                Dim i = VDataGridView1.Rows.Add
                dr = VDataGridView1.Rows(i)
                dr.Cells(AkunIDColumn.Index).Value = row(0)
                ' UpdateRow overwrites the pasted ID with the stored one and resets the year, so
                ' the year is written after this call.
                UpdateRow(i, akun)
                If row.Length > 1 Then
                    dr.Cells(AccountNameColumn.Index).Value() = akun.AccountName
                    If row.Length > 2 Then
                        If row(2).Trim <> "" Then
                            ' The year is stored as text; Save converts it to Integer. Pasted rows
                            ' have no periods, so Save rejects them until periods are entered.
                            dr.Cells(YearColumn.Index).Value = row(2)
                        End If
                    End If
                End If
                row = Nothing
            End If
        Next
        rows = Nothing
    End Sub
End Class
