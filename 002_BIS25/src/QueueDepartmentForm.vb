' Provides a WinForms dialog that adds, edits or views one queue department record, with the mode
' held in the Status property and read once when the form loads. In Edit mode, loading re-reads
' the record from the database and fills the text boxes; in View mode it fills them from the old
' object serialized in a user log entry. Save validates the fields, writes a new record or
' replaces the stored one, and either closes the form or resets it for another entry. Closing
' refreshes the department list whenever a save has succeeded.
Imports IxroRel
Imports DevExpress.XtraEditors
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class QueueDepartmentForm

    ''' <summary>
    ''' Save acts only in Add and Edit; View and None make it a no-op, and the title handler treats
    ''' None like Edit.
    ''' </summary>
    Public Enum StatusForm
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum

    Public Delegate Sub StatusFormChangedEventHandler(sender As System.Object, e As StatusForm)
    Public Event StatusFormChanged As StatusFormChangedEventHandler

    Private _EditedObject As QueueDepartment
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Starts as None, so a form shown without setting Status cannot save.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    Private _IsDialog As Boolean = False
    ''' <summary>
    ''' Stays True after the first successful save, even when the user then continues with Next and
    ''' cancels later.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value

        End Set
    End Property

    Public Property EditedObject() As QueueDepartment
        Get
            Return _EditedObject
        End Get
        Set(value As QueueDepartment)
            _EditedObject = value

        End Set
    End Property


    Public Property IsDialog() As Boolean
        Get
            Return _IsDialog
        End Get
        Set(value As Boolean)
            _IsDialog = value

        End Set
    End Property

    ''' <summary>
    ''' The event fires before the field changes, so a handler reading Status still sees the old
    ''' mode; assigning the current mode raises nothing.
    ''' </summary>
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(value As StatusForm)
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Sub SetbuttonBackColor()

        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is a percentage, so for example 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100

    End Sub

    Private Sub CategoryForm_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The list is refreshed when any save succeeded, however the form is closed.
        If Me.DialogResult = DialogResult.OK OrElse _HasSaved Then
            RefreshQueueDepartment()
        End If
    End Sub


    Private Sub CategoryForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim AllObj As List(Of Object)
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)

        If IsDialog Then

            ' A dialog takes one save per opening, so Next stays off in every state.
            NextButton.Enabled = False

        End If

        ' Load reads the field directly, so callers must set Status and EditedObject before the
        ' form is shown.
        If _state = StatusForm.Edit Then

            ' Save and Next follow the update permission that the SQL helper reports for this menu
            ' entry.
            SaveButton.Enabled = SQL.CanUpdate(77, Query.ObjectTypes.Menu)
            NextButton.Enabled = SaveButton.Enabled AndAlso Not IsDialog

            ' Edit mode needs EditedObject set with its QueueDepartmentNo before the form loads;
            ' the record is then re-read, when it still exists, so the fields show stored data.
            Dim storedObject = SQL.SelectObject(Of QueueDepartment)(DbColumns.QueueDepartmentNo, _EditedObject.QueueDepartmentNo, "")
            If storedObject IsNot Nothing Then _EditedObject = storedObject

            DepartmentNameMultiTypeTextBox.Text = _EditedObject.QueueDepartmentName
            StartingNumberMultiTypeTextBox.Text = _EditedObject.StartingNumber

            If _EditedObject.InitialCode IsNot Nothing AndAlso _EditedObject.InitialCode.Trim <> "" Then
                initialMultiTypeTextBox.Text = _EditedObject.InitialCode
            End If

            CurrentNoMultiTypeTextBox.Text = _EditedObject.CurrentNo

        ElseIf _state = StatusForm.View Then

            ' Without a log entry the fields stay empty; with one, only its OldObject snapshot is
            ' shown.
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    AllObj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(AllObj)
                End If

                _EditedObject = Nothing
            End If


            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If

        If Not IsInitializing Then
            SetStatusReady()
        End If

    End Sub
    ''' <summary>
    ''' Fills the fields from the first QueueDepartment in the list; a null or empty list, or one
    ''' without such an object, leaves them untouched.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))

        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then

            Dim EditedObject = Allobj.OfType(Of QueueDepartment).FirstOrDefault

            If EditedObject Is Nothing Then
                Exit Sub
            End If

            DepartmentNameMultiTypeTextBox.Text = EditedObject.QueueDepartmentName
            StartingNumberMultiTypeTextBox.Text = EditedObject.StartingNumber

            ' A blank code leaves the initial box with whatever it already holds.
            If EditedObject.InitialCode IsNot Nothing AndAlso EditedObject.InitialCode.Trim <> "" Then
                initialMultiTypeTextBox.Text = EditedObject.InitialCode
            End If

            CurrentNoMultiTypeTextBox.Text = EditedObject.CurrentNo

        End If

    End Sub
    ''' <summary>
    ''' Add gives "[Baru]", View gives "[View]", and Edit or None gives "[Ubah]".
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Department Antrian [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Department Antrian [View]"
        Else
            Me.Text = "Department Antrian [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Only the name is cleared, so the next record starts with the previous starting number,
    ''' current number and initial code.
    ''' </summary>
    Private Sub ClearField()
        DepartmentNameMultiTypeTextBox.Clear()
        DepartmentNameMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Validates, builds the record, writes it, then closes or resets; IsNext selects the
    ''' save-and-continue prompt.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)

        If _state <> StatusForm.View And _state <> StatusForm.None Then

            If DepartmentNameMultiTypeTextBox.Text.Trim = "" Then

                ShowCityNameWarning()
                DepartmentNameMultiTypeTextBox.Focus()

                Exit Sub
            End If

            If StartingNumberMultiTypeTextBox.Text.Trim = "" Then
                ShowStartingNumber()
                StartingNumberMultiTypeTextBox.Focus()

                Exit Sub
            End If

            Dim QueueDepartment As New QueueDepartment

            ' A new record gets a fresh number from the SQL helper, while an edit keeps the number
            ' it was opened with.
            If _state = StatusForm.Add Then
                QueueDepartment.QueueDepartmentNo = SQL.GenerateNo(DbTable.QueueDepartment, DbColumns.QueueDepartmentNo)
            Else
                QueueDepartment.QueueDepartmentNo = _EditedObject.QueueDepartmentNo
                Dim editlqueueobject = SQL.SelectObject(Of QueueDepartment)(DbColumns.QueueDepartmentNo, _EditedObject.QueueDepartmentNo)
                ' The record was removed since loading; answering Yes switches to Add but keeps
                ' the old number, so the insert below reuses it.
                If editlqueueobject Is Nothing Then
                    If ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    ' Starting from the stored row keeps any fields this form does not edit at
                    ' their stored values.
                    _EditedObject = editlqueueobject
                    QueueDepartment = editlqueueobject
                End If
            End If

            QueueDepartment.QueueDepartmentName = DepartmentNameMultiTypeTextBox.Text
            ' The validation above only rejects blank text; any non-blank value is converted here.
            QueueDepartment.StartingNumber = CInt(StartingNumberMultiTypeTextBox.Text)

            ' A blank current number is stored as 0.
            If CurrentNoMultiTypeTextBox.Text.Trim <> "" Then
                QueueDepartment.CurrentNo = CurrentNoMultiTypeTextBox.TextToInteger
            Else
                QueueDepartment.CurrentNo = 0
            End If

            QueueDepartment.InitialCode = initialMultiTypeTextBox.Text

            Dim Succeed As Boolean = False
            Dim obj As New List(Of QueueDepartment)

            If _state = StatusForm.Add Then
                Succeed = SQL.SaveQueueDepartment(QueueDepartment, Nothing, True)
            Else
                ' An edit deletes the stored row through the stored procedure and then saves the
                ' new one, passing the same ContainerTemp to both calls.
                Dim ContainerTemp As XElement = Nothing
                obj.Add(_EditedObject)
                SQL.DeleteQueueDepartmentWithSP(obj, ContainerTemp, False)

                Succeed = SQL.SaveQueueDepartment(QueueDepartment, ContainerTemp, False)
            End If

            ' Closing with OK, or having set _HasSaved, makes FormClosing refresh the list.
            If Succeed Then
                _HasSaved = True
                If IsNext Then
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        ' Switching to Add retitles the form, and clearing EditedObject makes the
                        ' next save generate a new number.
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                Else
                    DialogResult = DialogResult.OK
                    Me.Close()
                End If

            Else
                ' On failure the form stays open in its current mode, so the user can retry.
                ShowSaveFailed()
            End If
        End If

    End Sub

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub Panel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(sender As System.Object, e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub
End Class
