' Adds or edits one job type by name, or shows the name stored in a user log entry. The caller
' sets EditedObject or EditedUserLog and Status before showing the form, and Load fills the name
' box and sets the buttons for that mode. Save builds a JobType, with a generated number for Add
' or from the stored record for Edit, and writes it. Save-and-continue keeps the form open in Add
' mode and sets a flag so that closing still refreshes the job type list.
Imports ZENTAVIO

Public Class JobTypeForm

#Region "Enum"
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
#End Region
#Region "Class Member Declarations"
    Public Property EditedUserLog As UserLog
    Public Property EditedObject As JobType
    ''' <summary>
    ''' Load and Save read _state directly, and only the Status setter raises StatusFormChanged, so
    ''' assigning _state directly leaves the caption unchanged.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    Private _hasSaved As Boolean = False
#End Region
#Region "Constructors"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region
#Region "Event"
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    Public Property Status As StatusForm
        Set(ByVal value As StatusForm)
            ' The event fires before _state is updated, so a handler that reads Status still sees
            ' the old mode, and setting the current value again raises nothing.
            If Not value = _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
        Get
            Return _state
        End Get
    End Property
#End Region
#Region "Procedure"
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor

        ' Transparancy is treated as a percentage, so 80 gives an Opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
#End Region
#Region "Event"
    Private Sub BrandForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub BrandForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The job type list is refreshed when a save closes with OK, or when records were saved
        ' earlier through save-and-continue, even if the form is then closed with Tutup.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _hasSaved Then
            RefreshJobType()
        End If
    End Sub
    Private Sub BrandForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Allobject As List(Of Object)
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        SetbuttonBackColor()
        SetFormIcon(Me)

        If _state = StatusForm.Edit Then
            ' Both buttons follow the update permission for job types, so a user without it can
            ' open the record but cannot save it.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.JobType, Query.ObjectTypes.TableOrView)
            NextButton.Enabled = SaveButton.Enabled
            JobTypeNameMultiTypeTextBox.Text = _EditedObject.JobTypeName
        ElseIf _state = StatusForm.View Then
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            ' View mode reads the name from the log's OldObject XML, not from EditedObject, which
            ' is then cleared.
            Allobject = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
            LoadLogData(Allobject)
            _EditedObject = Nothing
        End If

        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then
            ' Only the first JobType in the deserialized list is used, and a list without one
            ' leaves the box unchanged.
            Dim JobType As JobType = Allobj.OfType(Of JobType).FirstOrDefault
            If JobType Is Nothing Then Return
            JobTypeNameMultiTypeTextBox.Text = JobType.JobTypeName
        End If
    End Sub
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            ' Every mode other than Add, including View and None, gets the edit caption.
            Me.Text = "Tipe Job [Baru]"
        Else
            Me.Text = "Tipe Job [Ubah]"
        End If

    End Sub
    Private Sub ClearField()
        JobTypeNameMultiTypeTextBox.Clear()
        JobTypeNameMultiTypeTextBox.Focus()
    End Sub
    Private Sub Save(Optional ByVal IsNext As Boolean = False)
        ' View and None never write anything, whichever button is pressed.
        If _state = StatusForm.View OrElse _state = StatusForm.None Then
            Exit Sub
        End If
        ' A blank or whitespace-only name is rejected before any database call.
        If JobTypeNameMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowJobTypeNameWarning()
            JobTypeNameMultiTypeTextBox.Focus()
            Exit Sub
        End If


        Dim EdittedObject As New JobType

        If _state = StatusForm.Add Then
            ' CByte narrows the generated number, so it must lie between 0 and 255 or the
            ' conversion throws.
            EdittedObject.JobTypeNo = CByte(SQL.GenerateNo(DbTable.JobType, DbColumns.JobTypeNo))
        Else
            EdittedObject.JobTypeNo = _EditedObject.JobTypeNo
            ' The record is read again from the database. If it is gone and the user agrees to
            ' re-save, the mode switches to Add and the record is inserted under its old number.
            Dim OldObject As JobType = SQL.SelectObject(Of JobType)(DbColumns.JobTypeNo, _EditedObject.JobTypeNo, "")
            If OldObject Is Nothing Then
                If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                    Status = StatusForm.Add
                Else
                    Exit Sub
                End If
            Else
                _EditedObject = OldObject
                ' Cloning the stored copy keeps the values of every other property, and only the
                ' name is overwritten below.
                EdittedObject = IxroRel.Objects.Reflection.Clone(OldObject)
            End If
        End If

        EdittedObject.JobTypeName = JobTypeNameMultiTypeTextBox.Text

        Dim success As Boolean = False
        Dim alreadyuse As New List(Of JobType)()
        Dim oSQLTrans As System.Xml.Linq.XElement = Nothing

        If _state = StatusForm.Add Then
            success = SQL.SaveJobType(EdittedObject, oSQLTrans, True)
        Else
            ' An edit deletes the old record and then saves the new one, with both calls passing
            ' the same oSQLTrans variable.
            alreadyuse.Add(_EditedObject)
            SQL.DeleteJobTypeWithSP(alreadyuse, oSQLTrans, False)
            success = SQL.SaveJobType(EdittedObject, oSQLTrans, False)
        End If

        If success Then
            If IsNext Then
                If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                    ' This flag makes FormClosing refresh the list even if the form is later
                    ' closed with Cancel.
                    _hasSaved = True
                    Status = StatusForm.Add
                    _EditedObject = Nothing
                    ClearField()
                Else
                    ' Declining to continue closes the form with OK, the same as a plain save.
                    DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            ' On failure the form stays open and keeps the entered name, so the save can be tried
            ' again.
            MessageBox.ShowSaveFailed()
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save()

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        ' The Next button saves and then offers to start a new entry in Add mode.
        Save(True)
    End Sub
#End Region
End Class
