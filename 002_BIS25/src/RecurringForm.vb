''' <summary>
''' A Windows Forms dialog that edits one recurring entry: a header with ID, name, debit and credit
''' accounts, a stop flag and a description, plus a grid of dated amounts. Load branches on the mode
''' in _State, which must be set through Status before the form is shown. In Edit mode it reloads
''' the record from the database, in Add mode it proposes a generated ID, and in View mode it shows
''' a deserialized user-log snapshot with saving disabled. Typing or leaving the ID box runs
''' FindData, which can switch the form into Edit mode. Save builds header and detail objects from
''' the controls and either inserts them or deletes and re-saves them; _HasSaved and DialogResult
''' decide whether closing refreshes the global recurring list.
''' </summary>
Public Class RecurringForm
    ''' <summary>
    ''' Read only in View mode, where its OldObject holds serialized text that Load turns into the
    ''' header and detail objects shown.
    ''' </summary>
    Public Property EditedUserLog As ZENTAVIO.UserLog
    ''' <summary>
    ''' In Edit mode the caller must supply at least RecurringNo before showing the form, and Save
    ''' and FindData also read its RecurringID. Load and Save replace it with the copy currently
    ''' stored in the database.
    ''' </summary>
    Public Property EditedObject As ZENTAVIO.Recurring
    ''' <summary>
    ''' Accepts a DataRow, a DataRowView (through its Row) or a RecurringDetail. Any other input,
    ''' including Nothing, blanks the row's cells but leaves the number column as it was.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object)

        Dim _Recurring As RecurringDetail = Nothing

        If TypeOf obj Is DataRow Then
            _Recurring = SQL.ConvertToObject(Of ZENTAVIO.RecurringDetail)(obj)
        ElseIf TypeOf obj Is DataRowView Then
            _Recurring = SQL.ConvertToObject(Of ZENTAVIO.RecurringDetail)(DirectCast(obj, DataRowView).Row)
        ElseIf TypeOf obj Is RecurringDetail Then
            _Recurring = DirectCast(obj, ZENTAVIO.RecurringDetail)
        End If

        If _Recurring IsNot Nothing Then
            With VDataGridView1.Rows.Item(RowIdx)
                .Cells(NoColumn.Index).Value = _Recurring.RecurringNo
                .Cells(DueDateColumn.Index).Value = _Recurring.DueDate
                .Cells(AmountColumn.Index).Value = _Recurring.Amount
                .Cells(IsStopColumn.Index).Value = _Recurring.IsStop
                .Cells(IsExecuteColumn.Index).Value = _Recurring.IsProceed
            End With
        Else
            With VDataGridView1.Rows.Item(RowIdx)
                .Cells(DueDateColumn.Index).Value = Nothing
                .Cells(AmountColumn.Index).Value = Nothing
                .Cells(IsStopColumn.Index).Value = Nothing
                .Cells(IsExecuteColumn.Index).Value = Nothing
            End With
        End If

    End Sub
    ''' <summary>
    ''' Fires only when the Status setter sees a different value. Save and FindData's callers
    ''' sometimes assign _State directly, and then the title is not updated. Edit, None and Delete
    ''' all share the last title.
    ''' </summary>
    Private Sub FixedAssetTypeForm_StatusFormChanged(ByVal sender As Object, ByVal e As RecurringForm.StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Recurring [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Recurring [View]"
        Else
            Me.Text = "Recurring [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Cancel means FormClosing refreshes the list only if a save-and-continue already succeeded.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' The order matters: the account combos are bound and the grid columns typed before any record
    ''' is loaded, so LoadObject's SelectedValue assignments can find a match and filled cells use
    ''' these formats.
    ''' </summary>
    Private Sub CustomerQForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then SetStatusLoading()

        SetbuttonBackColor()


        SetFormIcon(Me)


        ' Both combos get the same account list, so either side can hold any account.
        Binding.BindAccountToComboBox(DepreciationAccountNoMultiColumnComboBox, EnumAccountType.AllWithNoParent)
        Binding.BindAccountToComboBox(AccumulateAccountMultiColumnComboBox, EnumAccountType.AllWithNoParent)

        ' With typed columns, edited cells parse to Decimal and Date values, which Save later
        ' copies straight into RecurringDetail.
        AmountColumn.ValueType = GetType(Decimal)
        AmountColumn.DefaultCellStyle.Format = DecimalFormat
        DueDateColumn.Format = MySettings.DateFormat
        DueDateColumn.ValueType = GetType(Date)
        DueDateColumn.DefaultCellStyle.Format = MySettings.DateFormat


        ' Looks the record up by RecurringNo, not by the visible ID. If it is missing, the form
        ' stays blank and _EditedObject keeps the caller's object.
        If _State = StatusForm.Edit Then
            Dim _Recurring = SQL.SelectObject(Of ZENTAVIO.Recurring)(ZENTAVIO.AlriVio.DbColumns.RecurringNo, _EditedObject.RecurringNo, "")
            If _Recurring IsNot Nothing Then
                _EditedObject = _Recurring
                LoadObject(_Recurring)
            End If
        ElseIf _State = StatusForm.Add Then
            ' Only a proposal. Save checks again for a clash, because another user may take the
            ' same ID before saving.
            AssetIDMultiTypeTextBox.Text = SQL.GenerateID(ZENTAVIO.AlriVio.DbTable.Recurring, ZENTAVIO.AlriVio.DbColumns.RecurringID, ZENTAVIO.AlriVio.PrimaryColumns.StrRecurring)

        ElseIf _State = StatusForm.View Then
            ' Saving stays disabled even when no snapshot exists, so View mode is always
            ' read-only.
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim ListObject = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(ListObject)
                End If
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        Else
        End If

        If Not Me.IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Sets the BackColor of all buttons on the form the same as the mainform.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        ' Every button gets the main form's theme colour.
        SaveButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        CalculateButton.BackColor = MainForm.ThemeColor
        Button1.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor

        ' The setting is a percentage: a value of 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
        Return
    End Sub

    ''' <summary>
    ''' Load handles only Add, Edit and View, and Save does nothing at all in View or None.
    ''' </summary>
    Public Enum StatusForm
        Add = 0
        [Edit] = 1
        View = 2
        None = 3
        Delete = 4
    End Enum

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As RecurringForm.StatusForm)
    ''' <summary>
    ''' Starts as None, so a form shown without setting Status loads nothing and its Save button has
    ''' no effect.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only by the save-and-continue path, where the form stays open after a successful save.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Property Status() As RecurringForm.StatusForm
        Get
            Return _State
        End Get
        Set(value As RecurringForm.StatusForm)
            ' The event is raised before _State changes, so a handler that reads Status during the
            ' event still gets the old mode and must use e for the new one.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    ''' <summary>
    ''' Runs the permission check before the null check, so the Save and Next buttons follow the
    ''' user's rights even when no record is passed.
    ''' </summary>
    Private Sub LoadObject(ByVal obj As ZENTAVIO.Recurring)

        ' Privilege
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Recurring, ObjectTypes.MasterData)
        NextButton.Enabled = SaveButton.Enabled

        If obj Is Nothing Then Return


        InfoLabel.Visible = True
        ' The audit line uses a fixed day-month-two-digit-year format, independent of
        ' MySettings.DateFormat.
        InfoLabel.Text = "Created By: " + obj.CreatedBy + " On " + obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss") + vbCr + "Edited By: " + obj.UpdateBy + " On " + obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        If obj IsNot Nothing Then
            AssetIDMultiTypeTextBox.Text = obj.RecurringID
            AssetNameMultiTypeTextBox.Text = obj.RecurringName
            IsStopCheckBox.Checked = obj.IsStop
            DescriptionMultiTypeTextBox.Text = obj.Description

            ' A blank or missing account leaves the combo's current selection untouched. When
            ' FindData loads a second record, that combo can therefore still show the previous
            ' record's account.
            If obj.DebitAccountNo IsNot Nothing AndAlso obj.DebitAccountNo.Trim <> "" Then
                DepreciationAccountNoMultiColumnComboBox.SelectedValue = obj.DebitAccountNo
            End If

            If obj.CreditAccountNo IsNot Nothing AndAlso obj.CreditAccountNo.Trim <> "" Then
                AccumulateAccountMultiColumnComboBox.SelectedValue = obj.CreditAccountNo
            End If

            IsStopCheckBox.Checked = obj.IsStop
            DescriptionMultiTypeTextBox.Text = obj.Description

            ' Single quotes in the number are doubled before it is placed into the filter text, so
            ' A'1 becomes A''1.
            Dim ListDeatil = SQL.SelectTable(Of RecurringDetail)(DbColumns.RecurringNo & "='" & Replace(obj.RecurringNo, "'", "''") & "'", -1, "")

            ' The life box is set to the number of stored details, which keeps it consistent with
            ' Save's check that the life is not zero when the grid has rows.
            LifeMultiTypeTextBox.Text = ListDeatil.Count.ToString
            VDataGridView1.Rows.Clear()
            For inc = 0 To ListDeatil.Count - 1
                Dim RowID = VDataGridView1.Rows.Add
                Dim Row = VDataGridView1.Rows(RowID)
                Dim mObject = ListDeatil(inc)
                ' The No column shows the row's position (1, 2, 3…), not any stored detail number.
                Row.Cells(NoColumn.Index).Value = (inc + 1)
                Row.Cells(DueDateColumn.Index).Value = mObject.DueDate
                Row.Cells(AmountColumn.Index).Value = mObject.Amount
                Row.Cells(IsStopColumn.Index).Value = mObject.IsStop
                Row.Cells(IsExecuteColumn.Index).Value = mObject.IsProceed
            Next
        End If

    End Sub
    ''' <summary>
    ''' Mirrors LoadObject, but reads from the deserialized snapshot: the first Recurring in the
    ''' list is the header and every RecurringDetail, in list order, is a grid row. It does no
    ''' permission check because Load already disables saving in View mode.
    ''' </summary>
    Private Sub LoadLogData(ByVal AllObj As List(Of Object))

        Dim _Recurring As Recurring = Nothing
        _Recurring = AllObj.OfType(Of Recurring).FirstOrDefault


        ' A snapshot without a header leaves all fields empty, even if it contains details.
        If _Recurring Is Nothing Then Return

        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " + _Recurring.CreatedBy + " On " + _Recurring.CreatedOn.ToString("dd-MM-yy HH:mm:ss") + vbCr + "Edited By: " + _Recurring.UpdateBy + " On " + _Recurring.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        If _Recurring IsNot Nothing Then
            AssetIDMultiTypeTextBox.Text = _Recurring.RecurringID
            AssetNameMultiTypeTextBox.Text = _Recurring.RecurringName
            IsStopCheckBox.Checked = _Recurring.IsStop
            DescriptionMultiTypeTextBox.Text = _Recurring.Description

            If _Recurring.DebitAccountNo IsNot Nothing AndAlso _Recurring.DebitAccountNo.Trim <> "" Then
                DepreciationAccountNoMultiColumnComboBox.SelectedValue = _Recurring.DebitAccountNo
            End If

            If _Recurring.CreditAccountNo IsNot Nothing AndAlso _Recurring.CreditAccountNo.Trim <> "" Then
                AccumulateAccountMultiColumnComboBox.SelectedValue = _Recurring.CreditAccountNo
            End If

            IsStopCheckBox.Checked = _Recurring.IsStop
            DescriptionMultiTypeTextBox.Text = _Recurring.Description

            ' Details come from the snapshot only, so the grid shows the rows as they were logged,
            ' not as they are now.
            Dim ListDeatil As List(Of RecurringDetail) = AllObj.OfType(Of RecurringDetail).ToList

            LifeMultiTypeTextBox.Text = ListDeatil.Count.ToString
            VDataGridView1.Rows.Clear()
            For inc = 0 To ListDeatil.Count - 1
                Dim RowID = VDataGridView1.Rows.Add
                Dim Row = VDataGridView1.Rows(RowID)
                Dim mObject = ListDeatil(inc)
                Row.Cells(NoColumn.Index).Value = (inc + 1)
                Row.Cells(DueDateColumn.Index).Value = mObject.DueDate
                Row.Cells(AmountColumn.Index).Value = mObject.Amount
                Row.Cells(IsStopColumn.Index).Value = mObject.IsStop
                Row.Cells(IsExecuteColumn.Index).Value = mObject.IsProceed
            Next
        End If

    End Sub
    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The form is disposed once closed, so a caller must read DialogResult rather than reuse
        ' the instance.
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The recurring list is refreshed after any successful save, even when the form is then
        ' closed with Cancel.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then BISGlobalFunction.RefreshRecurring()
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub Save(ByVal Isnext As Boolean)

        ' Ending and committing the grid edit first makes a value still being typed in a cell part
        ' of the saved details.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)


        ' View and None fall through silently, with no message and no save.
        If _State <> StatusForm.View And _State <> StatusForm.None Then
            If AssetIDMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowRecurringIDWarning()
                AssetIDMultiTypeTextBox.Focus()
                Exit Sub
            End If

            If AssetNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowRecurringNameWarning()
                AssetNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            ' The life checks apply only when the grid has rows. With an empty grid they pass, and
            ' the detail-count check further down rejects the save instead.
            If LifeMultiTypeTextBox.Text.Trim = "" AndAlso VDataGridView1.Rows.Count > 0 Then
                MessageBox.ShowLifeMultiTrimAssetDetailWarning()
                Exit Sub
            End If

            If LifeMultiTypeTextBox.TextToDecimal = 0 AndAlso VDataGridView1.Rows.Count > 0 Then
                MessageBox.ShowLifeMultiDecimalAssetDetailWarning()
                Exit Sub
            End If

            ' In Add mode this new object is what gets saved. In Edit mode it is replaced by the
            ' stored record, so fields the form never sets, such as CreatedBy, CreatedOn and
            ' BranchNo, keep their stored values.
            Dim _EditedRecurring As ZENTAVIO.Recurring = New ZENTAVIO.Recurring
            If _State = StatusForm.Add Then
                ' If the typed ID is taken, the user can accept a freshly generated ID, and saving
                ' goes on with it; otherwise the save stops.
                If SQL.CheckCode(DbTable.Recurring, DbColumns.RecurringID, AssetIDMultiTypeTextBox.Text) = True Then
                    If MessageBox.ShowIDHasBeenUsedContinuous = MsgBoxResult.Yes Then
                        AssetIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Recurring, DbColumns.RecurringID, PrimaryColumns.StrRecurring)
                    Else
                        AssetIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                ' RecurringNo is the internal key used to link details; it is generated separately
                ' from the user-visible RecurringID.
                _EditedRecurring.RecurringNo = SQL.GenerateNo(DbTable.Recurring, DbColumns.RecurringNo, PrimaryColumns.StrRecurring, 10)
            ElseIf _State = StatusForm.Edit Then
                _EditedRecurring.RecurringNo = _EditedObject.RecurringNo
                Dim _MasterRecurring = SQL.SelectObject(Of ZENTAVIO.Recurring)(ZENTAVIO.AlriVio.DbColumns.RecurringNo, _EditedObject.RecurringNo, "")
                If _MasterRecurring IsNot Nothing Then
                    _EditedObject = _MasterRecurring
                    _EditedRecurring = _MasterRecurring
                Else
                    ' The record was deleted since it was loaded. Answering yes switches to Add
                    ' mode but keeps the old RecurringNo, so the record is inserted again under
                    ' the same number and gets new creation fields.
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        _State = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If

                ' The ID check runs only when the ID changed, compared case-insensitively, so
                ' changing only its case is not checked.
                If _EditedObject.RecurringID.ToUpper <> AssetIDMultiTypeTextBox.Text.ToUpper Then
                    If SQL.CheckCode(DbTable.Recurring, DbColumns.RecurringID, AssetIDMultiTypeTextBox.Text) = True Then
                        MessageBox.ShowIDHasBeenUsed()
                        AssetIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If

            If _State = StatusForm.Add Then
                _EditedRecurring.CreatedBy = SQL.LoginUser.UserName
                _EditedRecurring.CreatedOn = Now()
                If SQL.LoginUser.BranchNo.HasValue Then _EditedRecurring.BranchNo = SQL.LoginUser.BranchNo.Value
            End If
            _EditedRecurring.RecurringID = AssetIDMultiTypeTextBox.Text

            _EditedRecurring.RecurringName = AssetNameMultiTypeTextBox.Text
            ' An empty combo stores Nothing, clearing the account on the record.
            If DepreciationAccountNoMultiColumnComboBox.SelectedValue IsNot Nothing Then
                _EditedRecurring.DebitAccountNo = DepreciationAccountNoMultiColumnComboBox.SelectedValue.ToString
            Else
                _EditedRecurring.DebitAccountNo = Nothing
            End If

            If AccumulateAccountMultiColumnComboBox.SelectedValue IsNot Nothing Then
                _EditedRecurring.CreditAccountNo = AccumulateAccountMultiColumnComboBox.SelectedValue.ToString
            Else
                _EditedRecurring.CreditAccountNo = Nothing
            End If

            _EditedRecurring.IsStop = IsStopCheckBox.Checked
            _EditedRecurring.Description = DescriptionMultiTypeTextBox.Text
            _EditedRecurring.UpdateBy = SQL.LoginUser.UserName
            _EditedRecurring.UpdateOn = Now()


            Dim dat As Date = Now.Date
            Dim _ListOfDetail As New List(Of RecurringDetail)

            ' minCount counts only real rows, skipping the grid's new-row placeholder, so detail
            ' numbers have no gaps. For RecurringNo R001 the details become R001-0001, R001-0002
            ' and so on.
            Dim minCount = 0
            For Each Row As DataGridViewRow In VDataGridView1.Rows
                Dim _Detail As New RecurringDetail
                Dim mrow = Row
                If mrow.IsNewRow = True Then
                Else
                    minCount = minCount + 1
                    _Detail.RecurringDetailNo = _EditedRecurring.RecurringNo.ToString & "-" & minCount.ToString("0000")
                    _Detail.RecurringNo = _EditedRecurring.RecurringNo
                    ' Cell values are converted implicitly to the detail's property types.
                    _Detail.DueDate = mrow.Cells(DueDateColumn.Index).Value
                    _Detail.Amount = mrow.Cells(AmountColumn.Index).Value
                    _Detail.IsStop = mrow.Cells(IsStopColumn.Index).Value
                    _Detail.IsProceed = mrow.Cells(IsExecuteColumn.Index).Value
                    _ListOfDetail.Add(_Detail)
                End If
            Next

            ' At least one detail row is required, so a header alone is never saved.
            If _ListOfDetail.Count = 0 Then
                MessageBox.ShowRecurringDetailWarning()
                Exit Sub
            End If


            Dim Result As Boolean = False


            ' An edit is saved as a delete of the stored header followed by a fresh save. The same
            ' xelm variable is handed to the delete and then to the save, and Result reflects only
            ' SaveRecurring.
            Dim ListRecurring As New List(Of ZENTAVIO.Recurring)
            If _State = StatusForm.Add Then
                Result = SQL.SaveRecurring(_EditedRecurring, _ListOfDetail, Nothing, True)
            Else
                Dim xelm As XElement = Nothing
                ListRecurring.Add(_EditedObject)
                SQL.DeleteRecurringWithSP(ListRecurring, xelm, False)
                Result = SQL.SaveRecurring(_EditedRecurring, _ListOfDetail, xelm, False)
            End If

            If Result Then
                If Isnext = True Then
                    ' Choosing to continue resets the form for a new entry and keeps it open.
                    ' _HasSaved makes the later close refresh the list even if the user then
                    ' cancels.
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        _HasSaved = True
                        ' _State is set directly, so the title keeps its previous wording.
                        _State = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()

                End If

            Else
                ' On failure the form stays open in its current mode, so the user can retry.
                MessageBox.ShowSaveFailed()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Resets the form for another Add: it generates a new ID, clears the combos through their text
    ''' and leaves the grid with one blank row.
    ''' </summary>
    Private Sub ClearField()
        AssetIDMultiTypeTextBox.Text = SQL.GenerateID(ZENTAVIO.AlriVio.DbTable.Recurring, ZENTAVIO.AlriVio.DbColumns.RecurringID, ZENTAVIO.AlriVio.PrimaryColumns.StrRecurring)
        AssetNameMultiTypeTextBox.Text = ""
        DepreciationAccountNoMultiColumnComboBox.Text = ""
        AccumulateAccountMultiColumnComboBox.Text = ""
        LifeMultiTypeTextBox.Text = ""
        IsStopCheckBox.Checked = False
        DescriptionMultiTypeTextBox.Text = ""
        VDataGridView1.Rows.Clear()
        ' That blank row is not the new-row placeholder, so Save will read it as a detail unless
        ' it is filled in or removed.
        VDataGridView1.Rows.Add()

        AssetIDMultiTypeTextBox.Focus()

    End Sub

    Private Sub CalculateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculateButton.Click
        ' Blank or zero life leaves the grid as it is.
        If LifeMultiTypeTextBox.Text.Trim = "" Then Exit Sub
        If LifeMultiTypeTextBox.TextToDecimal = 0 Then Exit Sub
        ' Builds one row per month, dated on the last day of each month, starting with the current
        ' month. If the current month is 11 and life is 3, m starts at 10 and then becomes 11, 12
        ' and 13, which wraps to month 1 of the next year. The amounts start at 0, and the stop
        ' and execute cells stay empty.
        VDataGridView1.Rows.Clear()
        Dim mydate = Now()
        Dim m As Integer = mydate.Month - 1
        Dim y As Integer = mydate.Year
        For i As Integer = 0 To LifeMultiTypeTextBox.TextToInteger - 1
            Dim RowID = VDataGridView1.Rows.Add
            Dim Row = VDataGridView1.Rows(RowID)
            Row.Cells(NoColumn.Index).Value = (i + 1)
            m += 1
            If m > 12 Then
                m = 1
                y += 1
            End If
            ' DaysInMonth picks the month end, so February gets 28 or 29 depending on the year.
            Row.Cells(DueDateColumn.Index).Value = New Date(y, m, Date.DaysInMonth(y, m))
            Row.Cells(AmountColumn.Index).Value = 0
        Next
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        ' Saves through the same path as SaveButton, but offers to stay open for another entry.
        Save(True)
    End Sub

    ''' <summary>
    ''' Looks up the typed ID and, if a record matches, switches to Edit mode through Status, which
    ''' updates the title, and loads that record. It skips the lookup when editing and the ID is
    ''' unchanged (ignoring case and spaces) and when viewing a log snapshot. If nothing matches,
    ''' the form keeps its current mode and fields.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.RecurringID.ToUpper.Trim = AssetIDMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then Exit Sub
        End If
        Dim _Recurring = SQL.SelectObject(Of ZENTAVIO.Recurring)(ZENTAVIO.AlriVio.DbColumns.RecurringID, AssetIDMultiTypeTextBox.Text, "")
        If _Recurring IsNot Nothing Then
            Status = StatusForm.Edit
            _EditedObject = _Recurring
            LoadObject(_Recurring)
        Else
        End If

    End Sub
    Private Sub AssetIDMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles AssetIDMultiTypeTextBox.KeyPress
        ' Character 13 is the Enter key.
        If e.KeyChar = Chr(13) Then
            FindData()
        End If
    End Sub
    Private Sub AssetIDMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles AssetIDMultiTypeTextBox.LostFocus
        ' Enter followed by leaving the box runs the lookup twice. On the second run the form is
        ' already in Edit mode with the same ID, so it returns early.
        FindData()
    End Sub

    Private Sub AssetIDMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles AssetIDMultiTypeTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' Browsing picks an account for the debit combo. Rebinding adds that account to the combo's
    ''' list first, so the SelectedValue assignment can match it.
    ''' </summary>
    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click

        Dim _BrowseForm As New BrowseForm
        _BrowseForm.BrowseType = BrowseForm.BrowseTypes.AccountWithNoParent
        Dim DResult = _BrowseForm.ShowDialog
        If DResult = Windows.Forms.DialogResult.OK Then
            Dim _Account As ZENTAVIO.Account = _BrowseForm.SelectedObject
            Binding.RebindingAccountToComboBox(_Account, DepreciationAccountNoMultiColumnComboBox, 18)
            DepreciationAccountNoMultiColumnComboBox.SelectedValue = _Account.AccountNo
        End If
        ' The browse form is disposed whether or not an account was chosen.
        _BrowseForm.Dispose()

    End Sub

    ''' <summary>
    ''' Same as the debit browse button, but fills the credit account combo.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim _BrowseForm As New BrowseForm
        _BrowseForm.BrowseType = BrowseForm.BrowseTypes.AccountWithNoParent
        Dim DResult = _BrowseForm.ShowDialog
        If DResult = Windows.Forms.DialogResult.OK Then
            Dim _Account As ZENTAVIO.Account = _BrowseForm.SelectedObject
            Binding.RebindingAccountToComboBox(_Account, AccumulateAccountMultiColumnComboBox, 18)
            AccumulateAccountMultiColumnComboBox.SelectedValue = _Account.AccountNo
        End If
        _BrowseForm.Dispose()
    End Sub
End Class
