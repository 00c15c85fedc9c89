' Edits one prospective customer record in a form with three working modes, Add, Edit and View,
' held in Status, which the caller sets before the form loads. On load the form checks permissions
' through SQL and binds the salesman and region combo boxes. It then fills the fields either from
' a fresh database read (Edit) or from a deserialized user-log snapshot (View). Save builds a new
' ProspectiveCustomer from the controls: in Add it generates a number, and in Edit it deletes the
' stored record before saving the new one. Save and Next share Save and differ only in whether the
' form can stay open for another entry.
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control

Public Class ProspectiveCustomerForm
    ''' <summary>
    ''' In Edit mode the caller supplies this with at least ProspectiveCustomerNo, and Load replaces
    ''' it with the database copy. It is cleared in View mode when a log is given and after save and
    ''' continue, and it holds the saved object after a plain save.
    ''' </summary>
    Private _EditedObject As ZENTAVIO.ProspectiveCustomer
    Private _IsDialog As Boolean = False
    Private ImagePath As String = ""
    ''' <summary>
    ''' Read only in View mode, where its OldObject is XML text that Load deserializes into field
    ''' values.
    ''' </summary>
    Private _EditedUserLog As ZENTAVIO.UserLog
    ''' <summary>
    ''' Set after a save-and-continue so that FormClosing still refreshes the customer list even if
    ''' the form is later closed with Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False


    Public Property EditedUserLog() As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal Value As ZENTAVIO.UserLog)
            _EditedUserLog = Value
        End Set
    End Property

    Public Property IsDialog As Boolean
        Get
            Return _IsDialog
        End Get
        Set(ByVal Value As Boolean)
            _IsDialog = Value
        End Set
    End Property

    Public Property EditedObject As ZENTAVIO.ProspectiveCustomer
        Get
            Return _EditedObject
        End Get
        Set(value As ZENTAVIO.ProspectiveCustomer)
            _EditedObject = value
        End Set
    End Property


    ''' <summary>
    ''' The transparency setting is a percentage, so a setting of 85 gives an Opacity of 0.85.
    ''' </summary>
    Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        AddSalesmanButton.BackColor = MainForm.ThemeColor
        AddRegionButton.BackColor = MainForm.ThemeColor
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Enum StatusForm
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum

    Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    ''' <summary>
    ''' Starts as None, and Save does nothing in None or View, so a caller must set Status before
    ''' the form is used.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None

    Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal Value As StatusForm)
            ' The event fires before _State is updated, so handlers must read the new mode from e
            ' rather than from Status; setting the same mode again raises nothing.
            If Value <> _State Then RaiseEvent StatusFormChanged(Me, Value)
            _State = Value
        End Set
    End Property

    ''' <summary>
    ''' The form is disposed as soon as it closes, so an instance cannot be shown a second time.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        ' Edit and None both fall to the Else branch and get the [Ubah] title.
        Select Case e
            Case StatusForm.Add
                Me.Text = "Prospective Pelanggan [Baru]"
            Case StatusForm.View
                Me.Text = "Prospective Pelanggan [View]"
            Case Else
                Me.Text = "Prospective Pelanggan [Ubah]"
        End Select
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Cancel tells the caller nothing was saved in this final step, though records saved
        ' earlier with Next still trigger the refresh in FormClosing.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the inputs for the next entry after save and continue; an unchecked date picker means
    ''' no birth date. Enabled states are left alone, so a salesman combo locked in Load stays
    ''' locked.
    ''' </summary>
    Private Sub ClearField()
        SalesmanNoMultiColumnComboBox.SelectedIndex = -1
        RegionNoMultiColumnComboBox.SelectedIndex = -1
        DescriptionMultiTypeTextBox.Text = ""
        AddressMultiTypeTextBox.Text = ""
        CompanyNameMultiTypeTextBox.Text = ""
        BirthDateTimePicker.Checked = False
        PhoneMultiTypeTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        HP2MultiTypeTextBox.Text = ""
        HP3MultiTypeTextBox.Text = ""
        FaxMultiTypeTextBox.Text = ""
        EmailMultiTypeTextBox.Text = ""
        IsSuspendCheckBox.Checked = False
        CustomerNameMultiTypeTextBox.Text = ""
    End Sub

    Private Sub LoadData(ByVal obj As ZENTAVIO.ProspectiveCustomer)
        ' Permissions are applied before the null check, so the Save and Next buttons are set even
        ' when there is no object to show.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.ProspectiveCustomer, ZENTAVIO.AlriVio.Query.ObjectTypes.MenuItem)
        NextButton.Enabled = SaveButton.Enabled

        If obj Is Nothing Then
            Return
        End If

        CustomerNameMultiTypeTextBox.Text = obj.ProspectiveCustomerName
        CompanyNameMultiTypeTextBox.Text = obj.CompanyName
        AddressMultiTypeTextBox.Text = obj.Address
        IsSuspendCheckBox.Checked = obj.IsSuspended

        If obj.BirthDate.HasValue Then
            BirthDateTimePicker.Checked = True
            BirthDateTimePicker.Value = obj.BirthDate.Value
        Else
            BirthDateTimePicker.Checked = False
        End If


        ' The combos are only set when the record has a value, so an empty salesman or region
        ' keeps whatever selection is already there, such as the login user's salesman.
        If Not obj.SalesmanNo Is Nothing Then
            SalesmanNoMultiColumnComboBox.SelectedValue = obj.SalesmanNo
        End If

        If obj.RegionNo.HasValue Then
            RegionNoMultiColumnComboBox.SelectedValue = obj.RegionNo
        End If

        PhoneMultiTypeTextBox.Text = obj.Phone
        HPMultiTypeTextBox.Text = obj.HP
        HP2MultiTypeTextBox.Text = obj.HP2
        HP3MultiTypeTextBox.Text = obj.HP3
        FaxMultiTypeTextBox.Text = obj.Fax
        EmailMultiTypeTextBox.Text = obj.Email
        DescriptionMultiTypeTextBox.Text = obj.Description

    End Sub

    ''' <summary>
    ''' Mirrors LoadData for a log snapshot: it takes the first ProspectiveCustomer among the
    ''' deserialized objects and skips any other types. A null or empty list leaves the fields
    ''' blank, and button states are not touched.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then
            Dim obj As ZENTAVIO.ProspectiveCustomer = Allobj.OfType(Of ZENTAVIO.ProspectiveCustomer).FirstOrDefault
            If obj Is Nothing Then
                Exit Sub
            End If
            CustomerNameMultiTypeTextBox.Text = obj.ProspectiveCustomerName
            CompanyNameMultiTypeTextBox.Text = obj.CompanyName
            AddressMultiTypeTextBox.Text = obj.Address
            IsSuspendCheckBox.Checked = obj.IsSuspended

            If obj.BirthDate.HasValue Then
                BirthDateTimePicker.Checked = True
                BirthDateTimePicker.Value = obj.BirthDate.Value
            Else
                BirthDateTimePicker.Checked = False
            End If


            If Not obj.SalesmanNo Is Nothing Then
                SalesmanNoMultiColumnComboBox.SelectedValue = obj.SalesmanNo
            End If

            If obj.RegionNo.HasValue Then
                RegionNoMultiColumnComboBox.SelectedValue = obj.RegionNo
            End If

            PhoneMultiTypeTextBox.Text = obj.Phone
            HPMultiTypeTextBox.Text = obj.HP
            HP2MultiTypeTextBox.Text = obj.HP2
            HP3MultiTypeTextBox.Text = obj.HP3
            FaxMultiTypeTextBox.Text = obj.Fax
            EmailMultiTypeTextBox.Text = obj.Email
            DescriptionMultiTypeTextBox.Text = obj.Description

        End If

    End Sub

    Private Sub CustomerQForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Loading and ready status are skipped while the application is still initializing.
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' An add button is enabled only when the module exists and the user has insert permission
        ' on it.
        If SQL.HasModule(ModuleItemTypes.Salesman, ZENTAVIO.AlriVio.Query.ObjectTypes.MenuItem) Then
            AddSalesmanButton.Enabled = SQL.CanInsert(ModuleItemTypes.Salesman, ZENTAVIO.AlriVio.Query.ObjectTypes.MenuItem)
        Else
            AddSalesmanButton.Enabled = False
        End If

        If SQL.HasModule(ModuleItemTypes.Region, ZENTAVIO.AlriVio.Query.ObjectTypes.MenuItem) Then
            AddRegionButton.Enabled = SQL.CanInsert(ModuleItemTypes.Region, ZENTAVIO.AlriVio.Query.ObjectTypes.MenuItem)
        Else
            AddRegionButton.Enabled = False
        End If

        Binding.BindSalesmanToComboBox(SalesmanNoMultiColumnComboBox, Nothing)
        Binding.BindRegionToComboBox(RegionNoMultiColumnComboBox, Nothing)

        ' A login user whose source number equals SalesmanSourceNo (3) and who has a reference
        ' number is locked to that salesman, and cannot pick another salesman or add one.
        Dim SalesmanSourceNo As Integer = 3
        If SQL.LoginUser.UserSourceNo = SalesmanSourceNo Then
            If Not SQL.LoginUser.UserRefNo Is Nothing Then
                SalesmanNoMultiColumnComboBox.SelectedValue = SQL.LoginUser.UserRefNo
                SalesmanNoMultiColumnComboBox.Enabled = False
                AddSalesmanButton.Enabled = False
            End If
        End If

        ' Edit re-reads the record by number. If no row comes back, the fields stay empty but
        ' _EditedObject keeps the caller's object, which Save then checks again.
        If _State = StatusForm.Edit Then
            Dim obj As ZENTAVIO.ProspectiveCustomer = SQL.SelectObject(Of ZENTAVIO.ProspectiveCustomer)(ZENTAVIO.AlriVio.DbColumns.ProspectiveCustomerNo, _EditedObject.ProspectiveCustomerNo, "")

            If Not obj Is Nothing Then
                _EditedObject = obj
                LoadData(obj)
            End If

        ElseIf _State = StatusForm.Add Then

            ' Opened as a dialog in Add mode, the form allows only one save, because Next is
            ' disabled.
            If _IsDialog Then
                NextButton.Enabled = False
            End If

        ElseIf _State = StatusForm.View Then

            ' View shows the old values from the log, clears _EditedObject, and disables saving
            ' whatever the user's permissions.
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim AllObj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(AllObj)
                End If
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled

        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub Save(IsNext As Boolean)
        If (Not _State = StatusForm.View) And (Not _State = StatusForm.None) Then
            ' The name is trimmed before the check, so a name made only of spaces is rejected.
            If Me.CustomerNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowCustomerNameWarning()
                CustomerNameMultiTypeTextBox.Focus()
            Else

                Dim obj As New ZENTAVIO.ProspectiveCustomer
                Dim b As Boolean

                If _State = StatusForm.Add Then
                    obj.ProspectiveCustomerNo = SQL.GenerateNo(ZENTAVIO.AlriVio.DbTable.ProspectiveCustomer, ZENTAVIO.AlriVio.DbColumns.ProspectiveCustomerNo)
                ElseIf _State = StatusForm.Edit Then
                    obj.ProspectiveCustomerNo = _EditedObject.ProspectiveCustomerNo
                    ' Re-reading catches a record deleted since load. If the user agrees to
                    ' resave, Status becomes Add, so the creation fields below are filled and the
                    ' Add save path is used, but the object keeps the old number.
                    Dim cekObj As ZENTAVIO.ProspectiveCustomer = SQL.SelectObject(Of ZENTAVIO.ProspectiveCustomer)(ZENTAVIO.AlriVio.DbColumns.ProspectiveCustomerNo, _EditedObject.ProspectiveCustomerNo, "")

                    If Not cekObj Is Nothing Then
                        _EditedObject = cekObj
                        ' Copies the original creation audit fields so an edit does not overwrite
                        ' who created the record and when.
                        obj.CreatedBy = cekObj.CreatedBy
                        obj.CreatedOn = cekObj.CreatedOn
                    Else

                        If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                            Status = StatusForm.Add
                        Else
                            Exit Sub
                        End If

                    End If
                End If

                If _State = StatusForm.Add Then
                    obj.CreatedBy = SQL.LoginUser.UserName
                    obj.CreatedOn = Now()
                End If

                obj.ProspectiveCustomerName = CustomerNameMultiTypeTextBox.Text
                obj.CompanyName = CompanyNameMultiTypeTextBox.Text
                obj.Address = AddressMultiTypeTextBox.Text
                obj.Phone = PhoneMultiTypeTextBox.Text
                ' Only the three HP fields are trimmed; the other text fields are stored exactly
                ' as typed.
                obj.HP = HPMultiTypeTextBox.Text.Trim
                obj.HP2 = HP2MultiTypeTextBox.Text.Trim
                obj.HP3 = HP3MultiTypeTextBox.Text.Trim
                obj.Fax = FaxMultiTypeTextBox.Text
                obj.IsSuspended = IsSuspendCheckBox.Checked
                obj.UpdateBy = SQL.LoginUser.UserName
                obj.UpdateOn = Now()
                obj.Email = EmailMultiTypeTextBox.Text
                obj.Description = DescriptionMultiTypeTextBox.Text

                If BirthDateTimePicker.Checked Then
                    obj.BirthDate = BirthDateTimePicker.Value
                Else
                    obj.BirthDate = Nothing
                End If

                ' The salesman number is stored as a string, while the region value is assigned as
                ' it comes from the combo.
                If Not SalesmanNoMultiColumnComboBox.SelectedValue Is Nothing Then
                    obj.SalesmanNo = SalesmanNoMultiColumnComboBox.SelectedValue.ToString
                Else
                    obj.SalesmanNo = Nothing
                End If

                If Not RegionNoMultiColumnComboBox.SelectedValue Is Nothing Then
                    obj.RegionNo = RegionNoMultiColumnComboBox.SelectedValue
                Else
                    obj.RegionNo = Nothing
                End If

                b = False
                Dim delObj As New List(Of ZENTAVIO.ProspectiveCustomer)

                ' Add saves with no XElement and True as the first flag. Edit first deletes the
                ' stored record through the stored procedure, then saves the new object, handing
                ' the same XElement variable to both calls.
                If _State = StatusForm.Add Then
                    b = SQL.SaveProspectiveCustomer(obj, Nothing, True, True, True)
                Else
                    Dim xl As XElement = Nothing
                    delObj.Add(_EditedObject)
                    SQL.DeleteProspectiveCustomerWithSP(delObj, xl, False)
                    b = SQL.SaveProspectiveCustomer(obj, xl, False, True, True)
                End If


                If b Then

                    ' Next asks whether to continue. Yes keeps the form open in Add mode with
                    ' cleared fields; No closes it with OK, like a plain save.
                    If IsNext Then
                        If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
                            'lanjut rekaman
                            _HasSaved = True
                            Status = StatusForm.Add
                            _EditedObject = Nothing
                            ClearField()
                        Else
                            Me.DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                        End If
                    Else
                        ' Keeps the saved object so the caller can read it through EditedObject
                        ' after the dialog returns OK.
                        _EditedObject = obj
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If

                Else
                    ' On failure the form stays open in its current mode, so the user can correct
                    ' the input and try again.
                    MessageBox.ShowSaveFailed()
                End If

            End If

        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Call Save(False)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Call Save(True)

    End Sub

    ''' <summary>
    ''' The customer list is refreshed when the form closes with OK, or when a record was saved
    ''' earlier with save and continue.
    ''' </summary>
    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            Call RefreshCustomer()
        End If
    End Sub

    Private Sub AddSalesmanButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddSalesmanButton.Click
        ' After a new salesman is created, the combo is rebound and the last item in the refreshed
        ' list is selected.
        Dim SalesmanResult As Windows.Forms.DialogResult = CreateNewSalesmanDialog()
        If SalesmanResult = Windows.Forms.DialogResult.OK Then
            Binding.BindSalesmanToComboBox(SalesmanNoMultiColumnComboBox, Nothing)
            SalesmanNoMultiColumnComboBox.SelectedIndex = SalesmanNoMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    Private Sub AddRegionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddRegionButton.Click
        ' Same pattern as for salesmen: rebind the region combo and select its last item after a
        ' successful add.
        Dim RegionResult As Windows.Forms.DialogResult = CreateNewRegionDialog()
        If RegionResult = Windows.Forms.DialogResult.OK Then
            Binding.BindRegionToComboBox(RegionNoMultiColumnComboBox, Nothing)
            RegionNoMultiColumnComboBox.SelectedIndex = RegionNoMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    Private Sub ProspectiveCustomerForm_Leave(sender As Object, e As EventArgs) Handles Me.Leave

    End Sub

End Class
