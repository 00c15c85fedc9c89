' A WinForms dialog for creating, editing or viewing a serial-number change record (ChangeSN) and
' its detail rows, shown in VDataGridView1. Load picks the mode from the status field. Edit
' reloads the header by ChangeSNNo and fills the grid from its ChangeSNDetail rows. View rebuilds
' the fields from the serialized old object of EditedUserLog and disables saving. Any other mode
' generates a new ID and seeds rows from LoadedDetail. Save turns each grid row into a
' ChangeSNDetail; for an edit it deletes the stored header first and then saves again, so callers
' must set Status and the matching property before the form loads.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel

Public Class ChangeSNForm

#Region "Property"

    ''' <summary>
    ''' Applies the theme colour to the three buttons and sets opacity from MySettings.Transparancy
    ''' read as a percentage, so a setting of 80 gives an opacity of 0.8; Load calls this on every
    ''' open.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Raised only by the Status setter, and only when the value actually changes.
    ''' </summary>
    Public Event StatusFormChanged(sender As Object, e As StatusForm)
    ''' <summary>
    ''' Starts at None, and Save does nothing in None or View, so a caller must set Status to Add or
    ''' Edit for saving to work.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only when Save-and-next keeps the form open. Closing later leaves DialogResult unset, so
    ''' this flag still triggers the refresh for the earlier saves.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(value As StatusForm)
            ' The event fires before _State is assigned, so a handler reading Status still sees
            ' the old mode and must use e for the new one.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    ''' <summary>
    ''' Resets the form for the next entry after Save-and-next. It generates a fresh ID, blanks the
    ''' remarks, sets the date to today and leaves the grid with a single empty row.
    ''' </summary>
    Private Sub ClearField()
        ChangeSNIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.ChangeSN, DbColumns.ChangeSNID, PrimaryColumns.StrSNChange)
        RemarksMultiTypeTextBox.Text = ""
        ChangeSNDateTimePicker.Value = Today
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()
        ChangeSNIDMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' In Edit mode Load uses only this object's ChangeSNNo to fetch a fresh copy. Save then
    ''' depends on it being non-null for the number, the ID comparison and the delete.
    ''' </summary>
    Public Property EditedObject As ChangeSN
        Get
            Return _EditedObject
        End Get
        Set(value As ChangeSN)
            _EditedObject = value
        End Set
    End Property
    Private _EditedObject As ChangeSN

    ''' <summary>
    ''' Serial numbers to prefill in Add mode; LoadDetailOutSource matches them only by
    ''' ProductSerialNumberNo.
    ''' </summary>
    Public Property LoadedDetail As List(Of ProductSerialNumberInherit)
        Get
            Return _LoadedDetail
        End Get
        Set(value As List(Of ProductSerialNumberInherit))
            _LoadedDetail = value
        End Set
    End Property
    Private _LoadedDetail As List(Of ProductSerialNumberInherit)

    ''' <summary>
    ''' Source for View mode. Its OldObject string is deserialized to rebuild the header and detail
    ''' rows.
    ''' </summary>
    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Private _EditedUserLog As UserLog
#End Region

#Region "Form Control"

    Private Sub OtherDepositForm_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the form once it has closed, so the instance is not meant to be shown again.
        Dispose()
    End Sub

    Private Sub OtherDepositForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a successful save sets OK or _HasSaved, so the refresh is skipped when the form is
        ' closed without any save.
        If DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshChangeSN()
        End If
    End Sub

    ''' <summary>
    ''' Edit and None both fall through to the last branch, so they get the same title.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Text = "Penerimaan Lainnya [Baru]"
        ElseIf e = StatusForm.View Then
            Text = "Penerimaan Lainnya [View]"
        Else
            Text = "Penerimaan Lainnya [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Appends a blank row and fills it through UpdateRow, so the same type rules apply to the new
    ''' row.
    ''' </summary>
    Private Sub AddedToRow(obj As Object)
        Dim newindex As Integer = VDataGridView1.Rows.Add
        UpdateRow(newindex, obj)
    End Sub

    ''' <summary>
    ''' Accepts a DataRow, a DataRowView (its underlying Row is converted) or a ProductSerialNumber.
    ''' Any other type, or Nothing, clears the row's serial number, old ID and Tag. The new-ID,
    ''' remarks and order columns are never touched here.
    ''' </summary>
    Private Sub UpdateRow(RowIdx As Integer, obj As Object)
        Dim newobj As ProductSerialNumber = Nothing
        If TypeOf obj Is DataRow Then
            newobj = SQL.ConvertToObject(Of ProductSerialNumber)(obj)
        ElseIf TypeOf obj Is DataRowView Then
            newobj = SQL.ConvertToObject(Of ProductSerialNumber)(DirectCast(obj, DataRowView).Row)
        ElseIf TypeOf obj Is ProductSerialNumber Then
            newobj = obj
        End If

        If Not newobj Is Nothing Then
            With VDataGridView1.Rows(RowIdx)
                .Cells(ProductSerialNumberNoColumn.Index).Value = newobj.ProductSerialNumberNo
                ' The record's current ID goes into the old-ID column. The replacement ID is typed
                ' separately in NewProductSerialNumberIDColumn.
                .Cells(OldProductSerialNumberIDColumn.Index).Value = newobj.ProductSerialNumberID
                ' The Tag keeps the whole object, while Save reads back only the cell values.
                .Cells(ProductSerialNumberNoColumn.Index).Tag = newobj

            End With
        Else
            With VDataGridView1.Rows(RowIdx)
                .Cells(ProductSerialNumberNoColumn.Index).Value = Nothing
                .Cells(OldProductSerialNumberIDColumn.Index).Value = Nothing
                .Cells(ProductSerialNumberNoColumn.Index).Tag = Nothing
            End With
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Close()
    End Sub

