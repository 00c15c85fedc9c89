' Edits one ticket category in a dialog that runs in Add, Edit or View mode, kept in Status. Load
' reads the mode, EditedObject and EditedUserLog, so the caller must set them before showing the
' form. Load then fills the name and estimated-day boxes, either from the edited record or from
' the first category deserialized from the log's old XML. Save checks the name, re-reads the
' stored record when editing, and writes through the shared SQL helper. It then closes with OK or,
' after save-and-continue, stays open in Add mode; FormClosing refreshes the list after any
' successful save.
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports BISFramework.Control.MessageBox
Imports System.ComponentModel
Imports IxroRel.Control
Imports IxroRel.Control.MessageBox
Public Class TicketCategoryForm

    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Raised by the Status setter only when the mode actually changes; the form handles it itself
    ''' to set its title.
    ''' </summary>
    Public Event StatusFormChanged(sender As Object, e As StatusForm)

#Region "Property"
    Private _EditedObject As TicketCategory

    Private _state As StatusForm = StatusForm.None
    Private _HasSaved As Boolean = False

    Private _EditedUserLog As UserLog
    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject() As TicketCategory
        Get
            Return _EditedObject
        End Get
        Set(value As TicketCategory)
            _EditedObject = value
        End Set
    End Property

    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(value As StatusForm)
            ' The event fires before _state is assigned, so a handler that reads _state still sees
            ' the old mode and must use the passed value instead.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property
#End Region

#Region "Close"
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region
#Region "App Setting"
    Sub SetbuttonBackColor()
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is a percentage, so a stored 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
#End Region
#Region "Window Form Method"
    Private Sub TicketCategoryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub


    Private Sub TicketCategoryForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The list is refreshed after a successful save, also one made through save-and-continue
        ' before Close. Close sets Cancel, so closing without any save skips it.
        If Me.DialogResult = DialogResult.OK OrElse _HasSaved Then
            RefreshTicketCategory()
        End If

    End Sub
    Private Sub CategoryForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loading and ready status calls are skipped while the form is still initializing; the
        ' field setup in between runs either way.
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        If _state = StatusForm.Edit Then
            ' In Edit mode both save buttons follow the user's update permission for ticket
            ' categories, and Next mirrors Save.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.TicketCategory)
            NextButton.Enabled = SaveButton.Enabled
            CategoryNameMultiTypeTextBox.Text = _EditedObject.TicketCategoryName
            If _EditedObject.EstimatedDay IsNot Nothing Then
                EstimatedDayMultiTypeTextBox.Text = _EditedObject.EstimatedDay
            End If

        ElseIf _state = StatusForm.View Then
            ' View mode shows the logged old values rather than the current record, then drops
            ' EditedObject so nothing can be saved from it.
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim Allobj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    Call LoadLogData(Allobj)
                End If
                ' Placed outside the inner check, so EditedObject is cleared whenever a log is
                ' present, even one without old data.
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
        ' An empty or missing list, or one with no TicketCategory in it, leaves both boxes as they
        ' are.
        If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then
            Dim p As TicketCategory = Allobj.OfType(Of TicketCategory).FirstOrDefault
            If p Is Nothing Then
                Exit Sub
            End If
            CategoryNameMultiTypeTextBox.Text = p.TicketCategoryName
            If p.EstimatedDay IsNot Nothing Then
                EstimatedDayMultiTypeTextBox.Text = p.EstimatedDay
            End If
        End If
    End Sub
#End Region

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As System.Object, ByVal e As TicketCategoryForm.StatusForm) Handles Me.StatusFormChanged
        ' Any other value, including None, falls through to the edit title.
        If e = StatusForm.Add Then
            Me.Text = "Ticket Category [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Ticket Category [View]"
        Else
            Me.Text = "Ticket Category [Ubah]"
        End If
    End Sub

    'Clear the fiel after save and continue
    Private Sub ClearField()
        Me.CategoryNameMultiTypeTextBox.Clear()
        Me.EstimatedDayMultiTypeTextBox.Clear()

        ' Focus goes back to the name box so the next category can be typed straight away.
        CategoryNameMultiTypeTextBox.Focus()
    End Sub


    'Save.
    Private Sub Save(ByVal IsNext As Boolean)
        ' View and None never save, so a click in those modes does nothing.
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            If CategoryNameMultiTypeTextBox.Text.Trim = "" Then
                ShowCategoryNameWarning()
                CategoryNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim objectToSave As New TicketCategory

            If _state = StatusForm.Add Then
                ' A new category gets a freshly generated number; an edit keeps the number of the
                ' record being edited.
                objectToSave.TicketCategoryNo = SQL.GenerateNo(DbTable.TicketCategory, DbColumns.TicketCategoryNo)
            Else
                objectToSave.TicketCategoryNo = _EditedObject.TicketCategoryNo
                '#MC-E100592
                Dim ticketCategory = SQL.SelectObject(Of TicketCategory)(DbColumns.TicketCategoryNo, _EditedObject.TicketCategoryNo)
                ' The record was not found under its number. If the user agrees, the mode switches
                ' to Add. The insert branch below then writes a new row that reuses the old
                ' number, because the number was already copied.
                If ticketCategory Is Nothing Then
                    If ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = ticketCategory
                    ' The freshly read record replaces the edited copy, so the delete below
                    ' targets the stored row and the new values are laid over it.
                    objectToSave = ticketCategory
                End If
            End If

            objectToSave.TicketCategoryName = CategoryNameMultiTypeTextBox.Text
            If EstimatedDayMultiTypeTextBox.Text <> "" Then
                ' A blank box stores no estimate (Nothing) instead of a value.
                objectToSave.EstimatedDay = EstimatedDayMultiTypeTextBox.Text
            Else
                objectToSave.EstimatedDay = Nothing
            End If


            Dim result As Boolean = False
            Dim ObjectListToDelete As New List(Of TicketCategory)
            ' Status may have just been switched to Add above, so this check uses the mode as it
            ' stands after the existence check.
            If _state = StatusForm.Add Then
                result = SQL.SaveTicketCategory(objectToSave, Nothing, True)
            Else
                Dim Logs As XElement = Nothing
                ObjectListToDelete.Add(_EditedObject)
                ' An update is done as a delete of the old row followed by a fresh save. Logs
                ' starts as Nothing and is handed to both calls.
                SQL.DeleteTicketCategoryWithSP(ObjectListToDelete, Logs, False)

                'update
                result = SQL.SaveTicketCategory(objectToSave, Logs, False)
            End If

            If result = True Then
                If IsNext Then
                    ' If the user chooses to continue, the form stays open, empty and in Add mode.
                    ' _HasSaved makes a later close still refresh the list. Any other answer
                    ' closes with OK.
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else

                    ' The saved object is left in EditedObject so the caller can read it after the
                    ' dialog returns.
                    _EditedObject = objectToSave

                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                ' On failure the form stays open in its current mode with the entered values kept.
                ShowSaveFailed()
            End If
        End If

    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Call Save(False)
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Call Save(True)
    End Sub
End Class
