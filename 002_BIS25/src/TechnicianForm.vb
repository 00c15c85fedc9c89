' Provides the dialog for adding, editing or viewing one technician record. The Status value
' decides what happens when the form loads. Edit re-reads the record by TechnicianNo, Add
' generates a new ID, and View shows a logged snapshot from EditedUserLog with saving disabled.
' Callers therefore set Status, EditedObject or EditedUserLog before showing the form. Entering an
' existing ID switches the form to editing that record. Save validates the fields and builds a
' Technician from them; an edit deletes the stored row and then saves the rebuilt one. Closing
' after any save refreshes the technician list.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.Control
Public Class TechnicianForm
    ''' <summary>
    ''' Used only in View state, where the log's OldObject is deserialized and shown.
    ''' </summary>
    Private _EditedUserLog As UserLog
    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    ''' <summary>
    ''' In Edit state this holds the record as last read from the database. Save and FindData
    ''' compare the ID box against its TechnicianID, and Save deletes it before saving the edited
    ''' copy.
    ''' </summary>
    Private _EditedObject As Technician
    ''' <summary>
    ''' Set by save-and-continue, so a later close with Cancel still refreshes the technician list.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Property EditedObject As Technician
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Technician)
            _EditedObject = value
        End Set
    End Property

    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseTeamButton.BackColor = MainForm.ThemeColor
        AddTypeButton.BackColor = MainForm.ThemeColor
        ' Transparancy is treated as a percentage; for example, 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
    Public Sub SetCurrencyFormat()

    End Sub
