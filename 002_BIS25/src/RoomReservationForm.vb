' Edits a single room reservation in a dialog that runs in one of four modes held in _state. On
' load, the customer and room combo boxes are bound. The controls are then filled from the
' reservation being edited (Edit) or from the old object stored in a user log entry (View), or
' left empty with a plain room list (Add). save checks the required fields and builds a
' RoomReservation from the controls; an existing record is replaced by a delete followed by a
' save. A successful save sets DialogResult to OK and closes the form, and the closing handler
' then calls RefreshRoomReservation.
Option Explicit On
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class RoomReservationForm

    Private Sub SetButtonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseCustomerButton.BackColor = MainForm.ThemeColor
        ClearButton.BackColor = MainForm.ThemeColor
        BrowseCustomerDetailButton.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Resets every input to its blank state. Clearing the customer selection also empties the
    ''' alias box through the SelectedValueChanged handler, and unchecking the finish picker means
    ''' save will store no finish time.
    ''' </summary>
    Sub ClearField()
        AliasMultiTypeTextBox.Clear()
        CustomerMemberMultiColumnComboBox.SelectedIndex = -1
        KontakMultiTypeTextBox.Clear()
        TableNoMultiColumnComboBox.SelectedIndex = -1
        StartDateTimePicker.Value = Now()
        FinishedDateTimePicker.Value = Now()
        FinishedDateTimePicker.Checked = False
        DescriptionTextBox.Clear()
    End Sub

    ''' <summary>
    ''' Disposes the form once it is closed, so callers should not reuse the instance after closing
    ''' it.
    ''' </summary>
    Private Sub KitchenForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the controls from _EditedObject. The room combo box must already be bound, which
    ''' Kitchen_Load does first, so that setting SelectedValue can find the room.
    ''' </summary>
    Sub LoadData(ByVal Edited As RoomReservation)

        ' Save is enabled only with the RoomReservation update right. View mode disables it again in
        ' Kitchen_Load.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.RoomReservation)
        If (_EditedObject.CustomerNo Is Nothing) = False Then
            ' Selecting the customer fires SelectedValueChanged, which writes the combo text into
            ' the alias box. The next lines overwrite it with the stored name, so the saved name
            ' wins.
            CustomerMemberMultiColumnComboBox.SelectedValue = _EditedObject.CustomerNo
        End If
        AliasMultiTypeTextBox.Text = _EditedObject.CustomerName
        KontakMultiTypeTextBox.Text = _EditedObject.CustomerContact

        Dim RoomNo As Integer
        RoomNo = _EditedObject.RoomNo

        If RoomNo.ToString.Trim <> "" Then
            TableNoMultiColumnComboBox.SelectedValue = _EditedObject.RoomNo
        End If

        StartDateTimePicker.Value = _EditedObject.StartedOn

        ' Only a stored finish time checks the picker; save later reads that checkbox back to
        ' choose between the picker's date and Nothing.
        If _EditedObject.FinishedOn IsNot Nothing Then
            FinishedDateTimePicker.Value = _EditedObject.FinishedOn
            FinishedDateTimePicker.Checked = True
        End If

        DescriptionTextBox.Text = _EditedObject.Description
    End Sub


    ''' <summary>
    ''' Shows a logged snapshot in View mode. It takes the first RoomReservation in the deserialized
    ''' list, binds the room list around its room number and fills the controls the same way
    ''' LoadData does. A null or empty list, or one with no RoomReservation, leaves the form blank.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim kitchen As RoomReservation = Allobj.OfType(Of RoomReservation).FirstOrDefault
            If kitchen Is Nothing Then Exit Sub

            ' Rooms are bound here because the View branch of Kitchen_Load does not bind them
            ' itself.
            Binding.BindRoomToComboBox(TableNoMultiColumnComboBox, EnumRoomStatus.Available, kitchen.RoomNo)
            If (kitchen.CustomerNo Is Nothing) = False Then
                CustomerMemberMultiColumnComboBox.SelectedValue = kitchen.CustomerNo
            End If
            AliasMultiTypeTextBox.Text = kitchen.CustomerName
            KontakMultiTypeTextBox.Text = kitchen.CustomerContact

            Dim RoomNo As Integer
            RoomNo = kitchen.RoomNo

            If RoomNo.ToString.Trim <> "" Then
                TableNoMultiColumnComboBox.SelectedValue = kitchen.RoomNo
            End If

            StartDateTimePicker.Value = kitchen.StartedOn

            If kitchen.FinishedOn IsNot Nothing Then
                FinishedDateTimePicker.Value = kitchen.FinishedOn
                FinishedDateTimePicker.Checked = True
            End If

            DescriptionTextBox.Text = kitchen.Description
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close but refreshes only after save has set DialogResult to OK, so closing
    ''' through CloseButton or the window's X skips the refresh.
    ''' </summary>
    Private Sub RoomReservationForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult = DialogResult.OK Then
            RefreshRoomReservation()
        End If
    End Sub

    ''' <summary>
    ''' The combo boxes are bound before any data is loaded. Edit then uses the stored reservation,
    ''' View uses the log entry's old object, and Add or None gets the default room binding.
    ''' </summary>
    Private Sub Kitchen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If

        SetButtonBackColor()
        SetFormIcon(Me)
        Binding.BindCustomerToComboBox(CustomerMemberMultiColumnComboBox, "")
        If _state = StatusForm.Edit Then
            Binding.BindRoomToComboBox(TableNoMultiColumnComboBox, EnumRoomStatus.Available, _EditedObject.RoomNo)
            LoadData(_EditedObject)
        ElseIf _state = StatusForm.View Then
            Dim listObj As List(Of Object)
            If _EditedUserLog IsNot Nothing AndAlso _EditedUserLog.OldObject IsNot Nothing Then
                listObj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                LoadLogData(listObj)
            End If
            SaveButton.Enabled = False
        Else
            Binding.BindRoomToComboBox(TableNoMultiColumnComboBox)
        End If

        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub BrowseCustomerButton_Click(sender As Object, e As EventArgs)
        Dim browse As New BrowseForm
        browse.BrowseType = BrowseForm.BrowseTypes.Customer
        If browse.ShowDialog = Windows.Forms.DialogResult.OK Then
            CustomerMemberMultiColumnComboBox.SelectedValue = CType(browse.SelectedObject, Customer).CustomerNo
            AliasMultiTypeTextBox.Text = CType(browse.SelectedObject, Customer).CustomerName
        End If
        browse.Dispose()
    End Sub

    Sub save()
        ' Only Add and Edit can save. The checks below run in order, alias, then contact, then
        ' room, and stop at the first empty required field after focusing it.
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            If AliasMultiTypeTextBox.Text.Trim = "" Then
                AliasMultiTypeTextBox.Focus()
                ShowAliasNameWarning()
                Exit Sub
            ElseIf KontakMultiTypeTextBox.Text.Trim = "" Then
                KontakMultiTypeTextBox.Focus()
                ShowContactSourceWarning()
                Exit Sub
            ElseIf TableNoMultiColumnComboBox.SelectedIndex = -1 Then
                TableNoMultiColumnComboBox.Focus()
                ShowTableNameWarning()
                Exit Sub
            End If

            Dim data As New RoomReservation

            If _state = StatusForm.Add Then
                ' A new reservation gets a freshly generated number from the reservations table.
                data.RoomReservationNo = SQL.GenerateNo(DbTable.RoomReservations, DbColumns.RoomReservationNo)
            Else
                data.RoomReservationNo = _EditedObject.RoomReservationNo

                'Check if the object is exist in database
                Dim SingleObj As RoomReservation = SQL.SelectObject(Of RoomReservation)(DbColumns.RoomReservationNo, _EditedObject.RoomReservationNo)

                ' If the record has vanished since the form opened, the user may save it as new.
                ' The mode changes through the field rather than Status, so no StatusFormChanged
                ' event fires and the title stays as it was.
                If SingleObj Is Nothing Then
                    ' Already Deleted
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        _state = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = SingleObj
                    ' Reusing the fresh database copy keeps its number and creation fields, while
                    ' every field the form edits is overwritten below.
                    data = SingleObj
                End If

            End If

            ' Creation stamps are set for new records, including one switched to Add above.
            If _state = StatusForm.Add Then
                data.CreatedBy = SQL.LoginUser.UserName
                data.CreatedOn = Now()
            End If

            ' With no customer chosen, CustomerNo is cleared, so only the typed name and contact
            ' describe the guest.
            If CustomerMemberMultiColumnComboBox.SelectedIndex <> -1 Then
                data.CustomerNo = CustomerMemberMultiColumnComboBox.SelectedValue
            Else
                data.CustomerNo = Nothing
            End If

            data.CustomerName = AliasMultiTypeTextBox.Text

            data.CustomerContact = KontakMultiTypeTextBox.Text
            data.RoomNo = TableNoMultiColumnComboBox.SelectedValue

            data.StartedOn = StartDateTimePicker.Value
            ' The picker's checkbox decides whether a finish time exists. An unchecked picker
            ' stores Nothing even though it still holds a date.
            If FinishedDateTimePicker.Checked = True Then
                data.FinishedOn = FinishedDateTimePicker.Value
            Else
                data.FinishedOn = Nothing
            End If

            data.Description = DescriptionTextBox.Text

            data.UpdateBy = SQL.LoginUser.UserName
            data.UpdateOn = Now()

            Dim Saved As Boolean = False
            Dim SavedList As New List(Of RoomReservation)

            ' The path depends on _EditedObject rather than _state. Without it, the record is
            ' inserted directly. With it, the current row is deleted through the stored procedure
            ' and then saved again, and xml, which starts as Nothing, is handed to both calls. A
            ' record switched to Add above therefore still takes the delete-then-save path.
            If _EditedObject Is Nothing Then
                Saved = SQL.SaveRoomReservation(data, Nothing, True)
            Else
                Dim xml As XElement = Nothing
                SavedList.Add(_EditedObject)
                SQL.DeleteRoomReservationWithSP(SavedList, xml, False)
                Saved = SQL.SaveRoomReservation(data, xml, False)
            End If
            ' Clearing _EditedObject and closing with OK lets FormClosing call
            ' RefreshRoomReservation. On failure the form stays open with its input intact.
            If Saved Then
                Me.DialogResult = Windows.Forms.DialogResult.OK

                _EditedObject = Nothing
                Me.Close()
            Else
                ShowSaveFailed()
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        save()
    End Sub

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    ' Use this property to change the form's display mode.
    Private _state As StatusForm = StatusForm.None

    Private _EditedUserLog As ZENTAVIO.UserLog
    ''' <summary>
    ''' Holds the user log entry whose OldObject XML is shown in View mode.
    ''' </summary>
    Public Property EditedUserLog() As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As ZENTAVIO.UserLog)
            _EditedUserLog = value
        End Set
    End Property

    ''' <summary>
    ''' The reservation being edited. save replaces it with the freshly read database copy and
    ''' clears it after a successful save.
    ''' </summary>
    Private _EditedObject As RoomReservation
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' The setter raises StatusFormChanged before storing the value, and only when the value
    ''' differs, so setting the current mode again leaves the title alone. Because _state starts as
    ''' None, assigning None first raises nothing.
    ''' </summary>
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property
    Public Property EditedObject() As RoomReservation
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As RoomReservation)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the window title per mode. Add and View have their own captions, and any other mode,
    ''' Edit or None, gets the edit caption.
    ''' </summary>
    Private Sub RoomReservationForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Reservasi Ruangan [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Reservasi Ruangan [View]"
        Else
            Me.Text = "Reservasi Ruangan [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Keeps the alias box in step with the chosen customer: picking a customer fills it with the
    ''' combo text, and clearing the choice empties it.
    ''' </summary>
    Private Sub CustomerMemberMultiColumnComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles CustomerMemberMultiColumnComboBox.SelectedValueChanged
        If CustomerMemberMultiColumnComboBox.SelectedIndex <> -1 Then
            AliasMultiTypeTextBox.Text = CustomerMemberMultiColumnComboBox.Text
        Else
            AliasMultiTypeTextBox.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Clearing the selection also empties the alias box through the SelectedValueChanged handler.
    ''' </summary>
    Private Sub ClearButton_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
        CustomerMemberMultiColumnComboBox.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Setting SelectedValue first fills the alias from the combo text. The next line then replaces
    ''' it with the customer's name from the browse result.
    ''' </summary>
    Private Sub BrowseCustomerButton_Click_1(sender As Object, e As EventArgs) Handles BrowseCustomerButton.Click
        Dim browse As New BrowseForm
        browse.BrowseType = BrowseForm.BrowseTypes.Customer
        If browse.ShowDialog = Windows.Forms.DialogResult.OK Then
            CustomerMemberMultiColumnComboBox.SelectedValue = CType(browse.SelectedObject, Customer).CustomerNo
            AliasMultiTypeTextBox.Text = CType(browse.SelectedObject, Customer).CustomerName
        End If
        browse.Dispose()
    End Sub

    ''' <summary>
    ''' Lets the user pick a detail record of the selected customer, filtered by its customer
    ''' number, and uses its first and last name joined by a space as the alias. With no customer
    ''' selected, it only shows a warning.
    ''' </summary>
    Private Sub BrowseCustomerDetailButton_Click(sender As Object, e As EventArgs) Handles BrowseCustomerDetailButton.Click
        If CustomerMemberMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowChoiceCustomerWarning()
        Else
            Dim browse As New BrowseForm
            browse.BrowseType = BrowseForm.BrowseTypes.CustomerDetail
            browse.whereno = CustomerMemberMultiColumnComboBox.SelectedValue
            If browse.ShowDialog = DialogResult.OK Then
                AliasMultiTypeTextBox.Text = CType(browse.SelectedObject, CustomerDetail).FirstName + " " + CType(browse.SelectedObject, CustomerDetail).LastName
            End If
            browse.Dispose()
        End If
    End Sub
End Class
