' A dialog for adding, editing or viewing one supplier type name, with the mode held in Status.
' Load fills the text box from EditedObject in Edit mode, or from a user log's serialized old
' object in View mode. Save validates the name and then either inserts a new record or deletes and
' re-saves the existing one. After a save, the form either closes with OK or, through
' save-and-continue, resets to Add for another entry. Closing refreshes the supplier type list
' after any successful save.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class SupplierTypeForm

#Region "Public Properties"
    Public Property EditedUserLog() As ZENTAVIO.UserLog

    Public Property EditedObject() As ZENTAVIO.SupplierType
#End Region

#Region "PublicMethods"
    ''' <summary>
    ''' Opacity comes from a percentage setting, so a Transparancy of 85 gives an opacity of 0.85.
    ''' </summary>
    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
#End Region

#Region "Local Variable"
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' The state starts as None, and in that state Save does nothing, so callers must set Status
    ''' before the user saves.
    ''' </summary>
    Dim _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' This is set only after a save-and-continue, so that closing with Cancel still refreshes the
    ''' list.
    ''' </summary>
    Dim _HasSaved As Boolean = False
#End Region

#Region "Form Event"
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Public Property Status() As StatusForm
        Get
            Status = _State
        End Get
        Set(ByVal Value As StatusForm)
            ' The event is raised before _State is updated, so handlers get the new value in e.
            ' Assigning the current value again does not change the title.
            If Value <> _State Then
                RaiseEvent StatusFormChanged(Me, Value)
            End If
            _State = Value
        End Set
    End Property
#End Region

    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub SupplierTypeForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Refreshes on OK, or when types were saved earlier through save-and-continue, so closing
        ' with Cancel reloads the list only after such a save.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshSupplierType()
        End If
    End Sub

    Private Sub SupplierTypeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' In Edit mode, Next mirrors Save and both follow the update permission for this module.
        If _State = StatusForm.Edit Then
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.TipeSupplier, Query.ObjectTypes.Menu)
            NextButton.Enabled = SaveButton.Enabled
            SupplierNameMultiTypeTextBox.Text = EditedObject.SupplierTypeName
        ElseIf _State = StatusForm.View Then
            If EditedUserLog IsNot Nothing Then
                If EditedUserLog.OldObject IsNot Nothing Then
                    ' The log's old object is deserialized from XML. EditedObject is cleared only
                    ' when a log is present.
                    Dim AllObject As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(AllObject)
                End If
                EditedObject = Nothing
            End If

            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' The first SupplierType in the list is used. If there is none, the text box is left
            ' as it was.
            Dim ItemType As SupplierType = Allobj.OfType(Of SupplierType).FirstOrDefault
            If ItemType Is Nothing Then Exit Sub
            SupplierNameMultiTypeTextBox.Text = ItemType.SupplierTypeName
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As SupplierTypeForm.StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Tipe Supplier [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Tipe Supplier [View]"
        Else
            ' Edit and any other state not listed above, including None, show the [Ubah] title.
            Me.Text = "Tipe Supplier [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ClearField()
        SupplierNameMultiTypeTextBox.Clear()
        SupplierNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' Saving happens only in Add or Edit mode.
        If _State <> StatusForm.View And _State <> StatusForm.None Then
            ' A name made only of whitespace counts as empty.
            If SupplierNameMultiTypeTextBox.Text.Trim = "" Then
                ShowSupplierTypeNameWarning()
                SupplierNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            Dim ResSupplierType As New SupplierType

            If _State = StatusForm.Add Then
                ResSupplierType.SupplierTypeNo = SQL.GenerateNo(DbTable.SupplierTypes, DbColumns.SupplierTypeNo)
            Else
                ResSupplierType.SupplierTypeNo = EditedObject.SupplierTypeNo
                ' The record is re-read by its number. If it no longer exists, the user may
                ' re-save it as new. Switching to Add then sends it down the insert path below,
                ' with the old number kept.
                Dim CheckSupplier = SQL.SelectObject(Of SupplierType)(DbColumns.SupplierTypeNo, EditedObject.SupplierTypeNo, "")
                If CheckSupplier Is Nothing Then
                    If ShowReSave() = vbYes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    ' When the record is found, the database copy replaces both objects, so only
                    ' the name comes from the form.
                    EditedObject = CheckSupplier
                    ResSupplierType = CheckSupplier
                End If
            End If
            'FOR COMMON
            ResSupplierType.SupplierTypeName = SupplierNameMultiTypeTextBox.Text
            'END OF COMMON
            Dim res As Boolean = False
            Dim AllSupplierType As New List(Of SupplierType)
            If _State = StatusForm.Add Then
                res = SQL.SaveSupplierType(ResSupplierType, Nothing, True)
            Else
                Dim xRes As XElement = Nothing
                AllSupplierType.Add(ResSupplierType)
                ' An edit deletes the existing row first and passes the XElement from the delete
                ' into the save call.
                SQL.DeleteSupplierTypeWithSP(AllSupplierType, xRes, False)
                res = SQL.SaveSupplierType(ResSupplierType, xRes, False)
            End If
            If res = True Then
                If IsNext = True Then
                    ' Answering Yes keeps the form open in Add mode with an empty field. Answering
                    ' No closes the form with OK.
                    If ShowSaveAndContinue() = vbYes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        EditedObject = Nothing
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
                ' A failed save leaves the form open with its input intact.
                ShowSaveFailed()
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub
End Class
