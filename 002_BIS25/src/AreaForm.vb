' Edits one Area record in a dialog that runs in Add, Edit or View mode, set through Status. Load
' fills the name box from EditedObject, or in View mode from the first Area deserialized out of
' EditedUserLog's old object, and sets whether saving is allowed. Both Save and Next call Save,
' which checks the name, builds or reloads the Area, and then either inserts it or deletes and
' re-saves the existing row. Next can keep the form open in Add mode for another entry, and
' _HasSaved then makes closing refresh the area list even when the dialog ends with Cancel.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class AreaForm

    Public Property EditedUserLog As UserLog

    Public Event StatusFormChanged(sender As Object, e As StatusForm)

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Public Property EditedObject As Area
    ''' <summary>
    ''' Starts as None, so the first change to any other mode raises StatusFormChanged. Code inside
    ''' the class reads and writes _state directly.
    ''' </summary>
    Dim _state As StatusForm = StatusForm.None
    Private _HasSaved As Boolean = False
    Property Status As StatusForm
        Get
            Return _state
        End Get
        Set(value As StatusForm)
            If value <> _state Then
                ' The event is raised before _state is updated, so a handler that reads Status
                ' still sees the old mode.
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor

        ' Transparancy is treated as a percentage, so a value of 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub


    Private Sub CategoryForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed once closed, so each use needs a new instance.
        Me.Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The area list is refreshed after a successful save, also when Close follows an area
        ' saved earlier with save-and-continue.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshaArea()
        End If
    End Sub

    Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()

        SetbuttonBackColor()

        SetFormIcon(Me)

        If _state = StatusForm.Edit Then
            ' Next follows the same permission result as Save, so it is never enabled while Save
            ' is disabled.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Area, Query.ObjectTypes.Menu)
            NextButton.Enabled = SaveButton.Enabled
            ' Edit mode expects EditedObject to be set before the form loads.
            CategoryNameMultiTypeTextBox.Text = _EditedObject.AreaName
        Else
            If _state = StatusForm.View Then
                If _EditedUserLog IsNot Nothing Then
                    If _EditedUserLog.OldObject IsNot Nothing Then
                        ' The log keeps the old object as an XML string, which is turned back into
                        ' a list of objects using ListType.
                        Dim Allobj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)

                        LoadLogData(Allobj)
                    End If
                End If

                SaveButton.Enabled = False
                NextButton.Enabled = SaveButton.Enabled
            End If
        End If

        If Not IsInitializing Then SetStatusReady()
    End Sub
    Private Sub LoadLogData(Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count <= 0 Then
            Exit Sub
        End If

        ' Only the first Area in the list is used. An empty list, or one with no Area, leaves the
        ' name box unchanged.
        Dim _Area = Allobj.OfType(Of Area)().FirstOrDefault
        If _Area Is Nothing Then
            Exit Sub
        End If
        CategoryNameMultiTypeTextBox.Text = _Area.AreaName
    End Sub

    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Area [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Area [View]"
        Else
            Me.Text = "Area [Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        CategoryNameMultiTypeTextBox.Clear()
        CategoryNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(IsNext As Boolean)
        ' In View or None mode, Save does nothing and shows no message.
        If _state = StatusForm.View OrElse _state = StatusForm.None Then

        Else
            ' A name made only of spaces is rejected. A name that passes is saved untrimmed.
            If CategoryNameMultiTypeTextBox.Text.Trim = "" Then
                ShowAreaNameWarning()
                CategoryNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim _area As New Area
            If _state = StatusForm.Add Then
                ' CByte throws an OverflowException if the generated number is above 255.
                _area.AreaNo = CByte(SQL.GenerateNo(DbTable.Area, DbColumns.AreaNo))
            Else
                _area.AreaNo = _EditedObject.AreaNo

                Dim obj As Area
                ' The row is reloaded by AreaNo so the save works on the current database copy,
                ' not the object passed in.
                obj = SQL.SelectObject(Of Area)(DbColumns.AreaNo, _EditedObject.AreaNo, "")
                If obj Is Nothing Then
                    ' If the row no longer exists, answering Yes switches the mode to Add. The
                    ' Area is then inserted with its old AreaNo instead of being deleted and
                    ' saved.
                    If ShowReSave() = MsgBoxResult.Yes Then
                        Me.Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = obj
                    _area = obj
                End If
            End If

            _area.AreaName = CategoryNameMultiTypeTextBox.Text

            Dim valid As Boolean = False
            Dim lst As New List(Of Area)
            If _state = StatusForm.Add Then
                valid = SQL.SaveArea(_area, Nothing, True)
            Else
                Dim xelog As Xml.Linq.XElement = Nothing
                lst.Add(_EditedObject)
                ' An edit is done as a delete followed by a save of the same AreaNo, and the xelog
                ' variable from the delete call is passed on to SaveArea.
                SQL.DeleteAreaWithSP(lst, xelog, False)

                valid = SQL.SaveArea(_area, xelog, False)
            End If

            If valid Then
                If IsNext Then
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        ' This remembers that a record was saved, so a later Cancel still
                        ' refreshes the list.
                        _HasSaved = True
                        Me.Status = StatusForm.Add

                        ' Clearing EditedObject while in Add mode makes the next Save generate a
                        ' new number.
                        _EditedObject = Nothing

                        ClearField()
                    Else
                        Me.DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            Else
                ' On failure the form stays open and keeps the entered name.
                ShowSaveFailed()
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub


    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub
End Class