#Region "Status Change Status"
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Raised only when the value actually changes, and before _State is updated; the handler reads
    ''' the new value from e.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Private _State As StatusForm = StatusForm.None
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
    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself once closed, so a caller cannot show the same instance again.
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Prepares the form for another new entry after save-and-continue. It rebinds the type list
    ''' and fills the ID box with a freshly generated ID.
    ''' </summary>
    Private Sub ClearField()
        PhoneMultiTypeTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        FaxMultiTypeTextBox.Text = ""
        DescriptionMultiTypeTextBox.Text = ""
        BirthDateTimePicker.Checked = False

        PhoneMultiTypeTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        FaxMultiTypeTextBox.Text = ""
        TechnicianNameMultiTypeTextBox.Text = ""
        TechnicianTypeMultiColumnComboBox.SelectedItem = -1
        Binding.BindTechnicianTypeToComboBox(TechnicianTypeMultiColumnComboBox)

        IsSuspendCheckBox.Checked = False
        AddressMultiTypeTextBox.Text = ""

        DescriptionMultiTypeTextBox.Text = ""

        TechnicianIDMultiTypeTextBox.Focus()
        TechnicianIDMultiTypeTextBox.Text = GlobalModule.SQL.GenerateID(DbTable.Technician, DbColumns.TechnicianID, PrimaryColumns.StrTechnician)
        EmailMultiTypeTextBox.Text = ""
    End Sub
    ''' <summary>
    ''' The technician list is refreshed after a save that closed with OK, or when records were
    ''' saved through save-and-continue before closing with Tutup (which sets Cancel).
    ''' </summary>
    Private Sub SalesmanForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshTechnician()
        End If
    End Sub
    Private Sub LoadData(ByVal obj As Technician)
        ' Both save buttons follow the user's update permission for the Technician module.
        SaveButton.Enabled = GlobalModule.SQL.CanUpdate(ModuleItemTypes.Technician, Query.ObjectTypes.DefaultSystem)
        NextButton.Enabled = SaveButton.Enabled

        AddressMultiTypeTextBox.Text = obj.Address
        IsSuspendCheckBox.Checked = obj.IsSuspended
        TechnicianNameMultiTypeTextBox.Text = obj.TechnicianName
        TechnicianIDMultiTypeTextBox.Text = obj.TechnicianID

        If _EditedObject.BirthDate IsNot Nothing Then
            BirthDateTimePicker.Checked = True
            BirthDateTimePicker.Value = obj.BirthDate
        Else
            BirthDateTimePicker.Checked = False
        End If
        ' When the record has no type, the combo keeps its current selection.
        If obj.TechnicianTypeNo IsNot Nothing Then
            TechnicianTypeMultiColumnComboBox.SelectedValue = obj.TechnicianTypeNo
        End If
        ' A Nothing email leaves the box unchanged rather than clearing it.
        If Not obj.Email Is Nothing Then EmailMultiTypeTextBox.Text = obj.Email

        PhoneMultiTypeTextBox.Text = obj.Phone
        HPMultiTypeTextBox.Text = obj.HP
        FaxMultiTypeTextBox.Text = obj.Fax
        DescriptionMultiTypeTextBox.Text = obj.Description
    End Sub
    ''' <summary>
    ''' Uses the same field mapping as LoadData, but for a deserialized log snapshot and without
    ''' touching button permissions. It takes the first Technician in the list and returns quietly
    ''' on Nothing, an empty list, or a list with no Technician.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If IsNothing(Allobj) OrElse Allobj.Count <= 0 Then Exit Sub
        Dim Obj = Allobj.OfType(Of Technician).FirstOrDefault
        If IsNothing(Obj) Then Exit Sub
        AddressMultiTypeTextBox.Text = Obj.Address
        IsSuspendCheckBox.Checked = Obj.IsSuspended
        TechnicianNameMultiTypeTextBox.Text = Obj.TechnicianName
        TechnicianIDMultiTypeTextBox.Text = Obj.TechnicianID

        If Obj.BirthDate IsNot Nothing Then
            BirthDateTimePicker.Checked = True
            BirthDateTimePicker.Value = Obj.BirthDate
        Else
            BirthDateTimePicker.Checked = False
        End If
        If Obj.TechnicianTypeNo IsNot Nothing Then
            TechnicianTypeMultiColumnComboBox.SelectedValue = Obj.TechnicianTypeNo
        End If
        If Not Obj.Email Is Nothing Then EmailMultiTypeTextBox.Text = Obj.Email

        PhoneMultiTypeTextBox.Text = Obj.Phone
        HPMultiTypeTextBox.Text = Obj.HP
        FaxMultiTypeTextBox.Text = Obj.Fax
        DescriptionMultiTypeTextBox.Text = Obj.Description
    End Sub
    Private Sub TechnicianForm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub

    Private Sub SalesmanForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' While IsInitializing is true, the global loading/ready status is left alone.
        If Not IsInitializing Then GlobalModule.SetStatusLoading()
        GlobalModule.SetFormIcon(Me)

        SetbuttonBackColor()

        ' The type list is bound before any record is loaded, so SelectedValue can match an
        ' existing item.
        Binding.BindTechnicianTypeToComboBox(TechnicianTypeMultiColumnComboBox)

        PhoneMultiTypeTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        FaxMultiTypeTextBox.Text = ""
        DescriptionMultiTypeTextBox.Text = ""
        ' Edit reloads by TechnicianNo so the form shows the stored values. If the row is gone,
        ' the fields stay blank and _EditedObject keeps the caller's object.
        If _State = StatusForm.Edit Then
            Dim Obj = GlobalModule.SQL.SelectObject(Of Technician)(DbColumns.TechnicianNo, _EditedObject.TechnicianNo, "")
            If Not Obj Is Nothing Then
                _EditedObject = Obj
                LoadData(Obj)
            End If
        ElseIf _State = StatusForm.Add Then
            TechnicianIDMultiTypeTextBox.Text = GlobalModule.SQL.GenerateID(DbTable.Technician, DbColumns.TechnicianID, PrimaryColumns.StrTechnician)
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing AndAlso Not _EditedUserLog.OldObject Is Nothing Then
                Dim _EditedLogObject = GlobalModule.SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, GlobalModule.ListType)
                LoadLogData(_EditedLogObject)
            End If
            ' Saving is disabled in View even when no log data could be loaded.
            SaveButton.Enabled = False
            NextButton.Enabled = False
        End If

        If Not IsInitializing Then GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Edit and None both fall through to the "Ubah" caption.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As TechnicianForm.StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Teknisi [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Teknisi [View]"
        Else
            Me.Text = "Teknisi [Ubah]"
        End If
    End Sub
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Cancel still triggers a list refresh on closing if save-and-continue stored anything.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Does nothing in View or None state. IsNext chooses between closing after the save and
    ''' offering to continue with a new entry.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)
        If Not (_State = StatusForm.View OrElse _State = StatusForm.None) Then
            If TechnicianIDMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowTechnicianIDWarning()
                TechnicianIDMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If TechnicianNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowTechnicianNameWarning()
                TechnicianNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim Obj As New Technician
            If _State = StatusForm.Add Then
                ' CheckCode returning True means the ID is taken. Yes replaces it with a generated
                ' ID and continues; No returns the user to the ID box.
                If GlobalModule.SQL.CheckCode(DbTable.Technician, DbColumns.TechnicianID, TechnicianIDMultiTypeTextBox.Text) Then
                    If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                        TechnicianIDMultiTypeTextBox.Text = GlobalModule.SQL.GenerateID(DbTable.Technician, DbColumns.TechnicianID, PrimaryColumns.StrTechnician)
                    Else
                        TechnicianIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                ' TechnicianNo is the key used for reloading and deleting, and is generated
                ' separately from the visible TechnicianID.
                Obj.TechnicianNo = GlobalModule.SQL.GenerateNo(DbTable.Technician, DbColumns.TechnicianNo, PrimaryColumns.StrTechnician, 10)
            ElseIf _State = StatusForm.Edit Then
                Dim EditedObject = GlobalModule.SQL.SelectObject(Of Technician)(DbColumns.TechnicianNo, _EditedObject.TechnicianNo, "")
                If EditedObject IsNot Nothing Then
                    _EditedObject = EditedObject
                    ' The clone keeps stored values the form does not edit, such as CreatedBy and
                    ' CreatedOn. _EditedObject stays as the pre-edit record for the delete below.
                    Obj = IxroRel.Objects.Reflection.Clone(EditedObject)
                Else
                    ' If the stored record no longer exists, answering Yes switches to Add under the
                    ' same TechnicianNo, so the Created fields below are filled in.
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                        Obj.TechnicianNo = _EditedObject.TechnicianNo
                    Else
                        Exit Sub
                    End If
                End If

                ' Uniqueness is checked only when the ID really changed, compared
                ' case-insensitively. For example, changing "tk01" to "TK01" counts as unchanged
                ' and skips CheckCode.
                If Not _EditedObject.TechnicianID.ToUpper = TechnicianIDMultiTypeTextBox.Text.ToUpper Then
                    If GlobalModule.SQL.CheckCode(DbTable.Technician, DbColumns.TechnicianID, TechnicianIDMultiTypeTextBox.Text) Then
                        MessageBox.ShowIDHasBeenUsed()
                        TechnicianIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If
            If _State = StatusForm.Add Then
                Obj.CreatedBy = GlobalModule.SQL.LoginUser.UserName
                Obj.CreatedOn = GlobalModule.Now
            End If
            Obj.TechnicianID = TechnicianIDMultiTypeTextBox.Text
            Obj.TechnicianName = TechnicianNameMultiTypeTextBox.Text
            Obj.UpdateBy = GlobalModule.SQL.LoginUser.UserName
            Obj.UpdateOn = GlobalModule.Now

            Obj.Address = AddressMultiTypeTextBox.Text
            Obj.Phone = PhoneMultiTypeTextBox.Text
            Obj.HP = HPMultiTypeTextBox.Text
            Obj.Fax = FaxMultiTypeTextBox.Text
            Obj.IsSuspended = IsSuspendCheckBox.Checked
            ' With no type selected, the stored type is cleared.
            If TechnicianTypeMultiColumnComboBox.SelectedValue IsNot Nothing Then
                Obj.TechnicianTypeNo = TechnicianTypeMultiColumnComboBox.SelectedValue
            Else
                Obj.TechnicianTypeNo = Nothing
            End If

            ' An unchecked date picker stores no birth date.
            If BirthDateTimePicker.Checked Then
                Obj.BirthDate = BirthDateTimePicker.Value
            Else
                Obj.BirthDate = Nothing
            End If
            Obj.Description = DescriptionMultiTypeTextBox.Text
            ' A whitespace-only email is stored as an empty string; any other text is stored
            ' untrimmed.
            If Not EmailMultiTypeTextBox.Text.Trim = "" Then
                Obj.Email = EmailMultiTypeTextBox.Text
            Else
                Obj.Email = ""
            End If
            Dim IsSaved = False

            Dim EditedObjects As New List(Of Technician)
            ' Add saves directly. Edit removes the stored row for _EditedObject and then saves
            ' Obj, passing the same ErrMessage to both calls. IsSaved comes from the save call
            ' alone.
            If _State = StatusForm.Add Then
                IsSaved = GlobalModule.SQL.SaveTechnician(Obj, Nothing, True)
            Else
                Dim ErrMessage As XElement = Nothing
                EditedObjects.Add(_EditedObject)
                GlobalModule.SQL.DeleteTechnicianWithSP(EditedObjects, ErrMessage, False)
                IsSaved = GlobalModule.SQL.SaveTechnician(Obj, ErrMessage, False)
            End If

            If IsSaved Then
                If IsNext Then
                    If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        ' Switching to Add updates the caption through StatusFormChanged. Clearing
                        ' _EditedObject makes the next Save start a fresh record.
                        Status = StatusForm.Add

                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    ''' <summary>
    ''' Skips in View, and in Edit when the ID box still matches the record (trimmed,
    ''' case-insensitive). Otherwise a record found by the typed ID turns the form into an edit of
    ''' that record. If nothing is found, the state and fields are left as they are.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.View Then Exit Sub
        If _State = StatusForm.Edit Then
            If _EditedObject.TechnicianID.ToUpper.Trim = TechnicianIDMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        End If
        Dim Obj = GlobalModule.SQL.SelectObject(Of Technician)(DbColumns.TechnicianID, TechnicianIDMultiTypeTextBox.Text, "")
        If Not Obj Is Nothing Then
            Status = StatusForm.Edit
            _EditedObject = Obj
            LoadData(Obj)
        End If
    End Sub
    Private Sub SalesmanIDMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TechnicianIDMultiTypeTextBox.KeyPress
        ' ChrW(13) is the Enter key.
        If e.KeyChar = ChrW(13) Then
            FindData()
        End If
    End Sub

    Private Sub SalesmanIDMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TechnicianIDMultiTypeTextBox.LostFocus
        ' Leaving the ID box runs the same lookup as pressing Enter.
        FindData()
    End Sub

    Private Sub SalesmanIDMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TechnicianIDMultiTypeTextBox.TextChanged

    End Sub

    Private Sub BrowseTeamButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseTeamButton.Click
        Dim frm As New BrowseForm
        frm.BrowseType = BrowseForm.BrowseTypes.TechnicianType
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The chosen type is rebound into the combo first, so setting SelectedValue can find
            ' it.
            Binding.RebindingTechnicianTypeComboBox(DirectCast(frm.SelectedObject, TechnicianType), TechnicianTypeMultiColumnComboBox)
            TechnicianTypeMultiColumnComboBox.SelectedValue = DirectCast(frm.SelectedObject, TechnicianType).TechnicianTypeNo
        End If
        frm.Dispose()
    End Sub

    Private Sub AddTypeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddTypeButton.Click
        ' Nothing means no type was created, and the combo is left untouched.
        Dim obj = BISGlobalFunction.CreateNewTechnicianTypeDialog()
        If Not obj Is Nothing Then
            Binding.BindTechnicianTypeToComboBox(TechnicianTypeMultiColumnComboBox)
            TechnicianTypeMultiColumnComboBox.SelectedValue = obj.TechnicianTypeNo
        End If
    End Sub
End Class
