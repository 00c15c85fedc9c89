' A Windows Forms dialog for adding, editing or viewing one contact: its name, phone, source, a
' reference to a customer, supplier, salesman or collector, a picture file name and its group
' memberships. Status picks the mode, and setting it raises StatusFormChanged, which retitles the
' form. Load reads Status, EditedObject and EditedUserLog, so the caller sets them before the form
' loads. Load fills the group grid and the fields from the database for Edit, or from a user log's
' serialized old object for View. Save checks the inputs, builds a Contact from them and from the
' ticked groups, and writes it through SQL; Close and FormClosing decide whether the contact list
' is refreshed.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.AdoNetOOP
Public Class ContactForm
    ''' <summary>
    ''' Raised by the Status setter with the new mode, before that mode is stored.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Log entry whose OldObject holds the serialized contact shown in View mode.
    ''' </summary>
    Public Property EditedUserLog As UserLog

    ''' <summary>
    ''' Contact being edited. Save replaces it with the copy just read from the database, and clears
    ''' it after a save-and-continue.
    ''' </summary>
    Public Property EditedObject As Contact
    ''' <summary>
    ''' Full path of the current picture, of which Save keeps only the file name. It stays empty
    ''' until a picture is loaded or browsed, and DeleteButton does not reset it.
    ''' </summary>
    Private ImagePath As String = ""

    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set once a save-and-continue succeeds, so that closing with Cancel still refreshes the
    ''' contact list.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires only on a real change, and before _state is updated, so handlers
            ' must use the value passed to them rather than Status.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Private Sub ContactForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the form's resources as soon as it has closed.
        Dispose()
    End Sub

    Private Sub ContactForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The contact list is refreshed after a successful save sets OK, or when contacts were
        ' saved earlier with Lanjut, even if Close and Cancel then leave DialogResult as Cancel.
        If DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshContact()
        End If
    End Sub

    Sub SetbuttonBackColor()
        BrowseImageButton.BackColor = MainForm.ThemeColor
        DeleteButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseContactButton.BackColor = MainForm.ThemeColor
        ' MySettings.Transparancy is read as a percent, so 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' IsNext is true for the Lanjut button, which lets the user keep the form open for another new
    ''' contact after a successful save.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)
        ' The checks run in order: name, phone, source. The first failure warns, focuses that
        ' field and saves nothing.
        If ContactNameNameMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowContactNameWarning()
            ContactNameNameMultiTypeTextBox.Focus()
            Exit Sub
        End If

        If TeleponMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowTeleponWarning()
            TeleponMultiTypeTextBox.Focus()
            Exit Sub
        End If

        If SourceMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowChooseSource()
            SourceMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim contact As New Contact
        ' A new contact gets a freshly generated number. Otherwise the stored record is read
        ' again, so the edit starts from the database copy rather than from EditedObject.
        If _state = StatusForm.Add Then
            contact.ContactNo = SQL.GenerateNo(DbTable.Contacts, DbColumns.ContactNo)
        Else
            Dim ThisContact = SQL.SelectObject(Of Contact)(DbColumns.ContactNo, _EditedObject.ContactNo)
            ' The record is no longer stored. On Yes the form switches to Add, so the Add branch
            ' further down saves the data as a new contact with a new number.
            If ThisContact Is Nothing Then
                Dim retval As Boolean = MessageBox.ShowReSave = MsgBoxResult.Yes
                If retval Then
                    Status = StatusForm.Add
                    contact.ContactNo = SQL.GenerateNo(DbTable.Contacts, DbColumns.ContactNo)
                Else
                    Exit Sub
                End If
            Else
                _EditedObject = ThisContact
                contact = ThisContact
            End If
        End If

        contact.ContactName = ContactNameNameMultiTypeTextBox.Text
        contact.PhoneNumber = TeleponMultiTypeTextBox.Text
        contact.ContactSourceNo = CByte(SourceMultiColumnComboBox.SelectedValue)

        ' count starts at 1 so that sources other than 2 to 5 skip the reference check. For those
        ' four sources, 0 means the Ref No is not an existing ID in that table; else RefNo keeps
        ' that record's number, which Load turns back into its ID.
        Dim count As Double = 1

        ' Source values 2, 3, 4 and 5 pick customer, supplier, salesman and collector. The Ref
        ' text is looked up as an ID and stored as that record's number, and the null-conditional
        ' gives RefNo Nothing when no record matches.
        If CInt(SourceMultiColumnComboBox.SelectedValue) = 2 Then
            count = SQL.SelectRecord("COUNT", DbTable.Customer, "*", DbColumns.CustomerID, RefMultiTypeTextBox.Text)
            contact.RefNo = SQL.SelectObject(Of Customer)(DbColumns.CustomerID, RefMultiTypeTextBox.Text)?.CustomerNo
        ElseIf CInt(SourceMultiColumnComboBox.SelectedValue) = 5 Then
            count = SQL.SelectRecord("COUNT", DbTable.Collector, "*", DbColumns.CollectorID, RefMultiTypeTextBox.Text)
            contact.RefNo = SQL.SelectObject(Of Collector)(DbColumns.CollectorID, RefMultiTypeTextBox.Text)?.CollectorNo
        ElseIf CInt(SourceMultiColumnComboBox.SelectedValue) = 3 Then
            count = SQL.SelectRecord("COUNT", DbTable.Supplier, "*", DbColumns.SupplierID, RefMultiTypeTextBox.Text)
            contact.RefNo = SQL.SelectObject(Of Supplier)(DbColumns.SupplierID, RefMultiTypeTextBox.Text)?.SupplierNo
        ElseIf CInt(SourceMultiColumnComboBox.SelectedValue) = 4 Then
            count = SQL.SelectRecord("COUNT", DbTable.Salesman, "*", DbColumns.SalesmanID, RefMultiTypeTextBox.Text)
            contact.RefNo = SQL.SelectObject(Of Salesman)(DbColumns.SalesmanID, RefMultiTypeTextBox.Text)?.SalesmanNo
        End If

        ' Stops before anything is written, so a failed reference lookup never deletes the old
        ' record.
        If count = 0 Then
            MsgBox("Data tidak ditemukan", MsgBoxStyle.Critical, MessageboxTitle)
            Exit Sub
        End If

        ' While a picture is shown, FileName comes from ImagePath. If that path cannot form a
        ' FileInfo, as when it is empty, the error is ignored and FileName keeps its earlier
        ' value.
        If Not PictureBox1.Image Is Nothing Then
            Try
                Dim file As New IO.FileInfo(ImagePath)
                contact.FileName = file.Name
            Catch ex As Exception

            End Try
        Else
            ' An empty picture box, for example after DeleteButton, removes the file reference
            ' from the contact.
            contact.FileName = Nothing
        End If

        Dim groupBrowseContact As New List(Of ContactGroup)
        Dim index As Integer = 0
        ' Each ticked group row becomes a ContactGroup tied to the contact number chosen above.
        ' The grid's new-row placeholder is skipped.
        For Each row As DataGridViewRow In VDataGridView1.Rows
            With row
                Dim ischecked As Boolean = CBool(.Cells(PilihColumn.Index).Value)
                If ischecked Then
                    Dim var = New ContactGroup
                    If .IsNewRow Then Continue For
                    index += 1
                    var.ContactNo = contact.ContactNo
                    var.GroupNo = CInt(.Cells(GroupNoColumn.Index).Value)
                    groupBrowseContact.Add(var)
                End If
            End With
        Next

        Dim contactList As New List(Of Contact)
        Dim result As Boolean = False
        ' _state here already reflects any switch to Add made by the re-save prompt above.
        If _state = StatusForm.Add Then
            'saving data to database.
            result = SQL.SaveContact(contact, groupBrowseContact, Nothing, True)
        Else
            ' Outside Add mode, the old record is deleted first and the edited one is saved after
            ' it. xmlBefore starts as Nothing and is passed to both calls.
            Dim xmlBefore As Xml.Linq.XElement = Nothing

            contactList.Add(_EditedObject)

            SQL.DeleteContactWithSP(contactList, xmlBefore, False)
            result = SQL.SaveContact(contact, groupBrowseContact, xmlBefore, False)
        End If

        If result Then
            If IsNext Then
                ' On Yes the form stays open in Add mode with EditedObject cleared, so the next
                ' save generates a new number. The fields and group ticks keep their current
                ' values.
                If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
                    _HasSaved = True
                    Status = StatusForm.Add
                    _EditedObject = Nothing
                Else
                    ' An OK result lets FormClosing refresh the contact list.
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            Else
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Else
            ' On failure the form stays open with its inputs intact, so the user can try again.
            MessageBox.ShowSaveFailed()
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        ' Any mode other than Add or View, None included, shows the edit title.
        If e = StatusForm.Add Then
            Me.Text = "Contact [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Contact [View]"
        Else
            Me.Text = "Contact [Ubah]"
        End If
    End Sub

    Private Sub NewsForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Status bar updates are skipped while IsInitializing is true. The SetStatusReady call at
        ' the end is paired with this one.
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' The columns carry data property names, but AutoGenerateColumns is off and the rows are
        ' added by hand below.
        PilihColumn.DataPropertyName = DbColumns.IsChecked
        GroupNameColumn.DataPropertyName = DbColumns.GroupName
        GroupNoColumn.DataPropertyName = DbColumns.GroupNo
        VDataGridView1.AutoGenerateColumns = False
        Binding.BindContactSourceComboBox(SourceMultiColumnComboBox, True)
        Dim listContactGroup As List(Of ContactGroup) = Nothing
        ' In Edit mode the contact's group links are read with a filter that matches the
        ' contact-number column to the edited contact's number.
        If _state = StatusForm.Edit Then
            listContactGroup = SQL.SelectTable(Of ContactGroup)(DbColumns.ContactNo & "=" & _EditedObject.ContactNo)
        ElseIf _state = StatusForm.View Then
            ' View mode rebuilds the contact from the log's serialized old object. EditedObject is
            ' then cleared, even when OldObject is Nothing.
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim allobj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(allobj, listContactGroup)
                End If
                _EditedObject = Nothing
            End If
            ' View is read-only, so both save buttons are disabled.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If

        ' Every group gets a grid row. A row is ticked when listContactGroup holds a link with the
        ' same group number, so with no list all rows stay unticked.
        Dim bg = SQL.SelectTable(Of Group)()
        For Each t In bg
            Dim index = VDataGridView1.Rows.Add
            Dim row = VDataGridView1.Rows.Item(index)
            row.Cells(GroupNameColumn.Index).Tag = t
            row.Cells(GroupNameColumn.Index).Value = t.GroupName
            row.Cells(GroupNoColumn.Index).Value = t.GroupNo

            If Not listContactGroup Is Nothing Then
                Dim values = listContactGroup.Where(Function(p) p.GroupNo = t.GroupNo).Select(Function(p) p)
                If values.Count > 0 Then
                    row.Cells(PilihColumn.Index).Value = True
                End If
            End If
        Next

        If _state = StatusForm.Edit Then
            ' Both save buttons follow the user's update permission for contacts.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Contact, ObjectTypes.Table)
            NextButton.Enabled = SaveButton.Enabled
            ContactNameNameMultiTypeTextBox.Text = _EditedObject.ContactName
            TeleponMultiTypeTextBox.Text = _EditedObject.PhoneNumber
            SourceMultiColumnComboBox.SelectedValue = _EditedObject.ContactSourceNo
            ' This reverses the mapping done in Save: the stored RefNo is looked up by record
            ' number and that record's ID is shown. If nothing matches, the Ref box stays empty.
            If CInt(SourceMultiColumnComboBox.SelectedValue) = 2 Then
                Dim cust = SQL.SelectObject(Of Customer)(DbColumns.CustomerNo, _EditedObject.RefNo)
                If Not cust Is Nothing Then
                    RefMultiTypeTextBox.Text = cust.CustomerID
                End If
            ElseIf CInt(SourceMultiColumnComboBox.SelectedValue) = 5 Then
                Dim cust = SQL.SelectObject(Of Collector)(DbColumns.CollectorNo, _EditedObject.RefNo)
                If Not cust Is Nothing Then
                    RefMultiTypeTextBox.Text = cust.CollectorID
                End If
            ElseIf CInt(SourceMultiColumnComboBox.SelectedValue) = 3 Then
                Dim supplier = SQL.SelectObject(Of Supplier)(DbColumns.SupplierNo, _EditedObject.RefNo)
                If Not supplier Is Nothing Then
                    RefMultiTypeTextBox.Text = supplier.SupplierID
                End If
            ElseIf CInt(SourceMultiColumnComboBox.SelectedValue) = 4 Then
                Dim salesman = SQL.SelectObject(Of Salesman)(DbColumns.SalesmanNo, _EditedObject.RefNo)
                If Not salesman Is Nothing Then
                    RefMultiTypeTextBox.Text = salesman.SalesmanID
                End If
            End If

            Try
                ' Finds a contact by the edited contact's file name and loads ImageFolder\FileName
                ' if that file exists; for example, folder Img and file a.png give Img\a.png.
                ' ImagePath is set so that a re-save keeps the name. Any error leaves the picture
                ' empty.
                Dim ct = SQL.SelectObject(Of Contact)(DbColumns.FileName, _EditedObject.FileName)
                If Not ct Is Nothing Then
                    Dim folder As String = MySettings.ImageFolder
                    Dim savedpath As String = folder & "\" & ct.FileName
                    If My.Computer.FileSystem.FileExists(savedpath) Then
                        PictureBox1.Image = ScaleImage(Image.FromFile(savedpath), PictureBox1.Height, PictureBox1.Width)
                        ImagePath = savedpath
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Fills the fields from a deserialized log entry and hands its group links back through
    ''' DataDetail. A list that is Nothing, is empty or has no Contact leaves DataDetail unchanged
    ''' and the fields blank.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object), ByRef DataDetail As List(Of ContactGroup))
        If Not (Allobj Is Nothing OrElse Allobj.Count <= 0) Then
            Dim bg As Contact = Allobj.OfType(Of Contact).FirstOrDefault
            If bg Is Nothing Then Exit Sub
            DataDetail = Allobj.OfType(Of ContactGroup).ToList

            ContactNameNameMultiTypeTextBox.Text = bg.ContactName
            TeleponMultiTypeTextBox.Text = bg.PhoneNumber
            ' Same source-to-record lookup as in the Edit branch of the load handler.
            SourceMultiColumnComboBox.SelectedValue = bg.ContactSourceNo
            If CInt(SourceMultiColumnComboBox.SelectedValue) = 2 Then
                Dim cust = SQL.SelectObject(Of Customer)(DbColumns.CustomerNo, bg.RefNo)
                If Not cust Is Nothing Then
                    RefMultiTypeTextBox.Text = cust.CustomerID
                End If
            ElseIf CInt(SourceMultiColumnComboBox.SelectedValue) = 5 Then
                Dim cust = SQL.SelectObject(Of Collector)(DbColumns.CollectorNo, bg.RefNo)
                If Not cust Is Nothing Then
                    RefMultiTypeTextBox.Text = cust.CollectorID
                End If
            ElseIf CInt(SourceMultiColumnComboBox.SelectedValue) = 3 Then
                Dim supplier = SQL.SelectObject(Of Supplier)(DbColumns.SupplierNo, bg.RefNo)
                If Not supplier Is Nothing Then
                    RefMultiTypeTextBox.Text = supplier.SupplierID
                End If
            ElseIf CInt(SourceMultiColumnComboBox.SelectedValue) = 4 Then
                Dim salesman = SQL.SelectObject(Of Salesman)(DbColumns.SalesmanNo, bg.RefNo)
                If Not salesman Is Nothing Then
                    RefMultiTypeTextBox.Text = salesman.SalesmanID
                End If
            End If

            Try
                ' Unlike the load handler, this uses the logged file name directly, so a blank
                ' name loads no picture.
                If Not bg.FileName Is Nothing AndAlso bg.FileName.Trim <> "" Then
                    Dim folder As String = MySettings.ImageFolder
                    Dim savedpath As String = folder & "\" & bg.FileName
                    If My.Computer.FileSystem.FileExists(savedpath) Then
                        PictureBox1.Image = ScaleImage(Image.FromFile(savedpath), PictureBox1.Height, PictureBox1.Width)
                        ImagePath = savedpath
                    End If
                End If
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        ' Cancel keeps FormClosing from refreshing the contact list, unless contacts were saved
        ' with Lanjut.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub BrowseImageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseImageButton.Click
        ' The chosen image is scaled to the picture box size. On Save, only the file name part of
        ' the path reaches the contact.
        Using open As New OpenFileDialog
            With open
                .FileName = ""
                .Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg"
                .Multiselect = False
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    PictureBox1.Image = ScaleImage(Image.FromFile(.FileName), PictureBox1.Height, PictureBox1.Width)
                    ImagePath = .FileName
                End If
            End With
        End Using
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' ImagePath is left as it is. Save sees the empty box and clears the file name.
        PictureBox1.Image = Nothing
    End Sub

    Private Sub BrowseContactButton_Click(sender As Object, e As EventArgs) Handles BrowseContactButton.Click
        ' Without a chosen source there is nothing to browse. Sources outside 2 to 5 open no
        ' dialog.
        If SourceMultiColumnComboBox.SelectedValue Is Nothing Then
            Exit Sub
        End If
        Dim frm As New BrowseForm
        If CInt(SourceMultiColumnComboBox.SelectedValue) = 2 Then
            frm.BrowseType = BrowseForm.BrowseTypes.Customer
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim cust As Customer = frm.SelectedObject
                RefMultiTypeTextBox.Text = cust.CustomerID
            End If
        ElseIf CInt(SourceMultiColumnComboBox.SelectedValue) = 5 Then
            frm.BrowseType = BrowseForm.BrowseTypes.Collector
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim cust As Collector = frm.SelectedObject
                RefMultiTypeTextBox.Text = cust.CollectorID
            End If
        ElseIf CInt(SourceMultiColumnComboBox.SelectedValue) = 3 Then
            frm.BrowseType = BrowseForm.BrowseTypes.Supplier
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim cust As Supplier = frm.SelectedObject
                RefMultiTypeTextBox.Text = cust.SupplierID
            End If
        ElseIf CInt(SourceMultiColumnComboBox.SelectedValue) = 4 Then
            frm.BrowseType = BrowseForm.BrowseTypes.Salesman
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim salesman As Salesman = frm.SelectedObject
                ' Only the salesman branch checks for a Nothing selection before reading its ID.
                If Not salesman Is Nothing Then
                    RefMultiTypeTextBox.Text = salesman.SalesmanID
                End If
            End If
        End If

        ' The browse form is disposed whether or not a dialog was shown.
        frm.Dispose()
    End Sub
End Class
