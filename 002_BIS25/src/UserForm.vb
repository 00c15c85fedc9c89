' Creates, edits or shows one user account in a Windows Forms dialog, driven by the Status value
' that callers set together with EditedObject or EditedUserLog before the form loads. Load fills
' the lookup combo boxes from one multi-table query, then copies either the stored User (Edit) or
' a User deserialized from a log entry (View) into the controls. Save checks the fields in a fixed
' order, builds a User from the form on top of a fresh copy of the stored row, and writes it
' through SQL.SaveUser. The source combo decides which list the source-data combo holds, and the
' Status setter's event sets the window title.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class UserForm
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Applies the theme colour to the four buttons and sets form opacity from the settings
    ''' percentage, so a stored value of 80 gives an Opacity of 0.8.
    ''' </summary>
    Public Sub SetButtonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        Button1.BackColor = My.Forms.MainForm.ThemeColor

        Me.Opacity = MySettings.Transparancy / 100
    End Sub
    Public Sub ApplyRole()
    End Sub

    ''' <summary>
    ''' Holds the user being edited. In Edit mode Save replaces it with a freshly read copy before
    ''' building the update; after save-and-continue and in View mode it is set to Nothing.
    ''' </summary>
    Dim _EditedObject As User
    ''' <summary>
    ''' Fingerprint records for the user: read from the database by username in Edit, taken from the
    ''' log objects in View, and dropped by ClearField. Save requires it to be non-empty for any
    ''' login type other than password, and restamps each entry with the typed username.
    ''' </summary>
    Private _LoginFinger As List(Of UserFinger)
    ''' <summary>
    ''' Set after a successful save-and-continue, so that closing the form later still refreshes the
    ''' user list even if the final DialogResult is not OK.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Property EditedUserLog As UserLog
    Public Property EditedObject As User
        Get
            Return _EditedObject
        End Get
        Set(value As User)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' True only while Load runs. The source combo's SelectedValueChanged handler reads it and
    ''' skips rebinding the source-data list, because Load binds that list itself.
    ''' </summary>
    Dim IsFormLoad As Boolean = False

    Private Sub UserForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub
    Private Sub RefreshForm()
        RefreshUsers()
    End Sub
    Private Sub UserForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The user list is refreshed when the dialog ends with OK or when an earlier
        ' save-and-continue already wrote a record.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Load runs theme, role and icon setup, binds every lookup list, and only then copies record
    ''' values, because SelectedValue can only match items that are already bound.
    ''' </summary>
    Private Sub UserQForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then SetStatusLoading()
        SetButtonBackColor()
        ApplyRole()
        SetFormIcon(Me)
        ' Raised before any binding so that SelectedValueChanged events fired by setting the
        ' source combo below do not rebind the source-data list.
        IsFormLoad = True


        ' One query returns rows of all four types in one list, and OfType splits them per combo;
        ' the empty string is passed as the filter argument.
        Dim AllObj = SQL.SelectTable(Of LoginType, UserSource, Warehouse, Branch)("")
        BindRoleToComboBox(RoleMultiColumnComboBox, Nothing)
        BindLoginTypeToComboBox(LoginMultiColumnComboBox, AllObj.OfType(Of LoginType).ToList)
        BindUserSourceToComboBox(SourceMultiColumnComboBox, AllObj.OfType(Of UserSource).ToList)
        BindWarehouseToComboBox(WarehouseDefaultMultiColumnComboBox, AllObj.OfType(Of Warehouse).ToList)
        BindBranchToComboBox(BranchMultiColumnComboBox, AllObj.OfType(Of Branch).ToList)
        ' Login type byte 1 is the default selection for a new user; the Edit branch overwrites it
        ' from the stored record.
        LoginMultiColumnComboBox.SelectedValue = CByte(1)

        If _State = StatusForm.Edit Then
            ' Saving is allowed only with update permission on the Users menu item, and Button1
            ' (save and continue) follows the same setting.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Users, Query.ObjectTypes.Menu)
            Button1.Enabled = SaveButton.Enabled

            UsernameMultiTypeTextBox.Text = _EditedObject.UserName
            IsSuspendCheckBox.Checked = _EditedObject.IsSuspended
            LoginMultiColumnComboBox.SelectedValue = _EditedObject.LoginTypeNo
            RoleMultiColumnComboBox.SelectedValue = _EditedObject.RoleNo
            ' Apostrophes in the name are doubled to stay inside the SQL string literal, so ab'c
            ' is sent as ab''c.
            _LoginFinger = SQL.SelectTable(Of UserFinger)(DbColumns.UserName & "='" & _EditedObject.UserName.Replace("'", "''") & "'", -1, "")
            PINMultiTypeTextBox.Text = _EditedObject.Pin
            InitialMultiTypeTextBox.Text = _EditedObject.InitialCode
            ' The source-data list is bound here directly because IsFormLoad stops the change
            ' handler from doing it; this binding must happen before UserRefNo is selected further
            ' down.
            If _EditedObject.UserSourceNo IsNot Nothing Then
                SourceMultiColumnComboBox.SelectedValue = _EditedObject.UserSourceNo
                If CByte(_EditedObject.UserSourceNo) = EnumUserSourceNo.Pelanggan Then
                    BindCustomerToComboBox(SourceDataMultiColumnComboBox, "")
                ElseIf CByte(_EditedObject.UserSourceNo) = EnumUserSourceNo.Salesman Then
                    BindSalesmanToComboBox(SourceDataMultiColumnComboBox, Nothing)
                ElseIf CByte(_EditedObject.UserSourceNo) = EnumUserSourceNo.Kolektor Then
                    BindCollectorToComboBox(SourceDataMultiColumnComboBox)
                ElseIf CByte(_EditedObject.UserSourceNo) = EnumUserSourceNo.Supplier Then
                    BindSupplierToComboBox(SourceDataMultiColumnComboBox, "")
                ElseIf CByte(_EditedObject.UserSourceNo) = EnumUserSourceNo.Teknisi Then
                    BindTechnicianToComboBox(SourceDataMultiColumnComboBox)
                End If
            End If
            ' A warehouse number that is Nothing, empty or only spaces leaves the warehouse combo
            ' without a selection.
            If _EditedObject.WarehouseNo IsNot Nothing _
                AndAlso _EditedObject.WarehouseNo.Trim <> "" Then
                WarehouseDefaultMultiColumnComboBox.SelectedValue = _EditedObject.WarehouseNo
            End If
            If _EditedObject.UserRefNo IsNot Nothing Then
                SourceDataMultiColumnComboBox.SelectedValue = _EditedObject.UserRefNo
            End If
            If _EditedObject.BranchNo IsNot Nothing Then
                BranchMultiColumnComboBox.SelectedValue = _EditedObject.BranchNo
            End If
        ElseIf _State = StatusForm.View Then
            'init log form
            If EditedUserLog IsNot Nothing Then
                If EditedUserLog.OldObject IsNot Nothing Then
                    ' The log's OldObject XML is turned back into a list of objects of ListType;
                    ' LoadLogData picks the User and any UserFinger entries out of it.
                    Dim oldTypeObject = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(oldTypeObject)
                End If
                EditedObject = Nothing
            End If
            ' View mode is read-only: both save buttons are disabled, and Save also returns at
            ' once for View.
            SaveButton.Enabled = False
            Button1.Enabled = False
        Else
        End If
        IsFormLoad = False
        If Not Me.IsInitializing Then SetStatusReady()
    End Sub
    ''' <summary>
    ''' Fills the controls from a deserialized log list in the same way the Edit branch of Load
    ''' does, but takes fingerprints from the list rather than the database. An empty list, or one
    ''' with no User in it, leaves the controls untouched.
    ''' </summary>
    Private Sub LoadLogData(Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count <= 0 Then Exit Sub
        Dim obj = Allobj.OfType(Of User).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        UsernameMultiTypeTextBox.Text = obj.UserName
        IsSuspendCheckBox.Checked = obj.IsSuspended
        LoginMultiColumnComboBox.SelectedValue = obj.LoginTypeNo
        RoleMultiColumnComboBox.SelectedValue = obj.RoleNo
        _LoginFinger = Allobj.OfType(Of UserFinger).ToList
        PINMultiTypeTextBox.Text = obj.Pin
        InitialMultiTypeTextBox.Text = obj.InitialCode
        If obj.UserSourceNo IsNot Nothing Then
            SourceMultiColumnComboBox.SelectedValue = obj.UserSourceNo
            If CByte(obj.UserSourceNo) = EnumUserSourceNo.Pelanggan Then
                BindCustomerToComboBox(SourceDataMultiColumnComboBox, "")
            ElseIf CByte(obj.UserSourceNo) = EnumUserSourceNo.Salesman Then
                BindSalesmanToComboBox(SourceDataMultiColumnComboBox, Nothing)
            ElseIf CByte(obj.UserSourceNo) = EnumUserSourceNo.Kolektor Then
                BindCollectorToComboBox(SourceDataMultiColumnComboBox)
            ElseIf CByte(obj.UserSourceNo) = EnumUserSourceNo.Supplier Then
                BindSupplierToComboBox(SourceDataMultiColumnComboBox, "")
            ElseIf CByte(obj.UserSourceNo) = EnumUserSourceNo.Teknisi Then
                BindTechnicianToComboBox(SourceDataMultiColumnComboBox)
            End If
        End If
        If obj.WarehouseNo IsNot Nothing _
            AndAlso obj.WarehouseNo.Trim <> "" Then
            WarehouseDefaultMultiColumnComboBox.SelectedValue = obj.WarehouseNo
        End If
        If obj.UserRefNo IsNot Nothing Then
            SourceDataMultiColumnComboBox.SelectedValue = obj.UserRefNo
        End If
        If obj.BranchNo IsNot Nothing Then
            BranchMultiColumnComboBox.SelectedValue = obj.BranchNo
        End If
    End Sub

    ''' <summary>
    ''' Raised by the Status setter only when the new value differs from the current one, carrying
    ''' the new value.
    ''' </summary>
    Public Event StatusFormChanged(sender As Object, e As UserForm.StatusForm)
    Dim _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' None is the starting state; Save returns without doing anything for both View and None.
    ''' </summary>
    Public Enum StatusForm
        [add] = 0
        Edit = 1
        View = 2
        None = 3
    End Enum
    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(value As StatusForm)
            ' The event is raised before _State is assigned, so a handler reading Status still
            ' sees the old state while e holds the new one.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
    Private Sub IserQForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged

        ' Add gets one title text; every other state, including View and None, gets the other.
        If e = StatusForm.add Then
            Me.Text = "User [Baru]"
        Else
            Me.Text = "User [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the form for the next entry after save-and-continue: login type and role go back to
    ''' their first items, the other combos to no selection. Fingerprints are dropped, so a
    ''' non-password login type is refused on the next save until fingerprints exist again.
    ''' </summary>
    Private Sub ClearField()
        UsernameMultiTypeTextBox.Text = ""
        IsSuspendCheckBox.Checked = False
        PasswordMultiTypeTextBox.Text = ""
        RepeatPasswordMultiTypeTextBox.Text = ""
        PINMultiTypeTextBox.Text = ""
        InitialMultiTypeTextBox.Text = ""
        LoginMultiColumnComboBox.SelectedIndex = 0
        RoleMultiColumnComboBox.SelectedIndex = 0

        WarehouseDefaultMultiColumnComboBox.SelectedIndex = -1
        BranchMultiColumnComboBox.SelectedIndex = -1
        SourceDataMultiColumnComboBox.SelectedIndex = -1
        SourceMultiColumnComboBox.SelectedIndex = -1
        _LoginFinger = Nothing
    End Sub

    ''' <summary>
    ''' Each check below shows a warning, focuses the offending control and returns without writing
    ''' anything; IsNext selects whether a successful save offers to continue with a new user.
    ''' </summary>
    Private Sub Save(IsNext As Boolean)
        If _State = StatusForm.View OrElse _State = StatusForm.None Then Exit Sub
        If _State = StatusForm.add Then
            ' On Add, a licence limit of -1 means unlimited; otherwise, with a limit of 5 and 5
            ' existing user names counted, the new user is refused.
            If Not CPULicense Is Nothing AndAlso CPULicense.TotalRecord1 <> -1 Then
                If SQL.SelectRecord("COUNT", DbTable.Users, DbColumns.UserName) >= CPULicense.TotalRecord1 Then
                    OverMaxUser(CPULicense.TotalRecord1)
                    Exit Sub
                End If
            End If
        End If

        If UsernameMultiTypeTextBox.Text.Trim = "" Then
            ShowUserNameWarning()
            UsernameMultiTypeTextBox.Focus()
            Exit Sub
        End If

        ' Only a new user must type both password fields; on Edit a blank password keeps the
        ' stored one.
        If _State = StatusForm.add Then
            If PasswordMultiTypeTextBox.Text.Trim = "" Then
                ShowPasswordWarning()
                PasswordMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If RepeatPasswordMultiTypeTextBox.Text.Trim = "" Then
                ShowRepeatPasswordWarning()
                RepeatPasswordMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If
        ' A typed password, new or changed, must match its repeat.
        If PasswordMultiTypeTextBox.Text.Trim <> "" AndAlso PasswordMultiTypeTextBox.Text <> RepeatPasswordMultiTypeTextBox.Text Then
            ShowPasswordDifferentWarning()
            PasswordMultiTypeTextBox.Focus()
            Exit Sub
        End If

        If RoleMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowRoleWarning()
            RoleMultiColumnComboBox.Focus()
            Exit Sub
        End If
        If LoginMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowLoginTypeWarning()
            LoginMultiColumnComboBox.Focus()
            Exit Sub
        End If
        ' Source data is required only when a user source is chosen.
        If SourceMultiColumnComboBox.SelectedValue IsNot Nothing Then
            If SourceDataMultiColumnComboBox.SelectedValue Is Nothing Then
                ShowUserSourceDataColumnWarning()
                SourceDataMultiColumnComboBox.Focus()
                Exit Sub
            End If
        End If
        If BranchMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowBranchNameWarning()
            BranchMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim Eu As User = New User
        If _State = StatusForm.add Then

            Eu.UserName = UsernameMultiTypeTextBox.Text.Trim
            ' A new username is refused if CheckCode finds it already in the Users table.
            If SQL.CheckCode(DbTable.Users, DbColumns.UserName, UsernameMultiTypeTextBox.Text) Then
                ShowUserNameHasBeenUsed()
                UsernameMultiTypeTextBox.Focus()
                Exit Sub
            End If
        Else
            Dim u As User = Nothing
            ' Edit re-reads the current row by the original username and clones it, so columns
            ' this form does not show keep their stored values.
            Dim L = SQL.SelectTable(Of User)(DbColumns.UserName & " = '" & _EditedObject.UserName.Replace("'", "''") & "'", -1, "")
            If Not L Is Nothing AndAlso L.Count > 0 Then u = L(0)
            If u IsNot Nothing Then
                _EditedObject = u
                Eu = CType(IxroRel.Objects.Reflection.Clone(u), User)
            Else
                ' If the row no longer exists, answering Yes switches to Add; for the rest of this
                ' call the add-only steps, password encryption and the insert path, then apply.
                If ShowReSave() = MsgBoxResult.Yes Then
                    Status = StatusForm.add
                Else
                    Exit Sub
                End If
            End If
            'tabel utama

            Eu.UserName = _EditedObject.UserName.ToLower
            ' Name, source, expiry and warehouse start from the stored record; the name is
            ' lowercased here and replaced only if the user really renamed it.
            Eu.UserRefNo = _EditedObject.UserRefNo
            Eu.UserSourceNo = _EditedObject.UserSourceNo
            Eu.ExpiredDate = _EditedObject.ExpiredDate
            Eu.WarehouseNo = _EditedObject.WarehouseNo

            ' The comparison ignores case, so a stored Admin with ADMIN typed counts as no rename
            ' and is saved as admin without a uniqueness check.
            If _EditedObject.UserName.ToUpper <> UsernameMultiTypeTextBox.Text.ToUpper Then
                If SQL.CheckCode(DbTable.Users, DbColumns.UserName, UsernameMultiTypeTextBox.Text) Then
                    ShowUserNameHasBeenUsed()
                    UsernameMultiTypeTextBox.Focus()
                    Exit Sub
                Else
                    Eu.UserName = UsernameMultiTypeTextBox.Text
                End If
            End If
            If PasswordMultiTypeTextBox.Text.Trim = "" Then
                Eu.Password = _EditedObject.Password
            Else
                ' A typed password is encrypted with TripleDES.Encrypt; a blank field keeps the
                ' stored ciphertext unchanged.
                Eu.Password = IxroRel.Cryptography.TripleDES.Encrypt(PasswordMultiTypeTextBox.Text)
            End If
        End If

        If _State = StatusForm.add Then
            If PasswordMultiTypeTextBox.Text.Trim <> "" Then
                Eu.Password = IxroRel.Cryptography.TripleDES.Encrypt(PasswordMultiTypeTextBox.Text)
            End If
        End If

        ' Role and login type are converted from the combo values, which the checks above have
        ' already made sure are not Nothing.
        Eu.RoleNo = CInt(RoleMultiColumnComboBox.SelectedValue)
        Eu.IsSuspended = IsSuspendCheckBox.Checked
        Eu.LoginTypeNo = CByte(LoginMultiColumnComboBox.SelectedValue)
        Eu.Pin = PINMultiTypeTextBox.Text
        Eu.InitialCode = InitialMultiTypeTextBox.Text.Trim
        ' Choosing a source stores both its number and the selected reference; without a source
        ' both fields are cleared.
        If SourceMultiColumnComboBox.SelectedValue IsNot Nothing Then
            Eu.UserSourceNo = CInt(SourceMultiColumnComboBox.SelectedValue)
            If SourceDataMultiColumnComboBox.SelectedValue IsNot Nothing Then
                Eu.UserRefNo = SourceDataMultiColumnComboBox.SelectedValue.ToString
            Else
                Eu.UserRefNo = Nothing
            End If
        Else
            Eu.UserSourceNo = Nothing
            Eu.UserRefNo = Nothing
        End If
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then
            Eu.BranchNo = BranchMultiColumnComboBox.SelectedValue
        Else
            Eu.BranchNo = Nothing
        End If
        If WarehouseDefaultMultiColumnComboBox.SelectedValue IsNot Nothing Then
            Eu.WarehouseNo = WarehouseDefaultMultiColumnComboBox.SelectedValue.ToString
        Else
            Eu.WarehouseNo = Nothing
        End If

        ' Any login type other than password needs at least one fingerprint record, whether the
        ' list is Nothing or empty.
        If Eu.LoginTypeNo <> EnumLoginTypeNo.Password Then
            If _LoginFinger Is Nothing Then
                ShowNoFingerPrint()
                Exit Sub
            Else
                If _LoginFinger.Count = 0 Then
                    ShowNoFingerPrint()
                    Exit Sub
                End If
            End If
        End If
        ' Fingerprints are restamped with the typed username so they follow a renamed user.
        If Not _LoginFinger Is Nothing Then
            For Each fing As UserFinger In _LoginFinger
                fing.UserName = UsernameMultiTypeTextBox.Text
            Next
        End If

        ' A blank PIN skips the check. On Edit a PIN counts as taken only when another username
        ' holds it, so keeping one's own PIN passes; on Add any existing match rejects it.
        If PINMultiTypeTextBox.Text.Trim <> "" Then
            If _State = StatusForm.Edit Then
                Dim count = SQL.SelectRecord("COUNT", DbTable.Users, "*", DbColumns.PIN & "='" & PINMultiTypeTextBox.Text.Replace("'", "''") & "' AND " & DbColumns.UserName & "<>'" & _EditedObject.UserName.Replace("'", "''") & "'")
                If count > 0 Then
                    ShowPinHasBeenUsed()
                    Exit Sub
                End If
            Else
                Dim count = SQL.SelectRecord("COUNT", DbTable.Users, "*", DbColumns.PIN, PINMultiTypeTextBox.Text)
                If count > 0 Then
                    ShowPinHasBeenUsed()
                    Exit Sub
                End If
            End If
        End If
        Dim IsValid = False
        If _State = StatusForm.add Then
            ' A new user is saved with no previous object and no log element.
            IsValid = SQL.SaveUser(Eu, Nothing, _LoginFinger, Nothing, True)
        Else
            ' Edit first deletes the old row and then saves the new one with the old object;
            ' AllLog starts as Nothing and is passed to both calls.
            Dim AllLog As XElement = Nothing

            Dim Eus As List(Of User) = New List(Of User)
            Eus.Add(_EditedObject)
            SQL.DeleteUser(Eus, AllLog, False)
            IsValid = SQL.SaveUser(Eu, _EditedObject, _LoginFinger, AllLog, False)

        End If


        ' After a failed save the form stays open for correction. After success, continuing resets
        ' the form to Add with cleared fields; otherwise it closes with OK.
        If IsValid = True Then
            If IsNext = True Then
                If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                    _HasSaved = True
                    Status = StatusForm.add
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
    End Sub
    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub
    Private Sub RefreshFrom()
        RefreshUsers()
    End Sub
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

    End Sub

    ''' <summary>
    ''' Any change of source empties the source-data list, then rebinds the list that matches the
    ''' chosen source unless Load is running. A byte value that matches none of the five sources
    ''' leaves the list empty.
    ''' </summary>
    Private Sub SourceMultiColumnComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles SourceMultiColumnComboBox.SelectedValueChanged
        If SourceMultiColumnComboBox.SelectedValue IsNot Nothing Then
            SourceDataMultiColumnComboBox.Clear()
            SourceDataMultiColumnComboBox.DataSource = Nothing
            If Not IsFormLoad Then
                If CByte(SourceMultiColumnComboBox.SelectedValue) = EnumUserSourceNo.Pelanggan Then
                    BindCustomerToComboBox(SourceDataMultiColumnComboBox, "")
                ElseIf CByte(SourceMultiColumnComboBox.SelectedValue) = EnumUserSourceNo.Salesman Then
                    BindSalesmanToComboBox(SourceDataMultiColumnComboBox, Nothing)
                ElseIf CByte(SourceMultiColumnComboBox.SelectedValue) = EnumUserSourceNo.Kolektor Then
                    BindCollectorToComboBox(SourceDataMultiColumnComboBox)
                ElseIf CByte(SourceMultiColumnComboBox.SelectedValue) = EnumUserSourceNo.Supplier Then
                    BindSupplierToComboBox(SourceDataMultiColumnComboBox, "")
                ElseIf CByte(SourceMultiColumnComboBox.SelectedValue) = EnumUserSourceNo.Teknisi Then
                    BindTechnicianToComboBox(SourceDataMultiColumnComboBox)
                End If
            End If
        Else
            SourceDataMultiColumnComboBox.Clear()
            SourceDataMultiColumnComboBox.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Opens the browse dialog for the chosen source type; on OK the picked item is added to the
    ''' source-data combo by the matching Rebinding call and then selected by its number. Without a
    ''' chosen source only a warning is shown.
    ''' </summary>
    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        If SourceMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowUserSourceColumnWarning()
            Exit Sub
        End If
        Dim SelectBrowse As New BrowseForm
        If CByte(SourceMultiColumnComboBox.SelectedValue) = EnumUserSourceNo.Pelanggan Then
            SelectBrowse.BrowseType = BrowseForm.BrowseTypes.Customer
            If SelectBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not SelectBrowse.SelectedObject Is Nothing Then
                    RebindingCustomerComboBox(CType(SelectBrowse.SelectedObject, Customer), SourceDataMultiColumnComboBox)
                    SourceDataMultiColumnComboBox.SelectedValue = CType(SelectBrowse.SelectedObject, Customer).CustomerNo
                End If
            End If
        ElseIf CByte(SourceMultiColumnComboBox.SelectedValue) = EnumUserSourceNo.Salesman Then
            SelectBrowse.BrowseType = BrowseForm.BrowseTypes.Salesman


            If SelectBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not SelectBrowse.SelectedObject Is Nothing Then
                    RebindingSalesmanComboBox(CType(SelectBrowse.SelectedObject, Salesman), SourceDataMultiColumnComboBox)
                    SourceDataMultiColumnComboBox.SelectedValue = CType(SelectBrowse.SelectedObject, Salesman).SalesmanNo
                End If
            End If
        ElseIf CByte(SourceMultiColumnComboBox.SelectedValue) = EnumUserSourceNo.Kolektor Then
            SelectBrowse.BrowseType = BrowseForm.BrowseTypes.Collector
            If SelectBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not SelectBrowse.SelectedObject Is Nothing Then
                    RebindingCollector(CType(SelectBrowse.SelectedObject, Collector), SourceDataMultiColumnComboBox)
                    SourceDataMultiColumnComboBox.SelectedValue = CType(SelectBrowse.SelectedObject, Collector).CollectorNo
                End If
            End If
        ElseIf CByte(SourceMultiColumnComboBox.SelectedValue) = EnumUserSourceNo.Supplier Then
            SelectBrowse.BrowseType = BrowseForm.BrowseTypes.Supplier
            If SelectBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not SelectBrowse.SelectedObject Is Nothing Then
                    RebindingSupplierComboBox(CType(SelectBrowse.SelectedObject, Supplier), SourceDataMultiColumnComboBox)
                    SourceDataMultiColumnComboBox.SelectedValue = CType(SelectBrowse.SelectedObject, Supplier).SupplierNo
                End If
            End If

        ElseIf CByte(SourceMultiColumnComboBox.SelectedValue) = EnumUserSourceNo.Teknisi Then
            SelectBrowse.BrowseType = BrowseForm.BrowseTypes.Technician
            If SelectBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not SelectBrowse.SelectedObject Is Nothing Then
                    RebindingTechnicianComboBox(CType(SelectBrowse.SelectedObject, Technician), SourceDataMultiColumnComboBox)
                    SourceDataMultiColumnComboBox.SelectedValue = CType(SelectBrowse.SelectedObject, Technician).TechnicianNo
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs on both LostFocus and SelectedIndexChanged; when the source combo has no selected item,
    ''' the source-data list is emptied.
    ''' </summary>
    Private Sub SourceMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SourceMultiColumnComboBox.LostFocus, SourceMultiColumnComboBox.SelectedIndexChanged
        If SourceMultiColumnComboBox.SelectedIndex = -1 Then
            SourceDataMultiColumnComboBox.Clear()
            SourceDataMultiColumnComboBox.DataSource = Nothing
        End If
    End Sub

    Private Sub SourceDataMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SourceDataMultiColumnComboBox.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Button1 saves and then offers to continue with a new user.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Save(True)
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
