' Provides a Windows Forms editor for one collector record in Add, Edit or View mode. Callers set
' Status, EditedObject or EditedUserLog before the form loads. On load it re-reads the record from
' the database in Edit mode, proposes a new ID in Add mode, or shows a deserialized old object
' from a user log in View mode. Save validates the fields and can build a login User linked to the
' collector; an edit deletes the stored record through a stored procedure and then saves it again.
' Typing an existing ID switches the form to editing that record, and closing after any successful
' save refreshes the collector list.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Public Class CollectorForm
    ''' <summary>
    ''' The record being edited. In Edit mode the caller must set it before Load, which reads its
    ''' CollectorNo; Load and Save replace it with a freshly fetched copy.
    ''' </summary>
    Private _EditedObject As Collector
    ''' <summary>
    ''' Used only in View mode, where its OldObject holds the serialized earlier state of the
    ''' collector.
    ''' </summary>
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Defaults to None, in which Load fills nothing and Save does nothing.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only by a successful save-and-continue, so FormClosing still refreshes collectors even
    ''' if the form is later closed with Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False
    ''' <summary>
    ''' Raised by the Status setter only when the value actually changes; the form's own handler
    ''' uses it to set the caption.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Property EditedObject() As Collector
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Collector)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' Opacity is taken as a percentage, so a Transparancy of 80 gives an opacity of 0.8.
    ''' </summary>
    Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        FormulaEditorButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Sub SetCurrencyFormat()
        CommissionMultiTypeTextBox.FormatString = DecimalFormat
    End Sub

    ''' <summary>
    ''' Assigning _State directly, as Load reads it, bypasses this event; only Status assignments
    ''' update the caption.
    ''' </summary>
    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _State is stored, so a handler that reads Status still sees
            ' the old mode.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    ''' <summary>
    ''' The form disposes itself once closed, so an instance cannot be shown again after closing.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub LoadObject(ByVal obj As Collector)
        ' Button permissions are applied before the null check, so they are set even when there is
        ' nothing to load.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Collector, ObjectTypes.Localized)
        NextButton.Enabled = SaveButton.Enabled

        If obj Is Nothing Then Exit Sub
        AddressMultiTypeTextBox.Text = obj.Address
        'Active == IsSuspend = False
        IsSuspendCheckBox.Checked = obj.IsSuspended
        CollectorNameMultiTypeTextBox.Text = obj.CollectorName
        ColectorIDMultiTypeTextBox.Text = obj.CollectorID
        'Ini Harus dicek, tanggal null atau nothing
        'Apakal dari vb nothing => null di database
        If obj.BirthDate IsNot Nothing Then
            BirthDateTimePicker.Checked = True
            BirthDateTimePicker.Value = obj.BirthDate
        Else
            BirthDateTimePicker.Checked = False
        End If


        ' Whatever is written here is replaced just below, where the text box gets either an empty
        ' string or the stored formula.
        If obj.Commission = "" Then
            CommissionMultiTypeTextBox.Text = ""
        Else
            CommissionMultiTypeTextBox.Text = obj.Commission
        End If

        ' Setting this box raises CheckedChanged, which enables or disables the commission box and
        ' formula button to match.
        CheckBox1.Checked = obj.UseDefaultFormula
        If obj.UseDefaultFormula Then
            CommissionMultiTypeTextBox.Text = ""
        Else
            CommissionMultiTypeTextBox.Text = obj.CommissionFormula
        End If

        PhoneMultiTypeTextBox.Text = obj.Phone
        HPMultiTypeTextBox.Text = obj.HP
        FaxMultiTypeTextBox.Text = obj.Fax
        ' A null email leaves the text box unchanged, so text from a previously loaded record can
        ' remain.
        If obj.Email IsNot Nothing Then
            EmailMultiTypeTextBox.Text = obj.Email
        End If
        DescriptionMultiTypeTextBox.Text = obj.Description

        ' The user tab is only visible when the collector-user module is enabled; it is hidden
        ' here if a User already points at this collector through UserRefNo.
        If XtraTabPage2.PageVisible Then

            Dim ListUser = SQL.SelectTable(Of User)(DbColumns.UserRefNo, obj.CollectorNo, "")
            If ListUser.Count > 0 Then
                XtraTabPage2.PageVisible = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Shows the first Collector in a deserialized log list using the same field mapping as
    ''' LoadObject, but without touching button permissions; an empty list or one with no Collector
    ''' leaves the fields untouched.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim obj = Allobj.OfType(Of Collector).FirstOrDefault
            If obj Is Nothing Then Exit Sub

            AddressMultiTypeTextBox.Text = obj.Address
            'Active == IsSuspend = False
            IsSuspendCheckBox.Checked = obj.IsSuspended
            CollectorNameMultiTypeTextBox.Text = obj.CollectorName
            ColectorIDMultiTypeTextBox.Text = obj.CollectorID
            'Ini Harus dicek, tanggal null atau nothing
            'Apakal dari vb nothing => null di database
            If obj.BirthDate IsNot Nothing Then
                BirthDateTimePicker.Checked = True
                BirthDateTimePicker.Value = obj.BirthDate
            Else
                BirthDateTimePicker.Checked = False
            End If

            If obj.Commission = "" Then
                CommissionMultiTypeTextBox.Text = ""
            Else
                CommissionMultiTypeTextBox.Text = obj.Commission
            End If
            CheckBox1.Checked = obj.UseDefaultFormula
            If obj.UseDefaultFormula Then
                CommissionMultiTypeTextBox.Text = ""
            Else
                CommissionMultiTypeTextBox.Text = obj.CommissionFormula
            End If
            If obj.Email IsNot Nothing Then
                EmailMultiTypeTextBox.Text = obj.Email
            End If
            PhoneMultiTypeTextBox.Text = obj.Phone
            HPMultiTypeTextBox.Text = obj.HP
            FaxMultiTypeTextBox.Text = obj.Fax


            DescriptionMultiTypeTextBox.Text = obj.Description


            If XtraTabPage2.PageVisible Then
                ' Asks the database for a count of users linked to this collector instead of
                ' loading them; any count above zero hides the user tab.
                Dim dblResult = SQL.SelectRecord("Count", DbTable.Users, DbColumns.UserName, DbColumns.UserRefNo, obj.CollectorNo)
                If dblResult > 0 Then
                    XtraTabPage2.PageVisible = False
                End If

            End If
        End If

    End Sub
    Private Sub CollectorForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Refreshes when the form closes with OK or after an earlier save-and-continue, so no
        ' successful save goes unrefreshed.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshCollector()
        End If
    End Sub
    Private Sub CollectorForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Status updates are skipped while IsInitializing is set.
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' Default commission for a new record; in Edit mode the loaded values replace it.
        CommissionMultiTypeTextBox.Text = "0"


        ' Tab visibility is set before the mode branch because the loaders can only hide it
        ' further.
        XtraTabPage2.PageVisible = SQL.HasOtherModule(OtherModuleItemTypes.CollectorUser, ObjectTypes.Localized)

        ' In Edit mode the record is re-read by CollectorNo; if it no longer exists, the passed
        ' object is kept and the fields stay at their defaults.
        If _State = StatusForm.Edit Then
            Dim obj = SQL.SelectObject(Of Collector)(DbColumns.CollectorNo, _EditedObject.CollectorNo, "")
            If obj IsNot Nothing Then
                _EditedObject = obj
                LoadObject(obj)
            End If
        ElseIf _State = StatusForm.Add Then
            ColectorIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Collector, DbColumns.CollectorID, PrimaryColumns.StrCollectorNo)
        ElseIf _State = StatusForm.View Then
            ' A log without an OldObject shows empty fields, but the save buttons are still
            ' disabled.
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim obje = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(obje)
                End If


                ' Cleared so that nothing in View mode refers to a live record.
                _EditedObject = Nothing

            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        Else 'None       
        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub
    ''' <summary>
    ''' None and Edit both produce the "[Ubah]" caption; only Add and View get their own text.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Kolektor [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Kolektor [View]"
        Else
            Me.Text = "Kolektor [Ubah]"
        End If
    End Sub
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Cancel does not stop the refresh in FormClosing if a save-and-continue already
        ' succeeded.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the form for the next entry after save-and-continue. It generates a fresh ID and
    ''' re-evaluates the user tab, because the last record may have hidden it. CheckBox1 is not
    ''' reset, so the default-formula choice carries over.
    ''' </summary>
    Private Sub ClearField()
        AddressMultiTypeTextBox.Text = ""
        IsSuspendCheckBox.Checked = False
        CollectorNameMultiTypeTextBox.Text = ""
        ColectorIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Collector, DbColumns.CollectorID, PrimaryColumns.StrCollectorNo)
        BirthDateTimePicker.Checked = False
        CommissionMultiTypeTextBox.Text = "0"
        PhoneMultiTypeTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        FaxMultiTypeTextBox.Text = ""
        DescriptionMultiTypeTextBox.Text = ""

        'User
        XtraTabPage2.PageVisible = SQL.HasOtherModule(OtherModuleItemTypes.CollectorUser, ObjectTypes.Localized)
        UsernameMultiTypeTextBox.Text = ""
        PasswordMultiTypeTextBox.Text = ""
        ConfirmationMultiTypeTextBox.Text = ""

        ColectorIDMultiTypeTextBox.Focus()
        EmailMultiTypeTextBox.Text = ""
    End Sub
    Private Sub Save(ByVal IsNext As Boolean)
        ' Does nothing in View or None mode. Checks run in order: ID, name, then the
        ' username/password pair; each failure focuses or warns and stops before anything is
        ' written.
        If _State <> StatusForm.View And _State <> StatusForm.None Then
            If ColectorIDMultiTypeTextBox.Text.Trim = "" Then

                MessageBox.ShowCollectorNoWarning()
                ColectorIDMultiTypeTextBox.Focus()
                Exit Sub

            End If

            If CollectorNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowCollectorNameWarning()
                CollectorNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            ' Filling either username or password requires both. Leaving both empty skips user
            ' creation entirely.
            If UsernameMultiTypeTextBox.Text.Trim <> "" Or PasswordMultiTypeTextBox.Text.Trim <> "" Then
                If UsernameMultiTypeTextBox.Text.Trim = "" Then
                    MessageBox.ShowUserNameWarning()
                    Exit Sub
                ElseIf PasswordMultiTypeTextBox.Text.Trim = "" Then
                    MessageBox.ShowPasswordWarning()
                    Exit Sub
                End If
            End If

            Dim obj = New Collector
            If _State = StatusForm.Add Then
                ' If the typed ID is taken and the user answers Yes, a new ID is generated and the
                ' save continues with it without asking again.
                If SQL.CheckCode(DbTable.Collector, DbColumns.CollectorID, ColectorIDMultiTypeTextBox.Text) Then
                    If MessageBox.ShowIDHasBeenUsedContinuous() = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                        ColectorIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Collector, DbColumns.CollectorID, PrimaryColumns.StrCollectorNo)
                    Else
                        ColectorIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                ' CollectorNo is the internal key, separate from the user-visible CollectorID that
                ' was just checked.
                obj.CollectorNo = SQL.GenerateNo(DbTable.Collector, DbColumns.CollectorNo, PrimaryColumns.StrCollectorNo, 10)
            ElseIf _State = StatusForm.Edit Then
                obj.CollectorNo = _EditedObject.CollectorNo
                ' Re-fetching means columns the form does not show keep their database values. If
                ' the record was deleted meanwhile and the user agrees, Status becomes Add; obj
                ' keeps the old CollectorNo, gets created fields below, and is inserted as new.
                Dim TempEditedObject = SQL.SelectObject(Of Collector)(DbColumns.CollectorNo, _EditedObject.CollectorNo, "")
                If TempEditedObject IsNot Nothing Then
                    _EditedObject = TempEditedObject
                    obj = TempEditedObject
                Else

                    If MessageBox.ShowReSave = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If

                ' The comparison ignores case, so changing "c001" to "C001" skips the duplicate
                ' check.
                If _EditedObject.CollectorID.ToUpper <> ColectorIDMultiTypeTextBox.Text.ToUpper Then
                    If SQL.CheckCode(DbTable.Collector, DbColumns.CollectorID, ColectorIDMultiTypeTextBox.Text) Then
                        MessageBox.ShowIDHasBeenUsed()
                        ColectorIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If
            If _State = StatusForm.Add Then
                obj.CreatedBy = SQL.LoginUser.UserName
                obj.CreatedOn = Now()
            End If
            obj.CollectorID = ColectorIDMultiTypeTextBox.Text
            obj.CollectorName = CollectorNameMultiTypeTextBox.Text
            obj.UpdateBy = SQL.LoginUser.UserName
            obj.UpdateOn = Now()
            obj.Address = AddressMultiTypeTextBox.Text
            obj.Phone = PhoneMultiTypeTextBox.Text
            obj.HP = HPMultiTypeTextBox.Text
            obj.Fax = FaxMultiTypeTextBox.Text

            'Active == IsSuspend = false
            obj.IsSuspended = IsSuspendCheckBox.Checked
            ' A checked CheckBox1 means the default formula is used: the custom formula is cleared
            ' and UseFormula is false. Otherwise the commission text is stored as the formula.
            If CheckBox1.Checked Then
                obj.CommissionFormula = ""
                obj.UseFormula = False
            Else
                obj.UseFormula = True
                obj.CommissionFormula = CommissionMultiTypeTextBox.Text
            End If

            obj.UseDefaultFormula = CheckBox1.Checked

            If BirthDateTimePicker.Checked Then
                obj.BirthDate = BirthDateTimePicker.Value
            Else
                obj.BirthDate = Nothing
            End If
            obj.Description = DescriptionMultiTypeTextBox.Text

            Dim UsernamePassword As User = Nothing
            ' The password check uses the raw text, so "abc " and "abc" count as different.
            If UsernameMultiTypeTextBox.Text.Trim <> "" And PasswordMultiTypeTextBox.Text.Trim <> "" Then
                UsernamePassword = New User
                If PasswordMultiTypeTextBox.Text <> ConfirmationMultiTypeTextBox.Text Then
                    MessageBox.ShowPasswordDifferentWarning()
                    Exit Sub
                End If
                Dim ExistingUser As User = Nothing
                ' The username is compared in upper case, and any existing user with that name
                ' blocks the save, in Edit mode as well.
                Dim ListExistingUser = SQL.SelectTable(Of User)(DbColumns.UserName.ToUpper, UsernameMultiTypeTextBox.Text.ToUpper, "")
                If ListExistingUser IsNot Nothing AndAlso ListExistingUser.Count > 0 Then
                    ExistingUser = ListExistingUser(0)
                End If
                If ExistingUser IsNot Nothing Then
                    MessageBox.ShowUserNameHasBeenUsed()
                    Exit Sub
                End If

                ' An existing login for this collector only produces a warning; the save still
                ' goes ahead.
                Dim ListExistingCollectorUser = SQL.SelectTable(Of User)(DbColumns.UserRefNo, obj.CollectorNo, "")
                If ListExistingCollectorUser IsNot Nothing AndAlso ListExistingCollectorUser.Count > 0 Then
                    MessageBox.ShowAlreadyHasUser(obj.CollectorName)
                End If

                UsernamePassword.UserName = UsernameMultiTypeTextBox.Text
                UsernamePassword.Password = IxroRel.Cryptography.TripleDES.Encrypt(PasswordMultiTypeTextBox.Text)
                UsernamePassword.LoginTypeNo = EnumLoginTypeNo.Password
                UsernamePassword.UserSourceNo = EnumUserSourceNo.Kolektor
                UsernamePassword.UserRefNo = obj.CollectorNo
                UsernamePassword.IsSuspended = False

                ' The collector user-type setting's SettingValue is used as the RoleNo to look up;
                ' a missing setting or role stops the save.
                Dim UserTypeSetting = SQL.SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.CollectorUserType, "")
                If UserTypeSetting Is Nothing Then
                    MessageBox.ShowSettingNotFound("Kolektor")
                    Exit Sub
                End If

                Dim RoleOperator = SQL.SelectObject(Of Role)(DbColumns.RoleNo, UserTypeSetting.SettingValue, "")
                If RoleOperator Is Nothing Then
                    MessageBox.ShowRoleNotFound("")
                    Exit Sub
                End If
                UsernamePassword.RoleNo = RoleOperator.RoleNo

            End If
            If EmailMultiTypeTextBox.Text.Trim <> "" Then
                obj.Email = EmailMultiTypeTextBox.Text
            Else
                obj.Email = ""
            End If
            Dim Success As Boolean = False

            ' Despite its name, this list holds the collector passed to the delete call.
            Dim ListUsers As New List(Of Collector)
            If _State = StatusForm.Add Then
                ' Add inserts directly. Edit deletes the stored record and passes the LogElement
                ' from that call into SaveCollector; if the delete fails, Success stays False and
                ' the save-failed message is shown.
                Success = SQL.SaveCollector(obj, UsernamePassword, Nothing, True)
            Else

                Dim LogElement As XElement = Nothing
                ListUsers.Add(_EditedObject)
                Dim DeleteOK = SQL.DeleteCollectorWithSP(ListUsers, LogElement, False)

                If DeleteOK Then
                    Success = SQL.SaveCollector(obj, UsernamePassword, LogElement, False)
                End If
            End If
            If Success Then
                If IsNext Then
                    ' Answering Yes keeps the form open in Add mode with cleared fields; No or a
                    ' plain save closes it with OK.
                    If MessageBox.ShowSaveAndContinue = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                        _HasSaved = True
                        ' Status is set before ClearField so the caption changes to "[Baru]"
                        ' through the event.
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
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub
    ''' <summary>
    ''' Looks up a collector by the typed ID. It skips the lookup in Edit mode when the ID still
    ''' matches (trimmed, case-insensitive) and in View mode when a log is shown. A match switches
    ''' to Edit mode; no match leaves the form and mode unchanged.
    ''' </summary>
    Private Sub FindData()

        If _State = StatusForm.Edit Then
            If _EditedObject.CollectorID.ToUpper.Trim = ColectorIDMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If

        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                Exit Sub
            End If
        End If
        Dim obj = SQL.SelectObject(Of Collector)(DbColumns.CollectorID, ColectorIDMultiTypeTextBox.Text.Trim, "")
        If obj IsNot Nothing Then
            Status = StatusForm.Edit
            _EditedObject = obj
            ' Visibility is restored before LoadObject because the previous record may have hidden
            ' the user tab.
            XtraTabPage2.PageVisible = SQL.HasOtherModule(OtherModuleItemTypes.CollectorUser, ObjectTypes.Localized)
            LoadObject(obj)

        End If
    End Sub
    Private Sub ColectorIDMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ColectorIDMultiTypeTextBox.KeyPress
        ' Enter and LostFocus can both trigger a lookup; after the first one switches to Edit, the
        ' second exits early because the ID now matches.
        If e.KeyChar = ChrW(Keys.Enter) Then
            FindData()
        End If
    End Sub

    Private Sub ColectorIDMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles ColectorIDMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub FormulaEditorButton_Click(sender As Object, e As EventArgs) Handles FormulaEditorButton.Click
        ' The editor is seeded with the current text, and only an OK result writes the trimmed
        ' text back. It is disposed explicitly because a form shown with ShowDialog is not
        ' disposed when it closes.
        Dim FormulaEditor As New FormulaEditorForm
        FormulaEditor.FormulaType = FormulaEditorForm.FormulaTypes.Collector
        FormulaEditor.RichTextBox1.Text = CommissionMultiTypeTextBox.Text
        If FormulaEditor.ShowDialog = Windows.Forms.DialogResult.OK Then
            CommissionMultiTypeTextBox.Text = FormulaEditor.RichTextBox1.Text.Trim
        End If
        FormulaEditor.Dispose()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Using the default formula disables manual formula entry; unchecking enables it again.
        CommissionMultiTypeTextBox.Enabled = Not (CheckBox1.Checked)
        FormulaEditorButton.Enabled = Not (CheckBox1.Checked)
    End Sub
End Class
