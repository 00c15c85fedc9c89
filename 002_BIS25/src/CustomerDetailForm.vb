''' <summary>
''' A dialog that edits one customer detail record held in EditedObject. On load it copies the
''' record's fields into the text boxes. Save requires a non-blank first and last name, creates a
''' record if none was supplied, writes every box back, and returns OK. Changing Status raises
''' StatusFormChanged, which the form handles itself to set its title. The form disposes itself once
''' closed, so a caller should read the result from EditedObject rather than from the controls.
''' </summary>
Public Class CustomerDetailForm
    Public Property EditedObject As ZENTAVIO.CustomerDetail
    Public Event StatusFormChanged(sender As Object, e As StatusForm)
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' Backing field for Status; a new form starts in None.
    ''' </summary>
    Dim _state As StatusForm = StatusForm.None
    Public Property Status As StatusForm
        Set(value As StatusForm)
            ' The event fires only when the value actually changes, and before _state is updated,
            ' so a handler that reads Status during the event still sees the old state. Setting
            ' Edit twice raises it once.
            If value <> _state Then RaiseEvent StatusFormChanged(Me, value)
            _state = value
        End Set
        Get
            Return _state
        End Get
    End Property

#Region "Button"

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click

        ' Cancel tells the caller nothing was saved; any record passed in is left untouched.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

#End Region

    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' Transparancy is read as a percentage, so a setting of 80 gives an Opacity of 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult = DialogResult.OK Then
        End If
    End Sub

    Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The loading and ready status calls bracket the field copy, and both are skipped while
        ' IsInitializing is true.
        If Not Me.IsInitializing Then GlobalModule.SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' A null EditedObject means a new record, so the boxes keep their designer defaults.
        If EditedObject IsNot Nothing Then
            FirstNameMultiTypeTextBox.Text = EditedObject.FirstName
            LastNameMultiTypeTextBox.Text = EditedObject.LastName
            PositionMultiTypeTextBox.Text = EditedObject.PostitionName
            ContactBisnis1MultiTypeTextBox.Text = EditedObject.ContactBisnis1
            ContactBisinis2MultiTypeTextBox.Text = EditedObject.ContactBisnis2
            ContactExt1MultiTypeTextBox.Text = EditedObject.ContactExt1
            ContactExt2MultiTypeTextBox.Text = EditedObject.ContactExt2
            FaxMultiTypeTextBox.Text = EditedObject.Fax
            HpMultiTypeTextBox.Text = EditedObject.HP
            PagerMultiTypeTextBox.Text = EditedObject.Pager
            PhoneHomeMultiTypeTextBox.Text = EditedObject.PhoneHome
            EmailMultiTypeTextBox.Text = EditedObject.Email
        End If

        If Not Me.IsInitializing Then GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Only Add gets the new-record title; Edit, View and None all get the edit title.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Text = "Cabang [Baru]"
        Else
            Text = "Cabang [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Empties all twelve inputs and puts focus back on the first name, ready for another entry.
    ''' </summary>
    Private Sub ClearField()
        FirstNameMultiTypeTextBox.Clear()
        LastNameMultiTypeTextBox.Clear()
        PositionMultiTypeTextBox.Clear()
        ContactBisnis1MultiTypeTextBox.Clear()
        ContactBisinis2MultiTypeTextBox.Clear()
        ContactExt1MultiTypeTextBox.Clear()
        ContactExt2MultiTypeTextBox.Clear()
        HpMultiTypeTextBox.Clear()
        PhoneHomeMultiTypeTextBox.Clear()
        FaxMultiTypeTextBox.Clear()
        PagerMultiTypeTextBox.Clear()
        EmailMultiTypeTextBox.Clear()
        FirstNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save()
        ' Only the first blank required field is reported. Save then returns without setting
        ' DialogResult, so the dialog stays open for correction.
        If FirstNameMultiTypeTextBox.Text.Trim = "" Then
            FirstNameMultiTypeTextBox.Focus()
            MessageBox.ShowFirstNameWarning()
            Exit Sub
        End If
        If LastNameMultiTypeTextBox.Text.Trim = "" Then
            LastNameMultiTypeTextBox.Focus()
            MessageBox.ShowLastNameWarning()
            Exit Sub
        End If

        ' A record is created only when none was supplied; otherwise the caller's own instance is
        ' changed in place.
        If EditedObject Is Nothing Then
            EditedObject = New ZENTAVIO.CustomerDetail
        End If
        EditedObject.ContactBisnis1 = ContactBisnis1MultiTypeTextBox.Text
        EditedObject.ContactBisnis2 = ContactBisinis2MultiTypeTextBox.Text
        EditedObject.ContactExt1 = ContactExt1MultiTypeTextBox.Text
        EditedObject.ContactExt2 = ContactExt2MultiTypeTextBox.Text
        EditedObject.Email = EmailMultiTypeTextBox.Text
        EditedObject.Fax = FaxMultiTypeTextBox.Text
        EditedObject.HP = HpMultiTypeTextBox.Text
        EditedObject.FirstName = FirstNameMultiTypeTextBox.Text
        EditedObject.LastName = LastNameMultiTypeTextBox.Text
        EditedObject.Pager = PagerMultiTypeTextBox.Text
        EditedObject.PhoneHome = PhoneHomeMultiTypeTextBox.Text
        EditedObject.PostitionName = PositionMultiTypeTextBox.Text
        ' On a modal form, setting DialogResult closes the dialog and returns OK to the caller.
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save()
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
