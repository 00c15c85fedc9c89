' Shows a dialog for creating, editing or viewing a ticket department: a name plus the set of
' users chosen by selecting rows in a user grid. The caller sets EditedObject, EditedUserLog and
' Status before showing the form. Load then fills the grid and, depending on Status, preselects
' users from the database or from a logged XML snapshot. Save builds a department and one detail
' record per selected user and writes them through SQL. Closing refreshes the department list when
' anything was saved.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Dev

Public Class TicketDepartmentForm
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Private _EditedObject As TicketDepartment
    Private _state As StatusForm = StatusForm.None
    Private _HasSaved As Boolean = False

    Public Event StatusFormChanged(sender As Object, e As StatusForm)
    Private _EditedUserLog As UserLog
    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Public Property EditedObject() As TicketDepartment
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As TicketDepartment)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' The event is raised before _state is assigned, so handlers must read the new value from the
    ''' event argument rather than from Status. Assigning the current value again raises nothing.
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

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Public Sub SetbuttonBackColor()
        NextButton.BackColor = My.Forms.MainForm.ThemeColor
        SaveButton.BackColor = My.Forms.MainForm.ThemeColor
        CloseButton.BackColor = My.Forms.MainForm.ThemeColor
        ' The setting is a percentage: a value of 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
 

    Private Sub TicketDepartmentForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub


    Private Sub TicketDepartmentForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The list refreshes when the dialog ends with OK or records were saved through
        ' save-and-continue; the Close button sets Cancel, so closing without any save skips it.
        If Me.DialogResult = DialogResult.OK OrElse _HasSaved Then
            RefreshTicketDepartment()
        End If
    End Sub
    Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)

        'Grid View
        CreateColumns(GridView1)
        ' The Edit and View branches below select rows by loop index. They re-query the same User
        ' table, so user i in their list is assumed to be grid row i.
        GridControl1.DataSource = SQL.SelectTable(Of User)(Nothing)
        '========
        If _state = StatusForm.Edit Then


            ' Save and Save-and-continue are enabled only when the current user has update rights
            ' on the ticket department form.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.TicketDepartment, ObjectTypes.Form)
            NextButton.Enabled = SaveButton.Enabled
            CategoryNameMultiTypeTextBox.Text = _EditedObject.TicketDepartmentName
            Dim ListUser As List(Of User) = SQL.SelectTable(Of User)(Nothing)
            Dim ListSelectedUser As List(Of TicketDepartmentDetail) = SQL.SelectTable(Of TicketDepartmentDetail)(DbColumns.TicketDepartmentNo, CObj(EditedObject.TicketDepartmentNo), "")
            For i As Integer = 0 To ListUser.Count - 1
                Dim user As User = ListUser(i)
                ' Usernames are compared case-insensitively, so a detail row with "admin" selects
                ' the user "ADMIN".
                Dim obj = From p In ListSelectedUser Where p.Username.ToUpper() = user.UserName.ToUpper() Select p
                If obj.Count > 0 Then


                    GridView1.SelectRow(i)
                End If
            Next
        ElseIf _state = StatusForm.View Then
            If EditedUserLog IsNot Nothing Then


                If EditedUserLog.OldObject IsNot Nothing Then
                    ' The log stores the department and its detail rows as XML. Deserializing
                    ' yields a mixed object list that LoadLogData splits by type.
                    Dim Allobj = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(Allobj)

                End If
                ' Clearing the edited object leaves the form as a read-only snapshot that is not
                ' tied to a live record.
                _EditedObject = Nothing
            End If

            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled

        End If
        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' Only the first TicketDepartment in the list is used. If the list has none, the name
            ' and the user selection stay empty.
            Dim ticketdep As TicketDepartment = Allobj.OfType(Of TicketDepartment)().FirstOrDefault()
            If ticketdep Is Nothing Then
                Exit Sub
            End If
            CategoryNameMultiTypeTextBox.Text = ticketdep.TicketDepartmentName
            Dim ListUser As List(Of User) = SQL.SelectTable(Of User)(Nothing)
            Dim ListSelectedUser As List(Of TicketDepartmentDetail) = Allobj.OfType(Of TicketDepartmentDetail)().ToList()

            For i As Integer = 0 To ListUser.Count - 1
                Dim user As User = ListUser(i)
                Dim obj = From p In ListSelectedUser Where p.Username.ToUpper() = user.UserName.ToUpper() Select p
                If obj.Count > 0 Then
                    GridView1.SelectRow(i)

                End If
            Next

        End If

    End Sub
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As TicketDepartmentForm.StatusForm) _
        Handles Me.StatusFormChanged
        ' Every status other than Add, including View and None, gets the edit title.
        If e = StatusForm.Add Then
            Me.Text = "Ticket Department [Baru]"
        Else
            Me.Text = "Ticket Department[Ubah]"
        End If

    End Sub

    Private Sub ClearField()


        CategoryNameMultiTypeTextBox.Clear()
        CategoryNameMultiTypeTextBox.Focus()
        GridView1.ClearSelection()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' Saving does nothing in View or None, so it runs only in Add or Edit.
        If Status <> StatusForm.View And Status <> StatusForm.None Then

            If CategoryNameMultiTypeTextBox.Text.Trim = "" Then
                ShowCategoryNameWarning()
                CategoryNameMultiTypeTextBox.Focus()
                Return
            End If

            Dim newACL As New TicketDepartment
            If _state = StatusForm.Add Then
                ' A new number comes from SQL.GenerateNo and must fit in a Byte. Any value above
                ' 255 makes CByte throw an OverflowException.
                newACL.TicketDepartmentNo = CByte(SQL.GenerateNo(DbTable.TicketDepartment, DbColumns.TicketDepartmentNo))
            Else
                newACL.TicketDepartmentNo = _EditedObject.TicketDepartmentNo
                ' The record is re-read so the save works on the current database copy. If another
                ' user deleted it meanwhile, the user may save it again as a new record.
                Dim ACL = SQL.SelectObject(Of TicketDepartment)(DbColumns.TicketDepartmentNo, _EditedObject.TicketDepartmentNo, "")
                If ACL Is Nothing Then
                    If ShowReSave() = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                        ' Switching to Add keeps the old department number on newACL. The insert
                        ' below then reuses that number instead of generating one.
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = ACL
                    ' newACL now refers to the same object as _EditedObject, so the name change
                    ' below also appears on the edited object.
                    newACL = ACL
                End If
            End If
            newACL.TicketDepartmentName = CategoryNameMultiTypeTextBox.Text

            Dim ListTicketDepartmentDetail As New List(Of TicketDepartmentDetail)

            Dim ListSelectedUser = New List(Of Object)



            Dim indexes() As Integer = GridView1.GetSelectedRows()

            For i As Integer = 0 To indexes.Length - 1

                Dim ind As Integer = indexes(i)
                ' Group row handles carry no User, so they are skipped.
                If GridView1.IsGroupRow(ind) Then
                    Continue For
                End If
                ListSelectedUser.Add(GridView1.GetRow(ind))
            Next
            For Each objusr As Object In ListSelectedUser
                Dim tickdepdetail As New TicketDepartmentDetail
                Dim usr As User = Nothing


                ' Depending on how the grid is bound, a row can be a DataRowView, a DataRow or a
                ' User. Each case is turned into a User so its username can be read.
                If TypeOf objusr Is DataRowView Then
                    usr = Linq.LinQDataset.DataRowToObject(Of User)(DirectCast(objusr, DataRowView).Row)
                ElseIf TypeOf objusr Is DataRow Then
                    usr = Linq.LinQDataset.DataRowToObject(Of User)(DirectCast(objusr, DataRow))
                Else
                    usr = DirectCast(objusr, User)
                End If


                tickdepdetail.TicketDepartmentNo = newACL.TicketDepartmentNo
                tickdepdetail.Username = usr.UserName
                ListTicketDepartmentDetail.Add(tickdepdetail)
            Next

            Dim result As Boolean = False
            Dim NotificationString As XElement = Nothing
            Dim listoftickdept As New List(Of TicketDepartment)

            If _state = StatusForm.Add Then
                result = SQL.SaveTicketDepartment(newACL, ListTicketDepartmentDetail, NotificationString, True)
            Else   'edit
                listoftickdept.Add(_EditedObject)
                ' An edit is a delete followed by a fresh insert of the department and all its
                ' detail rows. If the delete fails, result stays False and the save-failed message
                ' is shown.
                If SQL.DeleteTicketDepartmentWithSP(listoftickdept, NotificationString, False) Then
                    result = SQL.SaveTicketDepartment(newACL, ListTicketDepartmentDetail, NotificationString, False)
                End If

            End If
            If result Then
                If IsNext Then
                    ' Answering Yes keeps the dialog open in Add mode with cleared fields.
                    ' _HasSaved then makes the closing handler refresh the list even if the dialog
                    ' ends with Cancel.
                    If ShowSaveAndContinue() = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                        _HasSaved = True
                        Me.Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()

                    End If
                Else
                    ' A plain save hands the saved department back through EditedObject for the
                    ' caller to read after the dialog returns OK.
                    _EditedObject = newACL
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                ShowSaveFailed()

            End If
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)

    End Sub

    ''' <summary>
    ''' Shared, so any GridView can get the same single Username column. Its FieldName must match
    ''' the username column of the bound User data.
    ''' </summary>
    Public Shared Sub CreateColumns(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView)
        With grid.Columns
            Dim colUser As New DevExpress.XtraGrid.Columns.GridColumn()
            With colUser
                .VisibleIndex = 1
                .Caption = "Username"
                .FieldName = DbColumns.UserName
            End With
            .Add(colUser)


        End With

    End Sub
End Class
