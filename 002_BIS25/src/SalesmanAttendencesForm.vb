' Windows form for adding, editing and viewing a salesman's visit record together with its list of
' offered products. Before showing it, the caller sets Status, and also EditedObject for editing
' or EditedUserLog for viewing a logged version. The Load handler binds the lookup combo boxes and
' then fills the fields from the database or from the log. Save checks the inputs and builds a
' SalesmanAttendence plus one SalesmanAttendenceProduct per filled grid row. It then either
' inserts them or deletes the stored record and saves it again. Product cells are filled through
' UpdateRow, either from a browse dialog or from a typed product ID, and IsTextButtonClicked keeps
' the two paths from overwriting each other.
Imports IxroRel.AdoNetOOP
Imports IxroRel.Common
Imports IxroRel.Control
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.Objects

Public Class SalesmanAttendencesForm
    ''' <summary>
    ''' Audit log entry shown in View status; Load deserializes its OldObject into the fields and
    ''' then clears EditedObject.
    ''' </summary>
    Property EditedUserLog As UserLog

    ''' <summary>
    ''' Record being edited: Load reads only its No to fetch the current copy, and Save replaces it
    ''' with a fresh clone from the database to serve as the old record to delete.
    ''' </summary>
    Property EditedObject As SalesmanAttendence

    ''' <summary>
    ''' Applies the main form's theme color to the buttons and turns the Transparancy setting into
    ''' an opacity fraction, for example 85 becomes 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()

        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor

        NextButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor

        BrowseSupplierButton.BackColor = MainForm.ThemeColor
        AddCustomerButton.BackColor = MainForm.ThemeColor

        Me.Opacity = MySettings.Transparancy / 100
    End Sub

#Region "Status Form"


    ''' <summary>
    ''' Form mode; only Add and Edit write to the database, and Save does nothing in View or None.
    ''' </summary>
    Enum StatusForm
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum

    ''' <summary>
    ''' Starts as None, so a form shown without setting Status can't save.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None

    Public Delegate Sub StatusFormChangedEventHandler(ByVal sender As Object, ByVal e As StatusForm)

    Public Event StatusFormChanged As StatusFormChangedEventHandler


    Public Property Status() As StatusForm
        Get
            Status = _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised only on a real change and before _State is updated, so a handler
            ' that reads Status still sees the old mode and must use the event argument instead.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Set by the product browse button just before it ends the cell edit, so the CellEndEdit
    ''' handler skips its lookup by typed ID; CellEndEdit clears it again.
    ''' </summary>
    Private IsTextButtonClicked As Boolean = False

    ''' <summary>
    ''' The instance is disposed after every close, however the form was closed.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Only a close with DialogResult OK, which Save sets after a successful write, calls
    ''' RefreshSales; the Cancel result from CloseButton does not.
    ''' </summary>
    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            RefreshSales()
        End If
    End Sub

    ''' <summary>
    ''' Resets every input for a new entry after the user chooses to continue from a save. It ends
    ''' with one empty grid row, which Save skips because that row has no product number.
    ''' </summary>
    Public Sub ClearField()

        SaveButton.Enabled = True
        NextButton.Enabled = True

        InfoLabel.Visible = False
        InfoLabel.Text = ""

        CustomerMultiColumnComboBox.SelectedIndex = -1
        CustomerMultiColumnComboBox.Enabled = True
        BrowseSupplierButton.Enabled = True
        AddCustomerButton.Enabled = True

        StartVisitDateTimePicker.Value = Now()
        EndVisitDateTimePicker.Value = Now()

        TitleMultiTypeTextBox.Text = ""
        OfferingMultiTypeTextBox.Text = ""

        ResponNoMultiColumnComboBox.SelectedIndex = -1
        ResponseMultiTypeTextBox.Text = ""

        RejectReasonNoMultiColumnComboBox.SelectedIndex = -1
        RejectRemarksMultiTypeTextBox.Text = ""

        FollowUpNoMultiColumnComboBox.SelectedIndex = -1
        AccompanyByMultiTypeTextBox.Text = ""

        SalesmanMultiColumnComboBox.SelectedIndex = -1

        VDataGridView1.Rows.Clear()

        '---------------------------------------------
        CustomerMultiColumnComboBox.SelectedValue = -1
        StartVisitDateTimePicker.Value = Now()
        VDataGridView1.Rows.Clear()

        VDataGridView1.Rows.Add()
    End Sub
    ''' <summary>
    ''' Fills the fields from a stored record and rebuilds the grid from its product lines read from
    ''' the database.
    ''' </summary>
    Private Sub LoadData(ByVal obj As SalesmanAttendence)
        Dim row As DataGridViewRow
        Dim i As Integer

        ' Save and Save-and-next both follow the user's update permission for this module.
        If SQL.CanUpdate(ModuleItemTypes.SalesmanAttendence, Query.ObjectTypes.Form) Then
            SaveButton.Enabled = True
        Else
            SaveButton.Enabled = False
        End If
        NextButton.Enabled = SaveButton.Enabled

        ' The label shows, on two lines, who created and who last edited the record and when.
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text &= vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        CustomerMultiColumnComboBox.SelectedValue = obj.ProspectiveCustomerNo

        ' Optional fields are set only when present; otherwise the control keeps what it already
        ' showed.
        If obj.SalesmanNo IsNot Nothing Then
            SalesmanMultiColumnComboBox.SelectedValue = obj.SalesmanNo
        End If

        TitleMultiTypeTextBox.Text = obj.Title
        OfferingMultiTypeTextBox.Text = obj.Offering

        ResponseMultiTypeTextBox.Text = obj.Responses

        ResponNoMultiColumnComboBox.SelectedValue = obj.ResponseStateNo

        If obj.RejectReasonNo IsNot Nothing Then
            RejectReasonNoMultiColumnComboBox.SelectedValue = obj.RejectReasonNo
        End If

        If obj.RejectReasonRemarks IsNot Nothing Then
            RejectRemarksMultiTypeTextBox.Text = obj.RejectReasonRemarks
        End If

        FollowUpNoMultiColumnComboBox.SelectedValue = CInt(obj.FollowUpByNo)

        If obj.AccompanyBy IsNot Nothing Then
            AccompanyByMultiTypeTextBox.Text = obj.AccompanyBy
        End If

        ' Checked marks whether a next visit date exists; Save stores Nothing when the picker is
        ' unchecked.
        If obj.ExpectedNextVisitDate IsNot Nothing Then
            ExpectedNextVisitdateDateTimePicker.Checked = True
            ExpectedNextVisitdateDateTimePicker.Value = obj.ExpectedNextVisitDate
        Else
            ExpectedNextVisitdateDateTimePicker.Checked = False
        End If


        StartVisitDateTimePicker.Value = obj.StartVisitDate
        EndVisitDateTimePicker.Value = obj.EndVisitDate


        VDataGridView1.Rows.Clear()

        ' Product lines are selected by the record number. A line whose product can't be found is
        ' left out of the grid, and because Save rebuilds the lines from the grid, that line isn't
        ' written back on the next save.
        Dim tables As List(Of SalesmanAttendenceProduct) = SQL.SelectTable(Of SalesmanAttendenceProduct)(DbColumns.SalesmanAttendencesNo & "='" & obj.No & "'", -1, "")
        For Each item As SalesmanAttendenceProduct In tables
            Dim pro As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, item.ProductNo, "")
            If pro Is Nothing Then
                Continue For
            End If

            i = VDataGridView1.Rows.Add
            row = VDataGridView1.Rows(i)
            row.Cells(ProductNoColumn.Index).Value = pro.ProductNo
            row.Cells(ProductIDColumn.Index).Value = pro.ProductID
            row.Cells(ProductNameColumn.Index).Value = pro.ProductName
            row.Cells(RemarksColumn.Index).Value = item.Remarks

        Next

    End Sub

    ''' <summary>
    ''' Shows a visit as the audit log stored it: the fields as LoadData shows them, then the logged
    ''' product lines in place of the current ones.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj Is Nothing Then Exit Sub
        ' The logged list mixes the record with its product lines; the first record found is the
        ' one shown, and a list without one leaves the form untouched.
        Dim obj As SalesmanAttendence = Allobj.OfType(Of SalesmanAttendence).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        LoadData(obj)
        ' LoadData has just filled the grid from the current database lines, so the grid is
        ' cleared to show only the logged ones.
        VDataGridView1.Rows.Clear()
        For Each item In Allobj.OfType(Of SalesmanAttendenceProduct)()
            Dim pro As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, item.ProductNo, "")
            If pro Is Nothing Then Continue For
            Dim row As DataGridViewRow = VDataGridView1.Rows(VDataGridView1.Rows.Add)
            row.Cells(ProductNoColumn.Index).Value = pro.ProductNo
            row.Cells(ProductIDColumn.Index).Value = pro.ProductID
            row.Cells(ProductNameColumn.Index).Value = pro.ProductName
            row.Cells(RemarksColumn.Index).Value = item.Remarks
        Next
    End Sub

    ''' <summary>
    ''' The caption suffix follows the new mode: Add gives [Baru], View gives [View], and both Edit
    ''' and None give [Ubah].
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Text = "Salesman Attendences [Baru]"
        ElseIf e = StatusForm.View Then
            Text = "Salesman Attendences [View]"
        Else
            Text = "Salesman Attendences [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
    ''' <summary>
    ''' Validates, saves, and then closes or resets the form; IsNext selects the save-and-continue
    ''' flow used by NextButton.
    ''' </summary>
    Public Sub Save(ByVal IsNext As Boolean)
        ' Commits a grid cell that is still being typed into, so its value is read below.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)

        ' View and None modes never save; for them the whole method does nothing.
        If Not (_State = StatusForm.View Or _State = StatusForm.None) Then


            ' Checks run in a fixed order and stop at the first missing value with a warning; the
            ' salesman check is the only one that doesn't move focus.
            If SalesmanMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowSalesmanWarning()

                Exit Sub
            End If


            If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowCustomerWarning()
                CustomerMultiColumnComboBox.Focus()


                Exit Sub
            End If
            If TitleMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowTitleWarning()
                TitleMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If OfferingMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowOfferingWarning()
                OfferingMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If ResponseMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowResponseWarning()
                ResponseMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If ResponNoMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowResponStateNoWarning()
                ResponNoMultiColumnComboBox.Focus()
                Exit Sub
            End If
            If FollowUpNoMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowFollowUpByWarning()
                FollowUpNoMultiColumnComboBox.Focus()
                Exit Sub
            End If
            Dim obj As New SalesmanAttendence
            ' Add takes a new number from the table; Edit reuses the edited record's number.
            If _State = StatusForm.Add Then
                obj.No = SQL.GenerateNo(DbTable.SalesmanAttendences, DbColumns.No)
            ElseIf _State = StatusForm.Edit Then
                obj.No = _EditedObject.No

                ' Rereads the stored record so that fields the form doesn't set, such as CreatedBy
                ' and CreatedOn, keep their database values. A clone is kept as the old copy for
                ' the delete below.
                Dim SalesmanAttendence As SalesmanAttendence = SQL.SelectObject(Of SalesmanAttendence)(DbColumns.No, _EditedObject.No, "")
                If SalesmanAttendence IsNot Nothing Then
                    _EditedObject = DirectCast(IxroRel.Objects.Reflection.Clone(SalesmanAttendence), SalesmanAttendence)
                    obj = SalesmanAttendence
                Else
                    ' If the record has vanished from the database, the user may save it as new.
                    ' The mode switches to Add, but obj still carries the old number, so the
                    ' record is inserted under that number with fresh creation data.
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If

            End If


            ' Creation data is written only for new records; edits keep the values read above.
            If _State = StatusForm.Add Then
                obj.CreatedBy = SQL.LoginUser.UserName
                obj.CreatedOn = Now()
            End If
            If SalesmanMultiColumnComboBox.SelectedValue IsNot Nothing Then
                obj.SalesmanNo = CStr(SalesmanMultiColumnComboBox.SelectedValue)
            End If


            ' These combo boxes were checked for a selection above, and their values are converted
            ' here to the record's number types.
            obj.ProspectiveCustomerNo = CInt(CustomerMultiColumnComboBox.SelectedValue)

            obj.StartVisitDate = StartVisitDateTimePicker.Value
            obj.EndVisitDate = EndVisitDateTimePicker.Value

            obj.RejectReasonRemarks = RejectRemarksMultiTypeTextBox.Text.Trim

            obj.Title = TitleMultiTypeTextBox.Text.Trim
            obj.Offering = OfferingMultiTypeTextBox.Text.Trim
            obj.Responses = ResponseMultiTypeTextBox.Text.Trim
            obj.ResponseStateNo = CByte(ResponNoMultiColumnComboBox.SelectedValue)

            ' A cleared reject reason stores Nothing instead of keeping the value read from the
            ' database.
            If RejectReasonNoMultiColumnComboBox.SelectedValue IsNot Nothing Then
                obj.RejectReasonNo = RejectReasonNoMultiColumnComboBox.SelectedValue
            Else
                obj.RejectReasonNo = Nothing
            End If

            obj.RejectReasonRemarks = RejectRemarksMultiTypeTextBox.Text.Trim

            obj.FollowUpByNo = CByte(FollowUpNoMultiColumnComboBox.SelectedValue)
            obj.AccompanyBy = AccompanyByMultiTypeTextBox.Text.Trim
            ' An unchecked picker stores no date, matching how LoadData unchecks it for a record
            ' with none.
            If ExpectedNextVisitdateDateTimePicker.Checked Then
                obj.ExpectedNextVisitDate = ExpectedNextVisitdateDateTimePicker.Value
            Else
                obj.ExpectedNextVisitDate = Nothing
            End If

            ' Every save, including the first, stamps the current user and time as the last
            ' update.
            obj.UpdateOn = Now()
            obj.UpdateBy = SQL.LoginUser.UserName

            Dim objs As New List(Of SalesmanAttendenceProduct)


            Dim obji As SalesmanAttendenceProduct
            ' Each grid row with a product number becomes one product line tied to obj.No. The
            ' new-row placeholder and rows without a product are skipped, and a missing remark is
            ' stored as an empty string.
            For Each row As DataGridViewRow In VDataGridView1.Rows
                obji = New SalesmanAttendenceProduct
                With row

                    If row.IsNewRow Then Continue For
                    If String.IsNullOrEmpty(CStr(.Cells(ProductNoColumn.Index).Value)) Then Continue For

                    obji.SalesmanAttendanceNo = obj.No
                    obji.ProductNo = CStr(row.Cells(ProductNoColumn.Index).Value)

                    If Not .Cells(RemarksColumn.Index).Value Is Nothing Then
                        obji.Remarks = CStr(.Cells(RemarksColumn.Index).Value.ToString.Trim)
                    Else
                        obji.Remarks = ""
                    End If

                    objs.Add(obji)
                End With
            Next


            Dim result As Boolean = False

            Dim olds As New List(Of SalesmanAttendence)

            ' New records are inserted directly. An edit deletes the old record through the stored
            ' procedure and then saves the new one, passing the same theXDoc to both calls. If the
            ' delete fails, result stays False and the save-failed message is shown.
            If _State = StatusForm.Add Then
                result = SQL.SaveSalesmanAttendance(obj, objs, Nothing, True)
            Else


                Dim theXDoc As XElement = Nothing

                ' In this branch _EditedObject is always the fresh clone taken above, because a
                ' vanished record was switched to Add.
                olds.Add(_EditedObject)
                If SQL.DeleteSalesmanAttendanceWithSP(olds, theXDoc, False) Then

                    result = SQL.SaveSalesmanAttendance(obj, objs, theXDoc, False)
                End If

            End If

            If result Then
                ' Save-and-next asks whether to continue; Yes keeps the form open in Add mode with
                ' cleared fields, and No closes it like a plain save.
                If IsNext Then

                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then

                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()

                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                        Close()
                    End If
                Else
                    DialogResult = Windows.Forms.DialogResult.OK
                    Close()
                End If
            Else
                MessageBox.ShowSaveFailed()
            End If

        End If
    End Sub

    Private Sub VDataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)

        If e.ColumnIndex = ProductIDColumn.Index Then

        End If
    End Sub

    ''' <summary>
    ''' Combo-box editors in the grid become typeable, with suggestions drawn from their own items.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cb As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub


    ''' <summary>
    ''' The text-box button in the product ID column opens the product browser. On OK the flag is
    ''' set before EndEdit, because EndEdit raises CellEndEdit, which must not look up the typed ID
    ''' and which clears the flag. The browsed product then fills the row.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked

        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim brw As New BrowseForm
            brw.BrowseType = BrowseForm.BrowseTypes.AllProductIncludeGroup
            If brw.ShowDialog = Windows.Forms.DialogResult.OK Then
                IsTextButtonClicked = True
                VDataGridView1.NotifyCurrentCellDirty(True)
                VDataGridView1.EndEdit()

                UpdateRow(e.RowIndex, brw.SelectedObject, True)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            brw.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Writes a product's number, ID and name into a row's cell values and tags. obj may be a
    ''' DataRow, a DataRowView or a Product; anything else, including Nothing, clears those cells
    ''' and resets the alignment of the ID cell.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, Optional ByVal AddDetail As Boolean = True)
        Dim row As DataGridViewRow
        Dim pro As Product = Nothing

        If TypeOf obj Is DataRow Then
            pro = SQL.ConvertToObject(Of Product)(CType(obj, DataRow))

        ElseIf TypeOf obj Is DataRowView Then
            pro = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            pro = CType(obj, Product)
        End If

        If Not pro Is Nothing Then


            row = VDataGridView1.Rows(RowIdx)
            row.Cells(ProductNoColumn.Index).Value = pro.ProductNo
            row.Cells(ProductIDColumn.Index).Value = pro.ProductID
            row.Cells(ProductNameColumn.Index).Value = pro.ProductName

            row.Cells(ProductNoColumn.Index).Tag = pro.ProductNo
            row.Cells(ProductIDColumn.Index).Tag = pro.ProductID
            row.Cells(ProductNameColumn.Index).Tag = pro.ProductName
        Else
            row = VDataGridView1.Rows(RowIdx)
            row.Cells(ProductNoColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Value = Nothing
            row.Cells(ProductNameColumn.Index).Value = Nothing
            row.Cells(ProductNoColumn.Index).Tag = Nothing
            row.Cells(ProductIDColumn.Index).Tag = Nothing
            row.Cells(ProductNameColumn.Index).Tag = Nothing

            row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.NotSet
        End If
    End Sub


    ''' <summary>
    ''' When the ConfirmDeleteRow setting is on, answering No cancels the row deletion; otherwise
    ''' the deletion goes ahead without asking.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs)


        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning() = MsgBoxResult.No Then
                e.Cancel = True
            Else

            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' After a product ID is typed, looks the product up by that text in upper case. No match
    ''' clears the row through UpdateRow, so a mistyped ID leaves no product number and Save skips
    ''' that row.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit

        If e.ColumnIndex = ProductIDColumn.Index Then

            If e.ColumnIndex = ProductIDColumn.Index Then

                If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value IsNot Nothing Then


                    If Not IsTextButtonClicked Then
                        Dim pro As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                        UpdateRow(e.RowIndex, pro, True)

                        VDataGridView1.NotifyCurrentCellDirty(True)
                        VDataGridView1.NotifyCurrentCellDirty(False)


                    End If
                End If

                ' Cleared at the end of every edit in this column, so the flag suppresses only the
                ' one edit that the browse button ends.
                IsTextButtonClicked = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the prospective customer browser, limited to the selected salesman when one is chosen.
    ''' The chosen customer is rebound into the combo box before it is selected, so that it is in
    ''' the list.
    ''' </summary>
    Private Sub BrowseSupplierButton_Click(sender As Object, e As EventArgs) Handles BrowseSupplierButton.Click
        Dim brw As New BrowseForm
        brw.BrowseType = BrowseForm.BrowseTypes.ProspectiveCustomer

        If SalesmanMultiColumnComboBox.SelectedValue IsNot Nothing Then
            brw.whereno = SalesmanMultiColumnComboBox.SelectedValue.ToString
        End If
        If brw.ShowDialog = Windows.Forms.DialogResult.OK Then
            If brw.SelectedObject IsNot Nothing Then
                Binding.RebindingProspectiveCustomer(CType(brw.SelectedObject, ProspectiveCustomer), CustomerMultiColumnComboBox)
                CustomerMultiColumnComboBox.SelectedValue = CType(brw.SelectedObject, ProspectiveCustomer).ProspectiveCustomerNo
            End If
        End If
        brw.Dispose()
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    ''' <summary>
    ''' Returns the first row whose product number matches pro's, ignoring case, or Nothing when no
    ''' row does.
    ''' </summary>
    Private Function FindRow(ByVal pro As Product) As DataGridViewRow
        For i As Integer = 0 To VDataGridView1.Rows.Count - 1
            If VDataGridView1.Rows(i).Cells(ProductNoColumn.Index).Value.ToString.ToUpper = pro.ProductNo.ToUpper Then Return VDataGridView1.Rows(i)
        Next
        Return Nothing
    End Function

    Private Sub SupplierMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub CicilanVDataGridView_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)

    End Sub

    Private Sub VDataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Creates a customer through its own dialog, then rebinds the customer list with an empty
    ''' filter and selects the new customer.
    ''' </summary>
    Private Sub AddCustomerButton_Click(sender As Object, e As EventArgs) Handles AddCustomerButton.Click
        Dim obj As ProspectiveCustomer = CreateNewProspectiveCustomerDialog()
        If obj IsNot Nothing Then

            Binding.BindProspectiveCustomerToComboBox(CustomerMultiColumnComboBox, "")
            CustomerMultiColumnComboBox.SelectedValue = obj.ProspectiveCustomerNo

        End If
    End Sub


    ''' <summary>
    ''' Binds the lookups and loads the record for the current mode; Status, and EditedObject or
    ''' EditedUserLog, must be set before the form is shown.
    ''' </summary>
    Private Sub SalesmanAttendencesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then
            GlobalModule.SetStatusLoading()
        End If
        SetbuttonBackColor()
        GlobalModule.SetFormIcon(Me)

        ' Adding customers needs both the customer module and insert rights on it.
        If SQL.HasModule(ModuleItemTypes.ProspectiveCustomer, Query.ObjectTypes.Form) Then
            AddCustomerButton.Enabled = SQL.CanInsert(ModuleItemTypes.ProspectiveCustomer, Query.ObjectTypes.Form)
        Else
            AddCustomerButton.Enabled = False
        End If

        Binding.BindSalesmanToComboBox(SalesmanMultiColumnComboBox, Nothing)

        ' A salesman user is fixed as the salesman, and the customer list is limited to that
        ' salesman's customers; other users see all customers.
        If SQL.LoginUser.UserSourceNo = EnumUserSourceNo.Salesman Then
            If SQL.LoginUser.UserRefNo IsNot Nothing Then
                SalesmanMultiColumnComboBox.SelectedValue = SQL.LoginUser.UserRefNo
                SalesmanMultiColumnComboBox.Enabled = False
                Binding.BindProspectiveCustomerToComboBox(CustomerMultiColumnComboBox, SQL.LoginUser.UserRefNo)
            End If
        Else
            Binding.BindProspectiveCustomerToComboBox(CustomerMultiColumnComboBox, "")
        End If
        Binding.BindResponStateToComboBox(ResponNoMultiColumnComboBox)
        Binding.BindRejectReasonNoToComboBox(RejectReasonNoMultiColumnComboBox)
        Binding.BindFollowUpToComboBox(FollowUpNoMultiColumnComboBox)

        ' Edit reloads the record by number, so the caller only has to set EditedObject.No; if no
        ' record with that number exists, nothing is loaded.
        If _State = StatusForm.Edit Then
            Dim obj As SalesmanAttendence = SQL.SelectObject(Of SalesmanAttendence)(DbColumns.No, _EditedObject.No, "")
            If obj IsNot Nothing Then
                _EditedObject = obj
                LoadData(obj)
            End If
        ElseIf _State = StatusForm.View Then
            ' View rebuilds the logged objects from the entry's OldObject using ListType and shows
            ' them, then clears EditedObject; saving is disabled whether or not a log entry
            ' exists.
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim objs As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(objs)
                End If
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If Not Me.IsInitializing Then
            GlobalModule.SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' The reject reason and remarks are editable only when the response state is Reject; with no
    ''' selection, their enabled state stays as it was.
    ''' </summary>
    Private Sub ResponNoMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ResponNoMultiColumnComboBox.SelectedIndexChanged

        If ResponNoMultiColumnComboBox.SelectedValue IsNot Nothing Then
            If CType(ResponNoMultiColumnComboBox.SelectedValue, Byte) = EnumResponState.Reject Then
                RejectReasonNoMultiColumnComboBox.Enabled = True
                RejectRemarksMultiTypeTextBox.Enabled = True
            Else
                RejectReasonNoMultiColumnComboBox.Enabled = False
                RejectRemarksMultiTypeTextBox.Enabled = False
            End If
        End If



    End Sub


End Class
