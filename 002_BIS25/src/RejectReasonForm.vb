' Adds, edits or views one reject reason record through a single name textbox. Status decides the
' window title through StatusFormChanged, and at load time it decides which buttons are enabled
' and where the name comes from: the edited object in Edit mode, or the deserialized old object of
' a user log in View mode. Status and EditedObject are read in Load, so they are set before the
' form is shown. The Save and Next buttons both run Save, which inserts a new record or replaces
' the stored one. Closing the form refreshes the list after an OK close or a continued Next save.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports IxroRel.Objects
Imports IxroRel.Control

Public Class RejectReasonForm

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Raised only when Status changes to a different value.
    ''' </summary>
    Public Event StatusFormChanged(sender As Object, e As StatusForm)

    Public Property EditedUserLog As UserLog

    Private _EditedObject As RejectReason
    Public Property EditedObject As RejectReason
        Get
            Return _EditedObject
        End Get
        Set(value As RejectReason)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' While the state stays None, Save does nothing and Load leaves the buttons as designed.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only when the user continues after a Next save, so the list still refreshes on a later
    ''' Cancel close.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Property Status As StatusForm
        Get
            Return _state
        End Get

        Set(value As StatusForm)
            ' The event fires before _state is assigned, so handlers that read Status during the
            ' event still see the old value.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor

        ' Transparancy is treated as a percentage: a setting of 80 gives an opacity of 0.8.
        Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub TicketCategoryForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub TicketCategoryForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The list refreshes on an OK close, or on any close after a record was saved with Next.
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshRejectReason()
        End If
    End Sub

    Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If IsInitializing = False Then SetStatusLoading()
        SetbuttonBackColor()

        SetFormIcon(Me)

        ' In Edit mode, Next follows the same update permission as Save.
        If _state = StatusForm.Edit Then
            ''save
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.RejectReason, Query.ObjectTypes.Master)
            ''next
            NextButton.Enabled = SaveButton.Enabled

            RejectReasonNameMultiTypeTextBox.Text = _EditedObject.RejectReasonName
        ElseIf _state = StatusForm.View Then
            ' Without a user log, View mode still shows an empty name, and both buttons are
            ' disabled either way.
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim list = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(list)
                End If
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If IsInitializing = False Then SetStatusReady()
    End Sub

    Private Sub LoadLogData(ByVal AllObj As List(Of Object))
        ' When AllObj is Nothing, the null-conditional comparison yields Nothing, which If treats
        ' as False, so the textbox is left unchanged.
        If AllObj?.Count > 0 Then
            ' Only the first RejectReason in the list is shown. Items of other types are ignored.
            Dim obj = AllObj.OfType(Of RejectReason)().FirstOrDefault
            If obj Is Nothing Then Return

            RejectReasonNameMultiTypeTextBox.Text = obj.RejectReasonName
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Reject Reason [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Reject Reason [View]"
        Else
            Me.Text = "Reject Reason [Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        RejectReasonNameMultiTypeTextBox.Clear()
        RejectReasonNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(IsNext As Boolean)
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            ' A name made only of spaces counts as empty.
            If RejectReasonNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowRejectReasonNameWarning()
                RejectReasonNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim RejectReason As New RejectReason

            If _state = StatusForm.Add Then
                RejectReason.RejectReasonNo = SQL.GenerateNo(DbTable.RejectReasons, DbColumns.RejectReasonNo)
            Else
                RejectReason.RejectReasonNo = _EditedObject.RejectReasonNo

                ' The stored record is reloaded to check whether it still exists. If it is gone
                ' and the user agrees to re-save, the state switches to Add but the object keeps
                ' the old number, so it is then inserted through the Add path under that number.
                Dim newticketcategory = SQL.SelectObject(Of RejectReason)(DbColumns.RejectReasonNo, _EditedObject.RejectReasonNo, "")

                If newticketcategory Is Nothing Then
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    ' A clone of the fresh record becomes the row to delete. The fetched instance
                    ' itself receives the new name and is saved.
                    _EditedObject = Clone(newticketcategory)
                    RejectReason = newticketcategory
                End If
            End If

            RejectReason.RejectReasonName = RejectReasonNameMultiTypeTextBox.Text

            Dim IsSuccess As Boolean = False

            Dim ListTicketCategory As New List(Of RejectReason)

            If _state = StatusForm.Add Then
                Dim ElementToBeSaved As XElement = Nothing
                IsSuccess = SQL.SaveRejectReason(RejectReason, ElementToBeSaved, True)
            Else
                Dim ElementToBeDeleted As XElement = Nothing
                ListTicketCategory.Add(_EditedObject)

                ' An edit is a delete followed by a save, and the delete's XElement is passed on
                ' to the save. If the delete fails, nothing is saved and IsSuccess stays False, so
                ' the failure message is shown.
                If SQL.DeleteRejectReasonWithSP(ListTicketCategory, ElementToBeDeleted, False) Then
                    IsSuccess = SQL.SaveRejectReason(RejectReason, ElementToBeDeleted, False)
                End If
            End If

            If IsSuccess Then
                If IsNext Then
                    ' If the user continues, the form resets to Add with an empty field for the
                    ' next entry. Otherwise it closes with OK.
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Me.Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    ' The saved object stays in EditedObject, so the caller can read it after the
                    ' form closes.
                    _EditedObject = RejectReason
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                MessageBox.ShowSaveFailed()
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
