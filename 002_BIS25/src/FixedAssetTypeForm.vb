' Provides a dialog for adding, editing or viewing one fixed asset type, whose only editable field
' is its name. The mode is held in Status and needs to be set before the form loads, because Load
' reads it to fill the name box, enable the buttons by update permission, or show a past version
' deserialized from a user log. Save checks the name, then either inserts a record under a newly
' generated number or, for an edit, reloads the stored record, deletes it and saves it again with
' the new name. Closing refreshes the shared type list when the dialog ended with OK or a record
' was saved through save-and-continue.
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Public Class FixedAssetTypeForm
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Raised by the Status setter only when the value actually changes; the form's own handler
    ''' uses it to set the window title.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As FixedAssetTypeForm.StatusForm)
    Public Property EditedUserLog As UserLog
    Public Property EditedObject As FixedAssetType

    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set once a save-and-continue succeeds, so a later close through the Cancel path still
    ''' refreshes the type list.
    ''' </summary>
    Private _savedAndContinued As Boolean = False

    Public Property Status As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal Value As StatusForm)
            ' The event fires before _state is assigned, so a handler reading _state still sees
            ' the old mode; assigning the same mode again raises nothing.
            If Value <> _state Then RaiseEvent StatusFormChanged(Me, Value)
            _state = Value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is divided by 100, so a value of 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub


    Private Sub CategoryForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The type list is refreshed when the dialog ends with OK, or when a record was saved
        ' before continuing. The close button sets Cancel.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _savedAndContinued Then
            BISGlobalFunction.RefreshFixedAssetType()
        End If
    End Sub


    Private Sub CategoryForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        If _state = StatusForm.Edit Then
            ' In edit mode both save buttons follow the user's update permission for this module;
            ' add mode leaves them as designed.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.FixedAssetType, Query.ObjectTypes.Menu)
            NextButton.Enabled = SaveButton.Enabled
            CategoryNameMultiTypeTextBox.Text = _EditedObject.FixedAssetTypeName
        ElseIf _state = StatusForm.View Then
            If Not EditedUserLog Is Nothing Then
                If Not EditedUserLog.OldObject Is Nothing Then
                    ' View mode shows the logged old version rather than the current record, and
                    ' EditedObject is then cleared so the form holds no live record.
                    Dim listObject As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(listObject)
                End If
                EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Sub LoadLogData(Allobj As List(Of Object))
        ' A null or empty list, or one without a FixedAssetType, leaves the text box unchanged.
        If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then
            Dim m = TryCast(Allobj.OfType(Of FixedAssetType).FirstOrDefault, FixedAssetType)
            If m Is Nothing Then Exit Sub
            CategoryNameMultiTypeTextBox.Text = m.FixedAssetTypeName
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As FixedAssetTypeForm.StatusForm) Handles Me.StatusFormChanged
        ' Add and View get their own titles; Edit and None share the last one.
        If e = StatusForm.Add Then
            Me.Text = "Tipe Asset [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Tipe Asset [View]"
        Else
            Me.Text = "Tipe Asset [Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        CategoryNameMultiTypeTextBox.Clear()
        CategoryNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(IsNext As Boolean)
        ' Nothing is saved in View or None mode, and a name of only spaces counts as empty.
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            If CategoryNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowCategoryNameWarning()
                CategoryNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            Dim Category = New FixedAssetType
            If _state = StatusForm.Add Then
                ' New records get a freshly generated number, while edits keep the existing one.
                Category.FixedAssetTypeNo = SQL.GenerateNo(DbTable.FixedAssetType, DbColumns.FixedAssetTypeNo)
            Else
                Category.FixedAssetTypeNo = _EditedObject.FixedAssetTypeNo

                ' Reloading by number detects a record removed since the dialog opened.
                Dim tempObject As FixedAssetType = SQL.SelectObject(Of FixedAssetType)(DbColumns.FixedAssetTypeNo, _EditedObject.FixedAssetTypeNo, "")
                If tempObject Is Nothing Then
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        ' After the switch to Add, Category still carries the old number, so the
                        ' record is re-created under that same number.
                        Status = StatusForm.Add ' ganti statusnya jadi add
                    Else
                        Exit Sub ' keluar dari prosedure simpan

                    End If
                Else
                    _EditedObject = tempObject
                    Category = tempObject ' Category di ganti dengan objectlama agar field lain yang tidak di sediakan tidak ikut di timpa
                End If
            End If

            Category.FixedAssetTypeName = CategoryNameMultiTypeTextBox.Text
            Dim result As Boolean = False
            If _state = StatusForm.Add Then
                result = SQL.SaveFixedAssetType(Category, Nothing, True)
            Else
                Dim log As XElement = Nothing
                ' An edit is stored as a delete followed by a save, with the same log element
                ' passed to both calls; if the delete fails no save is tried and the failure
                ' message is shown.
                If SQL.DeleteFixedAssetType(_EditedObject, log, False) Then
                    result = SQL.SaveFixedAssetType(Category, log, False)
                End If
            End If

            If result Then
                If IsNext Then
                    ' Continuing resets the form to Add with an empty, focused name for another
                    ' entry; declining closes with OK just as a plain save does.
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        _savedAndContinued = True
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
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

End Class
