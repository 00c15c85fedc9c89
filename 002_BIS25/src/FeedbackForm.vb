' Windows Forms dialog for adding, editing or viewing one Feedback record, made of a name and a
' type number. The caller sets Status, and EditedObject for Edit or EditedUserLog for View, before
' the form loads. The Load handler then fills the controls to match the Status. Save checks the
' inputs and either inserts a record under a newly generated number, or re-reads the stored record
' and passes it through SQL.DeleteFeedbackWithSP before saving the new values. A successful save
' closes the form with DialogResult OK. Close returns Cancel.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Public Class FeedbackForm
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Used only in View mode: its OldObject holds the XML of an earlier state, which is
    ''' deserialized and shown read-only.
    ''' </summary>
    Public Property EditedUserLog As UserLog

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Private _EditedObject As New Feedback
    Public Property EditedObject() As Feedback
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Feedback)
            _EditedObject = value
        End Set
    End Property

    Private _state As StatusForm = StatusForm.None
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires only on a real change and before _state is updated, so a handler
            ' reading Status would still see the old value. The title handler uses e instead.
            If Not (value = _state) Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        MyBase.DialogResult = DialogResult.Cancel
        MyBase.Close()
    End Sub

    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' Transparancy is treated as a percentage, so a setting of 80 gives an Opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The instance is disposed as soon as it closes, so it cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Public Sub LoadData()
        ' The Next button always follows the Save button's permission.
        SaveButton.Enabled = SQL.CanUpdate(86, ObjectTypes.Form)
        NextButton.Enabled = Me.SaveButton.Enabled
        CategoryNameMultiTypeTextBox.Text = _EditedObject.FeedbackName
        RoomStatusMultiColumnComboBox.SelectedValue = _EditedObject.FeedbackTypeNo

    End Sub

    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then
            ' Items that are not Feedback are ignored, and only the first Feedback is shown. With
            ' none, the controls stay as Load left them.
            Dim oAgent = Allobj.OfType(Of Feedback)()
            Dim obj As Feedback = oAgent.FirstOrDefault
            If obj Is Nothing Then Exit Sub
            CategoryNameMultiTypeTextBox.Text = obj.FeedbackName
            RoomStatusMultiColumnComboBox.SelectedValue = obj.FeedbackTypeNo
        End If

    End Sub
    Private Sub CategoryForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        SetbuttonBackColor()
        SetFormIcon(Me)
        Binding.BindFeedbackToComboBox(RoomStatusMultiColumnComboBox)

        ' Gives Add mode a default type. Edit and View then overwrite it with the record's own
        ' value.
        RoomStatusMultiColumnComboBox.SelectedIndex = 0
        If _state = StatusForm.Edit Then
            LoadData()
        ElseIf _state = StatusForm.View Then
            If Not _EditedUserLog Is Nothing AndAlso Not _EditedUserLog.OldObject Is Nothing Then
                LoadLogData(SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType))
            End If

            ' View mode blocks saving twice: here through the buttons, and in Save through its
            ' status check.
            Me.SaveButton.Enabled = False
            NextButton.Enabled = Me.SaveButton.Enabled
        End If
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Feedback [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Feedback [View]"
        Else
            ' Edit and None both get the edit title.
            Me.Text = "Feedback [Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        CategoryNameMultiTypeTextBox.Clear()
        CategoryNameMultiTypeTextBox.Focus()
        RoomStatusMultiColumnComboBox.SelectedValue = Nothing
    End Sub

    Private Sub Save(IsNext As Boolean)
        ' Save does nothing in View or None mode.
        If Not _state = StatusForm.View And Not _state = StatusForm.None Then
            If CategoryNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowLokerNameWarning()
                CategoryNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If RoomStatusMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowFeedbackTypeWarning()
                RoomStatusMultiColumnComboBox.Focus()
                Exit Sub
            End If

            Dim newObj As New Feedback

            If _state = StatusForm.Add Then
                newObj.FeedbackNo = SQL.GenerateNo(DbTable.Feedback, DbColumns.FeedbackNo)
            Else
                newObj.FeedbackNo = _EditedObject.FeedbackNo
                ' The record is re-read by its number. If it is gone and the user agrees to save
                ' again, Status becomes Add, so the later branch inserts it under its existing
                ' FeedbackNo rather than a generated one.
                Dim dObj As Feedback = SQL.SelectObject(Of Feedback)(DbColumns.FeedbackNo, _EditedObject.FeedbackNo, "")
                If dObj Is Nothing Then
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = dObj
                    ' newObj starts from the stored copy, so any fields not on this form keep
                    ' their stored values.
                    newObj = dObj
                End If
            End If

            newObj.FeedbackName = CategoryNameMultiTypeTextBox.Text()
            ' The combo value is converted to Byte, so type numbers must fit in 0 to 255.
            newObj.FeedbackTypeNo = CType(RoomStatusMultiColumnComboBox.SelectedValue, Byte)

            Dim IsSaved As Boolean = False

            Dim olObjects = New List(Of Feedback)

            If _state = StatusForm.Add Then

                IsSaved = SQL.SaveFeedback(newObj, Nothing, True)
            Else
                ' oXElement starts as Nothing and goes to DeleteFeedbackWithSP. Whatever that call
                ' leaves there is passed to SaveFeedback with False, whereas the Add path passes
                ' Nothing with True.
                Dim oXElement As Xml.Linq.XElement = Nothing
                olObjects.Add(_EditedObject)
                SQL.DeleteFeedbackWithSP(olObjects, oXElement, False)

                IsSaved = SQL.SaveFeedback(newObj, oXElement, False)
            End If

            If IsSaved Then
                If IsNext Then
                    ' Answering Yes keeps the form open in Add mode with empty fields, so the next
                    ' save creates another record. No closes the form with OK.
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()

                    Else
                        MyBase.DialogResult = Windows.Forms.DialogResult.OK
                        MyBase.Close()
                    End If
                Else
                    MyBase.DialogResult = Windows.Forms.DialogResult.OK
                    MyBase.Close()
                End If
            Else
                ' On failure the form stays open and keeps the entered values, so the user can try
                ' again.
                MessageBox.ShowSaveFailed()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Save closes the form after a successful save, while Next offers to keep adding records.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

End Class
