' Provides a dialog for adding, editing or viewing one locker status record, which holds a name
' and an RGB color. The Status property sets the mode, and a change of mode raises
' StatusFormChanged, which retitles the window. Load reads the mode once to fill the fields from
' EditedObject or from the serialized old object of EditedUserLog, so callers set these before
' showing the form. Save checks the name, builds or reloads the record, writes it through SQL and
' sets _HasSaved, which makes FormClosing call RefreshLokerStatus.
Imports ZENTAVIO

Public Class LockerStatusForm

#Region "Properties"
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Private _EditedUserLog As ZENTAVIO.UserLog
    Private _EditedObject As ZENTAVIO.LokerStatus
    Public Property EditedUserLog() As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As ZENTAVIO.UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Public Property EditedObject() As ZENTAVIO.LokerStatus
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As ZENTAVIO.LokerStatus)
            _EditedObject = value
        End Set
    End Property
#End Region

#Region "Functions"
    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        ' Divides the transparency setting by 100, so a setting of 80 gives an opacity of 0.8.
        Opacity = BISFramework.MySettings.Transparancy / 100
    End Sub

    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)
    Public Event StatusFormChanged As StatusFormChangedEventHandler

    Private _State As StatusForm = StatusForm.None
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised before _State changes, so a handler that reads Status still sees
            ' the old mode. Assigning the current mode again raises nothing.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed as soon as it closes, so an instance can only be shown once.
        Me.Dispose()
    End Sub

    Private _HasSaved As Boolean = False

    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a successful save sets OK or _HasSaved. Close and Cancel without any save skip the refresh.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshLokerStatus()
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As LockerStatusForm.StatusForm) Handles Me.StatusFormChanged
        ' Every mode other than Add or View, including None, gets the edit title.
        If e = StatusForm.Add Then
            Text = "Status Locker [Baru]"
        ElseIf e = StatusForm.View Then
            Text = "Status Locker [View]"
        Else
            Text = "Status Locker [Ubah]"
        End If
    End Sub

    Private Sub CustomerQForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not IsInitializing Then Call SetStatusLoading()
        SetFormIcon(Me)
        SetbuttonBackColor()

        ' Edit mode needs _EditedObject to be set. Next is enabled only when Save is, and Save
        ' follows the user's update permission.
        If _State = StatusForm.Edit Then
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.LockerStatus, BISFramework.Query.ObjectTypes.Menu)
            NextButton.Enabled = SaveButton.Enabled
            DepartmentNameMultiTypeTextBox.Text = _EditedObject.LokerStatusName
            ColorLabel.BackColor = Color.FromArgb(_EditedObject.Red, _EditedObject.Green, _EditedObject.Blue)

        ElseIf _State = StatusForm.View Then
            ' View mode shows the logged old values and then drops _EditedObject. If the log has
            ' no OldObject, the fields stay empty. Both buttons are disabled in every case.
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim Allobj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(Allobj)
                End If
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        ElseIf _State = StatusForm.Add Then
        End If
        If Not IsInitializing Then Call SetStatusReady()
    End Sub

    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then

            ' Only the first LokerStatus in the list is shown and objects of other types are
            ' ignored. If none is found, the fields are left as they were.
            Dim LokerStatus As ZENTAVIO.LokerStatus = Allobj.OfType(Of ZENTAVIO.LokerStatus).FirstOrDefault

            If LokerStatus Is Nothing Then
                Exit Sub
            End If

            DepartmentNameMultiTypeTextBox.Text = LokerStatus.LokerStatusName
            ColorLabel.BackColor = Color.FromArgb(LokerStatus.Red, LokerStatus.Green, LokerStatus.Blue)
        End If
    End Sub

    Private Sub ClearField()
        DepartmentNameMultiTypeTextBox.Clear()
        ColorLabel.BackColor = Color.White
        DepartmentNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' Save does nothing in View or None mode.
        If _State <> StatusForm.View And _State <> StatusForm.None Then
            If DepartmentNameMultiTypeTextBox.Text.Trim = "" Then
                ShowStatusNameWarning()
                DepartmentNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            Dim LockerStatus As New ZENTAVIO.LokerStatus
            If _State = StatusForm.Add Then
                ' A new record gets its number from SQL.GenerateNo.
                LockerStatus.LokerStatusNo = SQL.GenerateNo(BISFramework.DbTable.LockerStatus, BISFramework.DbColumns.LockerStatusNo)
            Else
                LockerStatus.LokerStatusNo = _EditedObject.LokerStatusNo
                ' The record is read again by its number, so the save works on the stored copy
                ' rather than the one the form was opened with.
                Dim CheckLockerStatuse As ZENTAVIO.LokerStatus = SQL.SelectObject(Of ZENTAVIO.LokerStatus)(BISFramework.DbColumns.LockerStatusNo, _EditedObject.LokerStatusNo)

                If CheckLockerStatuse Is Nothing Then 'Sudah Ke Hapus
                    'Ask Save As New ?
                    If ShowReSave() = MsgBoxResult.Yes Then
                        ' After this switch the record keeps the number set above, and it is saved
                        ' through the Add branch with no delete first.
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = CheckLockerStatuse
                    LockerStatus = CheckLockerStatuse
                End If
            End If
            LockerStatus.LokerStatusName = DepartmentNameMultiTypeTextBox.Text
            ' Only the R, G and B channels of the label color are stored, so alpha is dropped.
            LockerStatus.Red = ColorLabel.BackColor.R
            LockerStatus.Green = ColorLabel.BackColor.G
            LockerStatus.Blue = ColorLabel.BackColor.B

            Dim result As Boolean = False
            Dim Xdoc As XElement
            Dim OldLockerStatus As New List(Of ZENTAVIO.LokerStatus)
            If _State = StatusForm.Add Then
                Xdoc = Nothing
                result = SQL.SaveLokerStatus(LockerStatus, Xdoc, True)
            Else
                Xdoc = Nothing
                ' An edit replaces the stored row: it is deleted and then saved again under the
                ' same number. The return value of the delete is ignored, so result reflects only
                ' the save.
                OldLockerStatus.Add(LockerStatus)
                SQL.DeleteLokerStatusWithSP(OldLockerStatus, Xdoc, False)
                result = SQL.SaveLokerStatus(LockerStatus, Xdoc, True)
            End If

            If result Then
                ' This flag stays set even if the user goes on adding and later leaves with Close,
                ' so closing still triggers the refresh.
                _HasSaved = True
                If IsNext Then
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        ' Switching to Add and clearing _EditedObject makes the next Save generate
                        ' a new number instead of overwriting the record just saved.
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
                ShowSaveFailed()
            End If
        End If
    End Sub
#End Region

#Region "Control's Event"
    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Cancel, with no save made, leaves _HasSaved false, so closing skips the refresh.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        ' The dialog opens with the custom color section expanded, and the label changes only when
        ' the user confirms with OK.
        Using Dialog As New System.Windows.Forms.ColorDialog
        With Dialog
            .AllowFullOpen = True
            .AnyColor = True
            .FullOpen = True
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ColorLabel.BackColor = .Color
            End If
        End With
        End Using
    End Sub

#End Region

End Class