#End Region

#Region "VDataGridView Event"

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        ' Typing an ID in the old-ID column looks it up in uppercase, so "ab12" searches for
        ' "AB12". A blank cell leaves the row as it is, but an ID that matches nothing clears the
        ' row through UpdateRow.
        If e.ColumnIndex = OldProductSerialNumberIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                Return
            End If

            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString().Trim = "" Then
                Return
            End If

            Dim obj = SQL.SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString().ToUpper(), "")
            UpdateRow(e.RowIndex, obj)
        End If
    End Sub

    Private Sub VDataGridView1_TextBoxButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        ' The browse button opens a picker over all product serial numbers and fills the row only
        ' when the picker returns OK.
        If e.ColumnIndex = [OldProductSerialNumberIDColumn].Index Then
            Dim Browse As New BrowseForm
            Browse.BrowseType = BrowseForm.BrowseTypes.AllProductSerialNumber
            If Browse.ShowDialog() = DialogResult.OK Then
                ' Ending the edit first lets any typed text be processed before the picked object
                ' fills the row, so that text cannot overwrite the picked values afterwards.
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, Browse.SelectedObject)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' whether or not a record was picked.
            Browse.Dispose()
        End If
    End Sub

    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        ' Turns combo-box cells into editable drop-downs that suggest matches from their own item
        ' list.
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cb = DirectCast(e.Control, DataGridViewComboBoxEditingControl)
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

#End Region

