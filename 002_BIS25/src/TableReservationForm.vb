' A Windows form that creates, edits or displays a table reservation, depending on the Status mode
' a caller sets before showing it. On load, it binds the customer and table combo boxes. In Edit
' mode it then fills the fields from EditedObject; in View mode it fills them from the first
' TableReservation deserialized from EditedUserLog's OldObject. Saving validates the name, contact
' and table fields and builds a reservation from the controls. It either inserts that reservation,
' or, when an edited object exists, deletes the stored row and saves the new one, passing both
' calls the same xml variable. A successful save sets DialogResult to OK, which the closing
' handler uses to trigger a reservation refresh.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control

Public Class TableReservationForm
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' The mode drives loading, saving and the window title; None is the initial value, and save
    ''' does nothing in View or None.
    ''' </summary>
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    
    Dim _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Raised only when Status is assigned a value different from the current one; save assigns
    ''' _state directly when switching to Add, so no event fires and the title stays unchanged.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As System.Object, ByVal e As StatusForm)
    Dim _EditedUserLog As ZENTAVIO.UserLog
    Private _EditedObject As ZENTAVIO.TableReservation
    Property EditedUserLog() As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As ZENTAVIO.UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised before _state is updated, so a handler reading Status during the
            ' event still sees the old mode.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property
    Property EditedObject() As ZENTAVIO.TableReservation
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As ZENTAVIO.TableReservation)
            _EditedObject = value
        End Set
    End Property
    ''' <summary>
    ''' Applies MainForm.ThemeColor to the five buttons; called from the Load handler.
    ''' </summary>
    Private Sub SetButtonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseCustomerButton.BackColor = MainForm.ThemeColor
        BrowseCustomerDetailButton.BackColor = MainForm.ThemeColor
        ClearButton.BackColor = MainForm.ThemeColor
    End Sub
    ''' <summary>
    ''' Resets every input: both combo boxes to no selection and both date pickers to the current
    ''' time, with the finish picker unchecked so a later save stores no finish time.
    ''' </summary>
    Sub ClearField()
        Me.AliasMultiTypeTextBox.Clear()
        Me.CustomerMemberMultiColumnComboBox.SelectedIndex = -1
        Me.KontakMultiTypeTextBox.Clear()
        Me.TableNoMultiColumnComboBox.SelectedIndex = -1
        Me.StartDateTimePicker.Value = Now()
        Me.FinishedDateTimePicker.Value = Now()
        Me.FinishedDateTimePicker.Checked = False
        Me.DescriptionTextBox.Clear()
    End Sub
   
    Private Sub KitchenForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the _EditedObject field rather than the Edited argument, so EditedObject must be set
    ''' first; the Load handler binds the table list before calling this so that selecting TableNo
    ''' can match an item. Save is enabled only when SQL.CanUpdate grants it.
    ''' </summary>
    Public Sub LoadData(ByVal Edited As ZENTAVIO.TableReservation)
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.TableReservation, ObjectTypes.TableReservation)
        ' Setting SelectedValue fires the customer combo's SelectedValueChanged handler, which
        ' copies the combo text into the alias box; the next line then overwrites that with the
        ' stored CustomerName.
        If Not _EditedObject.CustomerNo Is Nothing Then
            CustomerMemberMultiColumnComboBox.SelectedValue = _EditedObject.CustomerNo
        End If
        AliasMultiTypeTextBox.Text = _EditedObject.CustomerName
        KontakMultiTypeTextBox.Text = _EditedObject.CustomerContact
        If _EditedObject.TableNo.ToString.Trim <> "" Then
            TableNoMultiColumnComboBox.SelectedValue = _EditedObject.TableNo
        End If
        StartDateTimePicker.Value = _EditedObject.StartedOn
        ' The finish picker is checked only when a stored finish time exists; otherwise its
        ' checked state is left as it was.
        Dim fin As DateTime? = _EditedObject.FinishedOn
        If fin.HasValue Then
            FinishedDateTimePicker.Value = _EditedObject.FinishedOn
            FinishedDateTimePicker.Checked = True
        End If
        DescriptionTextBox.Text = _EditedObject.Description

    End Sub
    ''' <summary>
    ''' Returns without changes when the list is Nothing, empty, or holds no TableReservation; only
    ''' the first reservation is used, so a list of [Customer, reservation A, reservation B] loads
    ''' A.
    ''' </summary>
    Public Sub LoadLogData(ByVal AllObj As List(Of Object))
        If Not AllObj Is Nothing AndAlso AllObj.Count > 0 Then
            Dim CashierObj As ZENTAVIO.TableReservation = Nothing
            CashierObj = AllObj.OfType(Of ZENTAVIO.TableReservation)()?.FirstOrDefault
            If CashierObj Is Nothing Then Return
            ' Binds the table list with the snapshot's TableNo before the SelectedValue assignment
            ' below, so that table can be found.
            Binding.BindTableToComboBox(TableNoMultiColumnComboBox, 1, CashierObj.TableNo)
            If Not CashierObj.CustomerNo Is Nothing Then
                CustomerMemberMultiColumnComboBox.SelectedValue = CashierObj.CustomerNo
            End If
            AliasMultiTypeTextBox.Text = CashierObj.CustomerName
            KontakMultiTypeTextBox.Text = CashierObj.CustomerContact
            If CashierObj.TableNo.ToString.Trim <> "" Then
                TableNoMultiColumnComboBox.SelectedValue = CashierObj.TableNo
            End If
            StartDateTimePicker.Value = CashierObj.StartedOn
            Dim fin As DateTime? = CashierObj.FinishedOn
            If fin.HasValue Then
                FinishedDateTimePicker.Value = CashierObj.FinishedOn
                FinishedDateTimePicker.Checked = True
            End If
            DescriptionTextBox.Text = CashierObj.Description
        End If
    End Sub
    ''' <summary>
    ''' Only an OK result, which save sets after a successful write, triggers the reservation
    ''' refresh.
    ''' </summary>
    Private Sub TableReservationForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            BISGlobalFunction.RefreshTableReservation()
        End If

    End Sub
    Private Sub Kitchen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loading status is shown only outside initialization, paired with SetStatusReady at the
        ' end of this handler.
        If Not Me.IsInitializing Then SetStatusLoading()
        SetButtonBackColor()
        Call SetFormIcon(Me)
        Binding.BindCustomerToComboBox(Me.CustomerMemberMultiColumnComboBox, "")
        ' Edit binds tables using the edited TableNo, and View loads the log snapshot and disables
        ' Save. Any other mode (Add or None) binds tables with 0 and leaves the fields at their
        ' designer values.
        If _state = StatusForm.Edit Then
            Binding.BindTableToComboBox(Me.TableNoMultiColumnComboBox, 1, _EditedObject.TableNo)
            LoadData(_EditedObject)
        ElseIf _state = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim AllObj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(AllObj)
                End If
                ' After the snapshot is shown, the form holds no reference to a reservation object
                ' in View mode.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
        Else
            Binding.BindTableToComboBox(Me.TableNoMultiColumnComboBox, 1, 0)
        End If
        If Not Me.IsInitializing Then SetStatusReady()
    End Sub

    Private Sub BatalButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub BrowseCustomerButton_Click(sender As Object, e As EventArgs) Handles BrowseCustomerButton.Click
        ' Opens the customer browser modally; on OK it selects the chosen customer and copies its
        ' name into the alias box. The browser is disposed whether or not a customer was chosen.
        Dim M As New BrowseForm
        M.BrowseType = BrowseForm.BrowseTypes.Customer
        If M.ShowDialog() = Windows.Forms.DialogResult.OK Then
            CustomerMemberMultiColumnComboBox.SelectedValue = CType(M.SelectedObject, ZENTAVIO.Customer).CustomerNo
            AliasMultiTypeTextBox.Text = CType(M.SelectedObject, ZENTAVIO.Customer).CustomerName
        End If
        M.Dispose()
    End Sub
    Sub save()
        ' Nothing is validated or saved in View or None mode.
        If Not (_state = StatusForm.View Or _state = StatusForm.None) Then
            ' Validation stops at the first empty field, checked in the order alias, contact,
            ' table; it focuses that field and shows its warning.
            If AliasMultiTypeTextBox.Text.Trim = "" Then
                AliasMultiTypeTextBox.Focus()
                MessageBox.ShowAliasNameWarning()
                Exit Sub
            End If

            If KontakMultiTypeTextBox.Text.Trim = "" Then
                KontakMultiTypeTextBox.Focus()
                MessageBox.ShowContactSourceWarning()
                Exit Sub
            End If
            If Me.TableNoMultiColumnComboBox.SelectedIndex = -1 Then
                Me.TableNoMultiColumnComboBox.Focus()
                MessageBox.ShowTableNameWarning()
                Exit Sub
            End If
            Dim Obj As New ZENTAVIO.TableReservation
            ' Add generates a fresh number. Otherwise the stored row is reloaded by number, and
            ' that loaded object becomes the one that is modified, so its existing values such as
            ' CreatedBy carry over.
            If _state = StatusForm.Add Then
                Obj.TableReservationNo = SQL.GenerateNo(DbTable.TableReservations, DbColumns.TableReservationNo)
            Else
                Obj.TableReservationNo = _EditedObject.TableReservationNo
                Dim Edited As ZENTAVIO.TableReservation = SQL.SelectObject(Of ZENTAVIO.TableReservation)(DbColumns.TableReservationNo, _EditedObject.TableReservationNo, "")
                ' If the row no longer exists, the user may save it as new: _state becomes Add so
                ' that the creation fields are set, and Obj keeps the old number. _EditedObject
                ' stays non-null, so the delete-then-save branch below still runs.
                If Edited Is Nothing Then
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        _state = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = Edited
                    Obj = Edited
                End If
            End If

            If _state = StatusForm.Add Then
                Obj.CreatedBy = SQL.LoginUser.UserName
                Obj.CreatedOn = Now()
            End If
            ' A customer is optional; with no selection CustomerNo is stored as Nothing, while the
            ' alias text is still required.
            If CustomerMemberMultiColumnComboBox.SelectedIndex <> -1 Then
                Obj.CustomerNo = CType(CustomerMemberMultiColumnComboBox.SelectedValue, String)
            Else
                Obj.CustomerNo = Nothing
            End If
            Obj.CustomerName = AliasMultiTypeTextBox.Text
            Obj.CustomerContact = KontakMultiTypeTextBox.Text
            ' The table check above guarantees a selection here.
            Obj.TableNo = CInt(TableNoMultiColumnComboBox.SelectedValue)
            Obj.StartedOn = StartDateTimePicker.Value
            If FinishedDateTimePicker.Checked Then
                Obj.FinishedOn = FinishedDateTimePicker.Value
            Else
                Obj.FinishedOn = Nothing
            End If
            Obj.Description = DescriptionTextBox.Text
            Obj.UpdateBy = SQL.LoginUser.UserName
            Obj.UpdateOn = Now()
            Dim Result As Boolean = False
            Dim AllObj As New List(Of ZENTAVIO.TableReservation)
            ' With no edited object the reservation is saved with the last argument True.
            ' Otherwise the old row is deleted first, and SaveTableReservation runs with False
            ' only if that delete succeeds; if the delete fails, Result stays False and the
            ' failure message appears.
            If _EditedObject Is Nothing Then
                Result = SQL.SaveTableReservation(Obj, Nothing, True)
            Else
                Dim xml As XElement = Nothing
                AllObj.Add(_EditedObject)
                If SQL.DeleteTableReservationWithSP(AllObj, xml, False) Then
                    Result = SQL.SaveTableReservation(Obj, xml, False)
                End If
            End If


            If Result Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                ' Closing with OK lets the FormClosing handler refresh reservations.
                _EditedObject = Nothing
                Me.Close()
            Else
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        save()
    End Sub

    ''' <summary>
    ''' None and Edit both receive the edit title.
    ''' </summary>
    Private Sub TableReservationForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Reservasi Meja [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Reservasi Meja [View]"
        Else
            Me.Text = "Reservasi Meja [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Selecting a customer copies the combo's display text into the alias box; clearing the
    ''' selection, for example via ClearButton, empties the box.
    ''' </summary>
    Private Sub CustomerMemberMultiColumnComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles CustomerMemberMultiColumnComboBox.SelectedValueChanged
        If CustomerMemberMultiColumnComboBox.SelectedIndex <> -1 Then
            AliasMultiTypeTextBox.Text = CustomerMemberMultiColumnComboBox.Text
        Else
            AliasMultiTypeTextBox.Clear()
        End If
    End Sub

    Private Sub ClearButton_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
        CustomerMemberMultiColumnComboBox.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Requires a selected customer, whose number filters the detail browser through whereno. On
    ''' OK, the alias becomes the detail's FirstName and LastName joined by a space, so "A" and "B"
    ''' give "A B".
    ''' </summary>
    Private Sub BrowseCustomerDetailButton_Click(sender As Object, e As EventArgs) Handles BrowseCustomerDetailButton.Click
        If CustomerMemberMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowChoiceCustomerWarning()
            Exit Sub
        End If
        Dim M As New BrowseForm
        M.BrowseType = BrowseForm.BrowseTypes.CustomerDetail
        M.whereno = CStr(CustomerMemberMultiColumnComboBox.SelectedValue)
        If M.ShowDialog() = Windows.Forms.DialogResult.OK Then
            AliasMultiTypeTextBox.Text = CType(M.SelectedObject, ZENTAVIO.CustomerDetail).FirstName & " " & CType(M.SelectedObject, ZENTAVIO.CustomerDetail).LastName
        End If
        M.Dispose()
    End Sub
End Class
