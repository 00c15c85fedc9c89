' Edits a single salesman record in three modes plus an idle state, set through Status before the
' form loads: Add generates a new ID, Edit reloads the record by SalesmanNo, and View fills the
' fields from the old object kept in a UserLog with saving turned off. The Load handler reads the
' mode and the EditedObject or EditedUserLog a caller supplied, and fills the controls through
' LoadData or LoadLogData. Save checks the fields and builds a new Salesman from them, optionally
' with a login User. It then inserts the salesman, or replaces the stored one by deleting it and
' saving again. Typing or leaving the ID box looks the ID up, and a match switches the form into
' Edit on that record.
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraEditors
Imports IxroRel
Imports IxroRel.Control

Public Class SalesmanForm
    Private _EditedObject As Salesman
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Starts at None, so the first Status assignment to Add, Edit or View raises StatusFormChanged
    ''' and sets the caption.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only by "save and continue", so FormClosing still refreshes the salesman list if the
    ''' user later closes with Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject() As Salesman
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Salesman)
            _EditedObject = value
        End Set
    End Property

    Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.backcolor = MainForm.ThemeColor
        CloseButton.backcolor = MainForm.ThemeColor
        BrowseTeamButton.backcolor = MainForm.ThemeColor
        FormulaEditorButton.backcolor = MainForm.ThemeColor
        ORFormulaEditorButton.backcolor = MainForm.ThemeColor
        ' The setting is read as a percentage, so a value of 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Sub SetCurrencyFormat()
    End Sub