#Region "Custom Method"
    Private Sub LoadObject(obj As ChangeSN)

        ' Permissions are applied before the null check, so the buttons reflect the user's update
        ' right even when no object is passed.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.ChangeSN, Query.ObjectTypes.Menu)
        NextButton.Enabled = SaveButton.Enabled
        SavePrintToolStripMenuItem.Enabled = SaveButton.Enabled

        If obj Is Nothing Then Return
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        ChangeSNIDMultiTypeTextBox.Text = obj.ChangeSNID
        ChangeSNDateTimePicker.Value = obj.ChangeSNDate
        RemarksMultiTypeTextBox.Text = obj.Remarks

        VDataGridView1.Rows.Clear()
        ' Detail rows are selected by the header's ChangeSNNo, not by its user-facing ChangeSNID.
        Dim ChangeSnDetails = SQL.SelectTable(Of ChangeSNDetail)(DbColumns.ChangeSNNo, obj.ChangeSNNo, "")

        If Not ChangeSnDetails Is Nothing AndAlso ChangeSnDetails.Count > 0 Then
            For Each m In ChangeSnDetails
                Dim index As Integer = VDataGridView1.Rows.Add
                With VDataGridView1.Rows(index)
                    .Cells(ProductSerialNumberNoColumn.Index).Value = m.ProductSerialNumberNo
                    ' Here the Tag holds the ChangeSNDetail, while UpdateRow stores a
                    ' ProductSerialNumber. The Tag's type therefore depends on where the row came
                    ' from.
                    .Cells(ProductSerialNumberNoColumn.Index).Tag = m
                    .Cells(OldProductSerialNumberIDColumn.Index).Value = m.OldProductSerialNumberID
                    .Cells(NewProductSerialNumberIDColumn.Index).Value = m.NewProductSerialNumberID

                    ' The remarks cell shows the fixed word "Remarks" and keeps the real text in
                    ' its Tag; blank remarks leave the cell empty.
                    If Not m.Remarks Is Nothing AndAlso m.Remarks.Trim <> "" Then
                        .Cells(RemarksColumn.Index).Value = "Remarks"
                        .Cells(RemarksColumn.Index).Tag = m.Remarks
                    End If
                    .Cells(OrderNoColumn.Index).Value = m.OrderNo
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Does the same as LoadObject but works from the deserialized log list: the first ChangeSN
    ''' becomes the header and every ChangeSNDetail becomes a row. A list with no ChangeSN changes
    ''' nothing, and button permissions are left to Load.
    ''' </summary>
    Private Sub LoadLogData(Allobj As List(Of Object))
        If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then
            Dim obj As ChangeSN = Nothing

            obj = Allobj.OfType(Of ChangeSN).FirstOrDefault

            If obj Is Nothing Then
                Return
            End If
            InfoLabel.Visible = True
            InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

            ChangeSNIDMultiTypeTextBox.Text = obj.ChangeSNID
            ChangeSNDateTimePicker.Value = obj.ChangeSNDate
            RemarksMultiTypeTextBox.Text = obj.Remarks

            VDataGridView1.Rows.Clear()
            Dim ChangeSnDetails = Allobj.OfType(Of ChangeSNDetail).ToList

            If Not ChangeSnDetails Is Nothing AndAlso ChangeSnDetails.Count > 0 Then
                For Each m In ChangeSnDetails
                    Dim index As Integer = VDataGridView1.Rows.Add
                    With VDataGridView1.Rows(index)
                        .Cells(ProductSerialNumberNoColumn.Index).Value = m.ProductSerialNumberNo
                        .Cells(ProductSerialNumberNoColumn.Index).Tag = m
                        .Cells(OldProductSerialNumberIDColumn.Index).Value = m.OldProductSerialNumberID
                        .Cells(NewProductSerialNumberIDColumn.Index).Value = m.NewProductSerialNumberID

                        If Not m.Remarks Is Nothing AndAlso m.Remarks.Trim <> "" Then
                            .Cells(RemarksColumn.Index).Value = "Remarks"
                            .Cells(RemarksColumn.Index).Tag = m.Remarks
                        End If
                        .Cells(OrderNoColumn.Index).Value = m.OrderNo
                    End With
                Next
            End If
        End If
    End Sub

    Private Sub OtherPaymentDetail_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If

        SetFormIcon(Me)

        SetbuttonBackColor()


        VDataGridView1.Rows.Clear()

        ' Edit mode requires _EditedObject to be set. If the record no longer exists, the fields
        ' stay empty and _EditedObject keeps the caller's copy.
        If _State = StatusForm.Edit Then
            Dim deposit As ChangeSN = SQL.SelectObject(Of ChangeSN)(DbColumns.ChangeSNNo, _EditedObject.ChangeSNNo, "")
            If Not deposit Is Nothing Then
                _EditedObject = deposit
                LoadObject(deposit)
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim Allobj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(Allobj)
                End If
                ' In View mode the edited object is cleared only when a log is supplied; the
                ' buttons are disabled in either case.
                _EditedObject = Nothing
            End If


            SaveButton.Enabled = False
            NextButton.Enabled = False
        Else
            ' Add and None both get a fresh ID and the prefilled rows from LoadedDetail.
            ChangeSNIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.ChangeSN, DbColumns.ChangeSNID, PrimaryColumns.StrSNChange)
            LoadDetailOutSource()
        End If

        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub LoadDetailOutSource()
        ' Fetches ProductSerialNumber records and keeps those whose number appears in
        ' LoadedDetail. Rows follow the fetched order, and a number listed twice in LoadedDetail
        ' still yields one row per matching record.
        If Not LoadedDetail Is Nothing AndAlso LoadedDetail.Count > 0 Then
            Dim bb = SQL.SelectTable(Of ProductSerialNumber)(Nothing)
            Dim AllData = bb.Where(Function(x) LoadedDetail.Select(Function(p) p.ProductSerialNumberNo).Contains(x.ProductSerialNumberNo)).Select(Function(x) x).ToList

            If Not AllData Is Nothing AndAlso AllData.Count > 0 Then
                For Each m In AllData
                    Dim req = m
                    If Not req Is Nothing Then
                        Dim index = VDataGridView1.Rows.Add
                        With VDataGridView1.Rows(index)
                            .Cells(ProductSerialNumberNoColumn.Index).Value = req.ProductSerialNumberNo
                            .Cells(ProductSerialNumberNoColumn.Index).Tag = req
                            .Cells(OldProductSerialNumberIDColumn.Index).Value = req.ProductSerialNumberID
                        End With
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub Save(Isnext As Boolean)

        ' Committing any open cell edit first makes sure the last typed value is included in the
        ' details built below.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Dim saveSuccess As Boolean = False

        ' View and None are ignored here, so the buttons do nothing in those modes even when they
        ' are enabled.
        If Not _State = StatusForm.View And Not _State = StatusForm.None Then

            If ChangeSNIDMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowPaymentNoWarning()
                ChangeSNIDMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim ChangeSN As New ChangeSN
            If _State = StatusForm.Add Then
                ' In Add mode a taken ID prompts the user. Yes replaces it with a freshly
                ' generated ID and the save continues; No returns focus to the box without saving.
                If SQL.CheckCode(DbTable.ChangeSN, DbColumns.ChangeSNID, ChangeSNIDMultiTypeTextBox.Text) Then
                    If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                        ChangeSNIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.ChangeSN, DbColumns.ChangeSNID, PrimaryColumns.StrSNChange)
                    Else
                        ChangeSNIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                ' The internal ChangeSNNo is generated separately from the user-facing ChangeSNID
                ' and is what links the detail rows to the header.
                ChangeSN.ChangeSNNo = SQL.GenerateNo(DbTable.ChangeSN, DbColumns.ChangeSNNo, PrimaryColumns.StrSNChange, 10)
            ElseIf _State = StatusForm.Edit Then
                ChangeSN.ChangeSNNo = _EditedObject.ChangeSNNo
                ' Re-reads the stored header and clones it, so fields the form does not edit keep
                ' their stored values. If the record has been deleted, the user can resave it as
                ' new. Status then becomes Add, so the Add branches below run, while the old
                ' ChangeSNNo and _EditedObject are kept.
                Dim newobj = SQL.SelectObject(Of ChangeSN)(DbColumns.ChangeSNNo, _EditedObject.ChangeSNNo, "")
                If Not newobj Is Nothing Then
                    _EditedObject = newobj
                    ChangeSN = IxroRel.Objects.Reflection.Clone(newobj)
                Else
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If

                ' Uniqueness is checked only when the ID really changed, compared
                ' case-insensitively, so editing "cs-01" to "CS-01" skips the check.
                If Not _EditedObject.ChangeSNID.ToUpper = ChangeSNIDMultiTypeTextBox.Text.ToUpper Then
                    If SQL.CheckCode(DbTable.ChangeSN, DbColumns.ChangeSNID, ChangeSNIDMultiTypeTextBox.Text) Then
                        MessageBox.ShowIDHasBeenUsed()
                        ChangeSNIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Creator fields are set only for new records; in Edit the values cloned from the
            ' stored record are kept.
            If _State = StatusForm.Add Then
                ChangeSN.CreatedBy = SQL.LoginUser.UserName
                ChangeSN.CreatedOn = Now()
            End If
            ChangeSN.ChangeSNID = ChangeSNIDMultiTypeTextBox.Text.Trim
            ChangeSN.ChangeSNDate = ChangeSNDateTimePicker.Value.Date
            ChangeSN.Remarks = RemarksMultiTypeTextBox.Text
            ChangeSN.UpdateBy = SQL.LoginUser.UserName
            ChangeSN.UpdateOn = Now()

            Dim Details As New List(Of ChangeSNDetail)
            Dim index As Integer = 0
            ' Every row except the grid's new-row placeholder becomes a detail, even one with all
            ' cells blank.
            For Each m As DataGridViewRow In VDataGridView1.Rows
                Dim det As New ChangeSNDetail
                Dim row As DataGridViewRow = m
                If row.IsNewRow Then
                    Continue For
                End If
                index += 1
                ' Detail numbers count only the saved rows, so a header numbered N gets details
                ' N-1, N-2 and so on, renumbered on every save.
                det.ChangeSNDetailNo = ChangeSN.ChangeSNNo.ToString & "-" & index.ToString
                det.ChangeSNNo = ChangeSN.ChangeSNNo
                If Not row.Cells(ProductSerialNumberNoColumn.Index).Value Is Nothing AndAlso row.Cells(ProductSerialNumberNoColumn.Index).Value.ToString.Trim <> "" Then
                    det.ProductSerialNumberNo = row.Cells(ProductSerialNumberNoColumn.Index).Value
                End If
                If Not row.Cells(OldProductSerialNumberIDColumn.Index).Value Is Nothing AndAlso row.Cells(OldProductSerialNumberIDColumn.Index).Value.ToString.Trim <> "" Then
                    det.OldProductSerialNumberID = row.Cells(OldProductSerialNumberIDColumn.Index).Value
                End If

                If Not row.Cells(NewProductSerialNumberIDColumn.Index).Value Is Nothing AndAlso row.Cells(NewProductSerialNumberIDColumn.Index).Value.ToString.Trim <> "" Then
                    det.NewProductSerialNumberID = row.Cells(NewProductSerialNumberIDColumn.Index).Value
                End If

                ' Remarks come from the cell's Tag, not from its displayed "Remarks" text; a
                ' missing or blank Tag saves as an empty string.
                If row.Cells(RemarksColumn.Index).Tag Is Nothing OrElse row.Cells(RemarksColumn.Index).Tag.ToString.Trim = "" Then
                    det.Remarks = ""
                Else
                    det.Remarks = row.Cells(RemarksColumn.Index).Tag.ToString
                End If
                If Not row.Cells(OrderNoColumn.Index).Value Is Nothing Then det.OrderNo = row.Cells(OrderNoColumn.Index).Value

                Details.Add(det)
            Next

            ' A change record with no detail rows is rejected before anything is written.
            If Details.Count = 0 Then
                MessageBox.ShowChangeSNDetailWarning()
                Exit Sub
            End If

            saveSuccess = False

            Dim AllParent As New List(Of ChangeSN)
            ' New records are saved in one call with the True flag. Edits first delete the stored
            ' header and save again only if the delete succeeds. The same mainLogTableHeader is
            ' passed to both calls.
            If _State = StatusForm.Add Then
                saveSuccess = SQL.SaveChangeSNWithSP(ChangeSN, Details, _EditedObject, Nothing, True)
            Else
                Dim mainLogTableHeader As XElement = Nothing
                AllParent.Add(_EditedObject)

                If SQL.DeleteChangeSNMultiWithSP(AllParent, mainLogTableHeader, False) Then
                    saveSuccess = SQL.SaveChangeSNWithSP(ChangeSN, Details, _EditedObject, mainLogTableHeader, False)
                End If
            End If

            If saveSuccess Then
                ' For Save-and-next, Yes keeps the form open in Add mode with cleared fields and
                ' no edited object; otherwise the form closes with OK. A failed save shows a
                ' message and keeps the form open with its data.
                If Isnext Then
                    If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        DialogResult = System.Windows.Forms.DialogResult.OK
                        Close()
                    End If
                Else
                    DialogResult = System.Windows.Forms.DialogResult.OK
                    Close()
                End If
            Else
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub PaymentIDMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ChangeSNIDMultiTypeTextBox.KeyPress
        ' Enter (character 13) in the ID box runs the same lookup as leaving the box.
        If e.KeyChar = ChrW(13) Then
            FindData()
        End If
    End Sub

    Private Sub FindData()
        ' Entering an existing ID switches the form to Edit and loads that record. In Edit, the
        ' unchanged ID (trimmed, any case) does nothing, and an unknown ID leaves the form in its
        ' current mode.
        If _State = StatusForm.View Then Exit Sub
        If _State = StatusForm.Edit Then
            If _EditedObject.ChangeSNID.ToUpper.Trim = ChangeSNIDMultiTypeTextBox.Text.Trim.ToUpper Then
                Return
            End If
        End If

        Dim obj As ChangeSN = SQL.SelectObject(Of ChangeSN)(DbColumns.ChangeSNID, ChangeSNIDMultiTypeTextBox.Text.Trim, "")
        If Not obj Is Nothing Then
            Me.Status = StatusForm.Edit
            _EditedObject = obj
            LoadObject(obj)
        End If
    End Sub

    Private Sub PaymentIDMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles ChangeSNIDMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub PaymentIDMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles ChangeSNIDMultiTypeTextBox.TextChanged

    End Sub

    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        ' Opens the remarks editor prefilled from the Tag. OK with blank text clears both Tag and
        ' cell so Save writes an empty string; cancelling changes nothing.
        If e.ColumnIndex = RemarksColumn.Index Then
            Dim RemarksForm As New RemarksForm
            If Not VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Is Nothing Then
                RemarksForm.RemarksMultiTypeTextBox.Text = VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag
            End If

            If RemarksForm.ShowDialog() = DialogResult.OK Then
                If RemarksForm.RemarksMultiTypeTextBox.Text.Trim <> "" Then
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = RemarksForm.RemarksMultiTypeTextBox.Text
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Remarks"
                Else
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = Nothing
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                End If
            End If

            RemarksForm.Dispose()
        End If


    End Sub

    Private Sub VDataGridView1_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved

    End Sub

#End Region


End Class