#Region "Initialization (Status)"

    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    ''' <summary>
    ''' Setting the property raises StatusFormChanged before the field changes, and only when the
    ''' value really differs. Code that writes _State directly skips the caption update.
    ''' </summary>
    Public Property Status As StatusForm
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


    ''' <summary>
    ''' Disposes on close so each opening needs a new instance of the form.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Resets the form for the next new salesman after "save and continue". The ID box gets focus
    ''' and a freshly generated ID. Leaving the box later runs FindData, which finds no match for a
    ''' new ID, so the form stays in Add.
    ''' </summary>
    Private Sub ClearField()

        FormulaMultiTypeTextBox.Text = ""
        AddressMultiTypeTextBox.Text = ""
        IsSuspendCheckBox.Checked = False
        CheckBox1.Checked = False
        PhoneMultiTypeTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        FaxMultiTypeTextBox.Text = ""
        DescriptionMultiTypeTextBox.Text = ""
        BirthDateTimePicker.Checked = False
        PhoneMultiTypeTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        FaxMultiTypeTextBox.Text = ""
        SalesmanNameMultiTypeTextBox.Text = ""
        TeamMultiColumnComboBox.SelectedIndex = -1
        DescriptionMultiTypeTextBox.Text = ""
        ParentMultiColumnComboBox.SelectedIndex = -1


        ORFormulaCheckBox.Checked = False
        ORFormulaMultiTypeTextBox.Text = ""

        UsernameMultiTypeTextBox.Text = ""
        PasswordMultiTypeTextBox.Text = ""
        ConfirmationMultiTypeTextBox.Text = ""

        SalesmanIDMultiTypeTextBox.Focus()
        SalesmanIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Salesman, DbColumns.SalesmanID, PrimaryColumns.StrNoSalesman)
    End Sub
    Private Sub SalesmanForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A refresh is needed when this dialog saved and closed with OK, or when at least one
        ' record was saved through "save and continue".
        If Me.DialogResult = DialogResult.OK OrElse _HasSaved Then
            RefreshSalesman()
        End If
    End Sub

    ''' <summary>
    ''' Fills the controls from a stored salesman for Edit. Save and Save-and-next are enabled only
    ''' when the login may update salesmen.
    ''' </summary>
    Private Sub LoadData(ByVal obj As Salesman)
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Salesman, Query.ObjectTypes.Salesman)
        NextButton.Enabled = SaveButton.Enabled
        AddressMultiTypeTextBox.Text = obj.Address
        IsSuspendCheckBox.Checked = obj.IsSuspended
        SalesmanNameMultiTypeTextBox.Text = obj.SalesmanName
        SalesmanIDMultiTypeTextBox.Text = obj.SalesmanID
        If _EditedObject.BirthDate.HasValue Then
            BirthDateTimePicker.Checked = True
            BirthDateTimePicker.Value = obj.BirthDate.Value
        Else
            BirthDateTimePicker.Checked = False
        End If
        ' The team and parent combos are set only when the record has a value, so a previous
        ' selection stays when the value is empty.
        If obj.SalesTeamNo.HasValue Then TeamMultiColumnComboBox.SelectedValue = obj.SalesTeamNo

        CheckBox1.Checked = obj.UseDefaultFormula

        ' UseDefaultFormula hides the custom formula. The text box is emptied, and CheckBox1's
        ' handler disables it.
        If obj.UseDefaultFormula Then
            FormulaMultiTypeTextBox.Text = ""
        Else
            FormulaMultiTypeTextBox.Text = obj.CommissionFormula
        End If

        PhoneMultiTypeTextBox.Text = obj.Phone
        HPMultiTypeTextBox.Text = obj.HP
        FaxMultiTypeTextBox.Text = obj.Fax
        If obj.SalesmanParentNo IsNot Nothing Then ParentMultiColumnComboBox.SelectedValue = obj.SalesmanParentNo

        ' The OR check box shows the opposite of UseORFormula: checked means no OR formula. For
        ' example, a stored UseORFormula of True leaves the box unchecked and the OR text
        ' editable.
        If obj.UseORFormula Then
            ORFormulaCheckBox.Checked = False
        Else
            ORFormulaCheckBox.Checked = True
        End If
        ORFormulaMultiTypeTextBox.Text = obj.ORFormula

        DescriptionMultiTypeTextBox.Text = obj.Description
        ' A salesman who already has a linked User loses the login tab, so this form can't attach
        ' a second account.
        If UserXtraTabPage.PageVisible Then
            Dim ListUser = SQL.SelectTable(Of User)(DbColumns.UserRefNo, obj.SalesmanNo, "")
            If ListUser.Count > 0 Then
                UserXtraTabPage.PageVisible = False
                UserXtraTabPage.PageEnabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the state saved in a user log. The list comes from deserialised XML, and only its
    ''' first Salesman is used. Nothing, an empty list or a list with no Salesman leaves the fields
    ''' as they were.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim obj = Allobj.OfType(Of Salesman).FirstOrDefault
            If obj Is Nothing Then
                Exit Sub
            End If

            AddressMultiTypeTextBox.Text = obj.Address
            IsSuspendCheckBox.Checked = obj.IsSuspended
            SalesmanNameMultiTypeTextBox.Text = obj.SalesmanName
            SalesmanIDMultiTypeTextBox.Text = obj.SalesmanID
            If obj.BirthDate.HasValue Then
                BirthDateTimePicker.Checked = True
                BirthDateTimePicker.Value = obj.BirthDate.Value
            Else
                BirthDateTimePicker.Checked = False
            End If
            If obj.SalesTeamNo.HasValue Then TeamMultiColumnComboBox.SelectedValue = obj.SalesTeamNo

            CheckBox1.Checked = obj.UseDefaultFormula

            If obj.UseDefaultFormula Then
                FormulaMultiTypeTextBox.Text = ""
            Else
                FormulaMultiTypeTextBox.Text = obj.CommissionFormula
            End If

            PhoneMultiTypeTextBox.Text = obj.Phone
            HPMultiTypeTextBox.Text = obj.HP
            FaxMultiTypeTextBox.Text = obj.Fax
            If obj.SalesmanParentNo IsNot Nothing Then ParentMultiColumnComboBox.SelectedValue = obj.SalesmanParentNo

            If obj.UseORFormula Then
                ORFormulaCheckBox.Checked = False
            Else
                ORFormulaCheckBox.Checked = True
            End If
            ORFormulaMultiTypeTextBox.Text = obj.ORFormula

            DescriptionMultiTypeTextBox.Text = obj.Description
            If UserXtraTabPage.PageVisible Then
                ' Counts the linked users directly, rather than loading them as LoadData does, and
                ' hides the tab for the same reason.
                Dim ListUser = SQL.SelectRecord("Count", DbTable.Users, DbColumns.UserName, DbColumns.UserRefNo, obj.SalesmanNo)
                If ListUser > 0 Then
                    UserXtraTabPage.PageVisible = False
                    UserXtraTabPage.PageEnabled = False
                End If
            End If
        End If
    End Sub

    Private Sub SalesmanForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' IsInitializing keeps the status indicator untouched while the application is still
        ' starting.
        If Not IsInitializing Then SetStatusLoading()

        SetFormIcon(Me)
        SetbuttonBackColor()
        Binding.BindSalesTeamToComboBox(TeamMultiColumnComboBox)
        SetCurrencyFormat()

        ' The login tab appears only when the User module applies to salesmen. LoadData and
        ' LoadLogData can hide it again.
        UserXtraTabPage.PageVisible = SQL.HasOtherModule(CInt(Query.OtherModuleItemTypes.User), Query.ObjectTypes.Salesman)

        PhoneMultiTypeTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        FaxMultiTypeTextBox.Text = ""
        DescriptionMultiTypeTextBox.Text = ""
        CheckBox1.Checked = False

        FormulaMultiTypeTextBox.Clear()

        ' Passing Nothing binds the parent list without excluding any salesman.
        Binding.BindSalesmanToComboBox(ParentMultiColumnComboBox, Nothing)


        ' Edit needs EditedObject with at least SalesmanNo set before Load. The record is reloaded
        ' so the form shows the current database values. If it no longer exists, the fields stay
        ' cleared.
        If _State = StatusForm.Edit Then
            Dim obj = SQL.SelectObject(Of Salesman)(DbColumns.SalesmanNo, _EditedObject.SalesmanNo, "")
            If obj IsNot Nothing Then

                _EditedObject = obj
                LoadData(obj)
            End If
        ElseIf _State = StatusForm.View Then

            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim oldData As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(oldData)
                End If
                ' View never saves, so no edited object is kept, and both save buttons are
                ' disabled below.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        ElseIf _State = StatusForm.Add Then
            SalesmanIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Salesman, DbColumns.SalesmanID, PrimaryColumns.StrNoSalesman)
        Else
        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        ' Edit and None both end up with the "[Ubah]" caption.
        If e = StatusForm.Add Then
            Me.Text = "Salesman [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Salesman [View]"
        Else
            Me.Text = "Salesman [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' IsNext selects "save and continue": on success the user may keep the form open in Add and
    ''' clear it for another salesman. View and None save nothing. Validation stops at the first
    ''' failure, in this order: ID, name, login pair, ID clash, password confirmation, username
    ''' clash, salesman role setting.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)

        If _State <> StatusForm.View And _State <> StatusForm.None Then
            If SalesmanIDMultiTypeTextBox.Text.Trim = "" Then
                ShowSalesmanIDWarning()
                SalesmanIDMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If SalesmanNameMultiTypeTextBox.Text.Trim = "" Then
                ShowSalesmanNameWarning()
                SalesmanNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            ' A login is optional, but once either the username or the password is typed, both are
            ' required.
            If UsernameMultiTypeTextBox.Text.Trim <> "" Or PasswordMultiTypeTextBox.Text.Trim <> "" Then
                If UsernameMultiTypeTextBox.Text.Trim = "" Then
                    ShowUserNameWarning()
                    Exit Sub
                End If
                If PasswordMultiTypeTextBox.Text.Trim = "" Then
                    ShowPasswordWarning()
                    Exit Sub
                End If

            End If

            Dim obj As New Salesman

            If _State = StatusForm.Add Then
                ' A duplicate ID in Add can be replaced by a newly generated one if the user
                ' agrees. Otherwise focus returns to the ID box for a manual change.
                If SQL.CheckCode(DbTable.Salesman, DbColumns.SalesmanID, SalesmanIDMultiTypeTextBox.Text) Then
                    If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                        SalesmanIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Salesman, DbColumns.SalesmanID, PrimaryColumns.StrNoSalesman)
                    Else
                        SalesmanIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If

                End If
                obj.SalesmanNo = SQL.GenerateNo(DbTable.Salesman, DbColumns.SalesmanNo, PrimaryColumns.StrNoSalesman, 10)
            ElseIf _State = StatusForm.Edit Then
                ' Reloads the stored row so the creation fields, TotalChild and LevelNo copied
                ' below are current. If the row is gone and the user agrees, Status switches to
                ' Add, and the later Add branches set the creator and number the record as new.
                Dim tmp = SQL.SelectObject(Of Salesman)(DbColumns.SalesmanNo, _EditedObject.SalesmanNo, "")
                If tmp IsNot Nothing Then
                    _EditedObject = tmp
                Else
                    If ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If
                obj.SalesmanNo = _EditedObject.SalesmanNo
                obj.CreatedBy = _EditedObject.CreatedBy
                obj.CreatedOn = _EditedObject.CreatedOn
                obj.TotalChild = _EditedObject.TotalChild
                obj.LevelNo = _EditedObject.LevelNo
                ' Compares without case, so changing only the letter case of the ID skips the
                ' duplicate check.
                If Not _EditedObject.SalesmanID.ToUpper = SalesmanIDMultiTypeTextBox.Text.ToUpper Then 'Kalau ganti ID
                    If SQL.CheckCode(DbTable.Salesman, DbColumns.SalesmanID, SalesmanIDMultiTypeTextBox.Text) Then
                        ShowIDHasBeenUsed()
                        SalesmanIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If

            If _State = StatusForm.Add Then
                obj.CreatedBy = SQL.LoginUser.UserName
                obj.CreatedOn = Now()
            End If
            obj.SalesmanID = SalesmanIDMultiTypeTextBox.Text
            obj.SalesmanName = SalesmanNameMultiTypeTextBox.Text
            obj.UpdateBy = SQL.LoginUser.UserName
            obj.UpdateOn = Now
            If CheckBox1.Checked Then
                obj.CommissionFormula = ""
                obj.UseFormula = False
            Else
                obj.UseFormula = True
                obj.CommissionFormula = FormulaMultiTypeTextBox.Text
            End If
            obj.UseDefaultFormula = CheckBox1.Checked
            obj.Address = AddressMultiTypeTextBox.Text
            obj.Phone = PhoneMultiTypeTextBox.Text
            obj.HP = HPMultiTypeTextBox.Text
            obj.Fax = FaxMultiTypeTextBox.Text
            ' Assigns the comparison result, which equals the check box state.
            obj.IsSuspended = IsSuspendCheckBox.Checked = True
            obj.Commission = ""

            ' An empty combo stores no team or parent rather than a default value.
            If TeamMultiColumnComboBox.SelectedValue IsNot Nothing Then
                obj.SalesTeamNo = TeamMultiColumnComboBox.SelectedValue
            Else
                obj.SalesTeamNo = New Integer?
            End If

            If BirthDateTimePicker.Checked Then
                obj.BirthDate = BirthDateTimePicker.Value
            Else
                obj.BirthDate = New DateTime?
            End If

            obj.Description = DescriptionMultiTypeTextBox.Text
            If ParentMultiColumnComboBox.SelectedValue IsNot Nothing Then
                obj.SalesmanParentNo = CType(ParentMultiColumnComboBox.SelectedValue, String)
            Else
                obj.SalesmanParentNo = Nothing
            End If


            ' Same inverted meaning as in LoadData: a checked OR box saves UseORFormula as False
            ' with an empty formula.
            If ORFormulaCheckBox.Checked Then
                obj.UseORFormula = False
                obj.ORFormula = ""
            Else
                obj.UseORFormula = True
                obj.ORFormula = ORFormulaMultiTypeTextBox.Text
            End If
            Dim objUser As User = Nothing
            ' Create Salesman User
            If UsernameMultiTypeTextBox.Text.Trim <> "" And PasswordMultiTypeTextBox.Text.Trim <> "" Then
                objUser = New User

                If Not PasswordMultiTypeTextBox.Text = ConfirmationMultiTypeTextBox.Text Then
                    ShowPasswordDifferentWarning()
                    Exit Sub
                End If
                Dim tmp As User = Nothing

                ' The username is upper-cased before lookup so that names differing only in case
                ' count as taken.
                Dim listUserName = SQL.SelectTable(Of User)(DbColumns.UserName.ToUpper, UsernameMultiTypeTextBox.Text.ToUpper, "")
                If listUserName IsNot Nothing AndAlso listUserName.Count > 0 Then
                    tmp = listUserName.Item(0)
                End If

                If tmp IsNot Nothing Then
                    ShowUserNameHasBeenUsed()
                    Exit Sub
                End If
                Dim ListUser = SQL.SelectTable(Of User)(DbColumns.UserRefNo, obj.SalesmanNo, "")
                If ListUser IsNot Nothing AndAlso ListUser.Count > 0 Then
                    ShowAlreadyHasUser(obj.SalesmanName)
                End If

                objUser.UserName = UsernameMultiTypeTextBox.Text
                ' The password is stored only in encrypted form, using the TripleDES helper.
                objUser.Password = Cryptography.TripleDES.Encrypt(PasswordMultiTypeTextBox.Text)
                objUser.LoginTypeNo = EnumLoginTypeNo.Password

                objUser.UserSourceNo = EnumUserSourceNo.Salesman
                objUser.UserRefNo = obj.SalesmanNo
                objUser.IsSuspended = False
                'List Setting for Salesman
                Dim MySetting = SQL.SelectObject(Of Setting)(DbColumns.SettingNo, Query.EnumSettings.RoleSalesman, "")
                If MySetting Is Nothing Then
                    ShowSettingNotFound("Salesman")
                    Exit Sub
                End If
                Dim objRole = SQL.SelectObject(Of Role)(DbColumns.RoleNo, MySetting.SettingValue, "")
                If objRole Is Nothing Then
                    ShowRoleNotFound("")
                    Exit Sub
                End If

                objUser.RoleNo = objRole.RoleNo
            End If

            Dim IsSaveSuccess = False
            Dim Allobj As New List(Of Salesman)
            ' New salesmen are inserted directly. An edit deletes the existing row first and saves
            ' only if that delete succeeded. oldData passes from the delete call to the save call.
            If _State = StatusForm.Add Then
                obj.SalesmanNo = SQL.GenerateNo(DbTable.Salesman, DbColumns.SalesmanNo, PrimaryColumns.StrNoSalesman, 10)
                IsSaveSuccess = SQL.SaveSalesman(obj, objUser, Nothing, True)
            Else
                Dim oldData As XElement = Nothing
                Allobj.Add(_EditedObject)
                Dim IsDeleteSuccess = SQL.DeleteSalesmanWithSP(Allobj, oldData, False)
                If IsDeleteSuccess Then
                    IsSaveSuccess = SQL.SaveSalesman(obj, objUser, oldData, False)
                End If
            End If


            If IsSaveSuccess Then
                If IsNext Then
                    ' Choosing to continue keeps the dialog open in Add with cleared fields and no
                    ' edited object. Any other answer closes with OK, as a plain save does.
                    If MsgBoxResult.Yes = ShowSaveAndContinue() Then
                        _HasSaved = True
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
    ''' Runs when Enter is pressed or the ID box loses focus. In Edit, an unchanged ID (trimmed, any
    ''' case) is ignored so unsaved edits aren't overwritten. Any other ID that matches a stored
    ''' salesman switches the form to Edit on that record, even from Add.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.View Then Exit Sub
        If _State = StatusForm.Edit Then
            If _EditedObject.SalesmanID.ToUpper.Trim = SalesmanIDMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If

        End If
        Dim obj = SQL.SelectObject(Of Salesman)(DbColumns.SalesmanID, SalesmanIDMultiTypeTextBox.Text, "")
        If obj IsNot Nothing Then

            Status = StatusForm.Edit
            _EditedObject = obj
            LoadData(obj)
        End If
    End Sub
    Private Sub SalesmanIDMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles SalesmanIDMultiTypeTextBox.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            FindData()
        End If
    End Sub

    Private Sub SalesmanIDMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles SalesmanIDMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub SalesmanIDMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles SalesmanIDMultiTypeTextBox.TextChanged
    End Sub
    Private Sub BrowseTeamButton_Click(sender As Object, e As EventArgs) Handles BrowseTeamButton.Click
        Dim Form As New BrowseForm
        Form.BrowseType = BrowseForm.BrowseTypes.SalesTeam
        If Form.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The chosen team is added to the combo's list first, so the selection below finds it
            ' even if it wasn't bound before.
            Binding.RebindingSalesTeamComboBox(CType(Form.SelectedObject, SalesTeam), TeamMultiColumnComboBox)
            TeamMultiColumnComboBox.SelectedValue = CType(Form.SelectedObject, SalesTeam).SalesTeamNo
        End If
        ' Forms shown with ShowDialog aren't disposed on close, so each dialog is disposed here.
        Form.Dispose()
    End Sub

    Private Sub FormulaEditorButton_Click(sender As Object, e As EventArgs) Handles FormulaEditorButton.Click
        Dim Form As New FormulaEditorForm
        ' The current formula text goes into the editor. Only OK writes back the trimmed result,
        ' and Cancel keeps the old text.
        Form.FormulaType = FormulaEditorForm.FormulaTypes.Saleman
        Form.RichTextBox1.Text = FormulaMultiTypeTextBox.Text
        If Form.ShowDialog = DialogResult.OK Then
            FormulaMultiTypeTextBox.Text = Form.RichTextBox1.Text.Trim
        End If
        Form.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' A checked CheckBox1 means the default formula is used, so custom formula entry is turned
    ''' off.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        FormulaMultiTypeTextBox.Enabled = Not CheckBox1.Checked
        FormulaEditorButton.Enabled = Not CheckBox1.Checked
    End Sub

    Private Sub ORFormulaEditorButton_Click(sender As Object, e As EventArgs) Handles ORFormulaEditorButton.Click
        Dim Form As New FormulaEditorForm
        Form.FormulaType = FormulaEditorForm.FormulaTypes.SalesmanOR
        Form.RichTextBox1.Text = ORFormulaMultiTypeTextBox.Text
        If Form.ShowDialog = DialogResult.OK Then
            ORFormulaMultiTypeTextBox.Text = Form.RichTextBox1.Text.Trim
        End If
        Form.Dispose()
    End Sub

    ''' <summary>
    ''' A checked OR box disables OR formula entry, matching Save, which then stores no OR formula.
    ''' </summary>
    Private Sub ORFormulaCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ORFormulaCheckBox.CheckedChanged
        If ORFormulaCheckBox.Checked Then
            ORFormulaMultiTypeTextBox.Enabled = False
            ORFormulaEditorButton.Enabled = False
        Else
            ORFormulaMultiTypeTextBox.Enabled = True
            ORFormulaEditorButton.Enabled = True
        End If
    End Sub
End Class
