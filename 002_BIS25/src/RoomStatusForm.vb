' Edits one room status record, which is a name plus a display colour, in Add, Edit or View mode.
' Callers set Status, and EditedObject or EditedUserLog, before the form loads. Load reads the
' mode to fill the fields and enable the buttons. Both Save and Next go through Save, which checks
' the name, resolves the record, writes it, and then either closes with OK or resets to Add for
' another entry. Any close that follows a successful save calls RefreshRoomStatus.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Controller
Imports System.Xml.Serialization
Imports ZENTAVIO.AlriVio.Services
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.XtraReports
Imports System.Linq
Imports System.Xml.Linq
Imports ZENTAVIO.AlriVio.Query

Public Class RoomStatusForm

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' _SavedAndContinued becomes True after a save-and-continue, so FormClosing still refreshes
    ''' even though DialogResult is not OK.
    ''' </summary>
    Private _EditedUserLog As UserLog
    Private _EditedObject As RoomStatus
    Private _SavedAndContinued As Boolean = False
    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Public Property EditedObject As RoomStatus
        Get
            Return _EditedObject
        End Get
        Set(value As RoomStatus)
            _EditedObject = value
        End Set
    End Property

    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        ' The setting is treated as a percentage, so a value of 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub


    Public Event StatusFormChanged(sender As Object, e As StatusForm)

    Private _State As StatusForm = StatusForm.None
    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised before _State is stored, so handlers get the new mode as e while
            ' Status still returns the old one. Assigning the current mode raises nothing.
            If (value <> _State) Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    Private Sub CustomerForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _SavedAndContinued Then
            RefreshRoomStatus()
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        ' Every value other than Add or View, including None and Edit, gets the "[Ubah]" title.
        If e = StatusForm.Add Then
            Me.Text = "Status Room [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Status Room [View]"
        Else
            Me.Text = "Status Room [Ubah]"
        End If
    End Sub

    Private Sub CustomerQForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        SetbuttonBackColor()
        Dim Allobj As List(Of Object)
        If _State = StatusForm.Edit Then
            ' In Edit mode the save permission check sets both buttons, and the fields are filled
            ' from EditedObject, which must therefore be set.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.RoomStatus, ObjectTypes.Master)
            NextButton.Enabled = SaveButton.Enabled
            DepartmentNameMultiTypeTextBox.Text = _EditedObject.RoomStatusName
            ColorLabel.BackColor = Color.FromArgb(_EditedObject.Red, _EditedObject.Green, _EditedObject.Blue)
        ElseIf _State = StatusForm.View Then
            ' With no user log, View mode leaves the fields empty and keeps EditedObject as it
            ' was.
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Allobj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(Allobj)
                End If
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        ElseIf _State = StatusForm.Add Then
        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub LoadLogData(Allobj As List(Of Object))
        ' A null or empty list, or one with no RoomStatus in it, leaves the fields untouched. Only
        ' the first RoomStatus is shown.
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim obj As RoomStatus = Allobj.OfType(Of RoomStatus).FirstOrDefault
            If obj Is Nothing Then
                Exit Sub
            End If
            DepartmentNameMultiTypeTextBox.Text = obj.RoomStatusName
            ColorLabel.BackColor = Color.FromArgb(obj.Red, obj.Green, obj.Blue)

        End If
    End Sub


    Private Sub ClearField()
        DepartmentNameMultiTypeTextBox.Clear()
        ColorLabel.BackColor = Color.White
        DepartmentNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(IsNext As Boolean)
        ' Nothing can be saved in View or None mode, which matches the disabled buttons.
        If _State = StatusForm.View OrElse _State = StatusForm.None Then Exit Sub
        ' A name made only of spaces is rejected, but the untrimmed text is what gets stored.
        If DepartmentNameMultiTypeTextBox.Text.Trim = "" Then
            ShowStatusNameWarning()
            DepartmentNameMultiTypeTextBox.Focus()
            Exit Sub
        End If
        Dim obj As RoomStatus = New RoomStatus
        If _State = StatusForm.Add Then
            obj.RoomStatusNo = SQL.GenerateNo(DbTable.RoomStatus, DbColumns.RoomStatusNo)
        Else
            obj.RoomStatusNo = _EditedObject.RoomStatusNo
            ' The stored record is read again by number, and that fresh copy becomes both the
            ' saved object and EditedObject. The name and colour are then written over it.
            Dim ObjectToEdit = SQL.SelectObject(Of RoomStatus)(DbColumns.RoomStatusNo, _EditedObject.RoomStatusNo, "")
            If ObjectToEdit Is Nothing Then
                If ShowReSave() = MsgBoxResult.Yes Then
                    ' If the record has been removed and the user agrees, the form switches to
                    ' Add. The object keeps the edited number, because a new number is only
                    ' generated earlier in the Add branch.
                    Status = StatusForm.Add
                Else
                    Exit Sub
                End If
            Else
                _EditedObject = ObjectToEdit
                obj = ObjectToEdit
            End If
        End If

        obj.RoomStatusName = DepartmentNameMultiTypeTextBox.Text
        ' Only the RGB channels are stored. For example, orange saves as 255, 128, 0, and
        ' Color.FromArgb restores it fully opaque.
        obj.Red = ColorLabel.BackColor.R
        obj.Green = ColorLabel.BackColor.G
        obj.Blue = ColorLabel.BackColor.B


        Dim result As Boolean = False
        If _State = StatusForm.Add Then
            result = SQL.SaveRoomStatus(obj, Nothing, True)
        Else
            Dim xe As XElement = Nothing
            Dim objs As New List(Of RoomStatus)
            objs.Add(obj)
            ' An edit is a delete followed by a save, with the same xe passed to both. AndAlso
            ' skips the save when the delete returns False, and either failure shows the
            ' save-failed message.
            result = SQL.DeleteRoomStatusWithSP(objs, xe, False) AndAlso
                     SQL.SaveRoomStatus(obj, xe, False)
        End If
        If result Then
            If IsNext Then
                ' Save-and-continue keeps the form open in Add mode with cleared fields.
                ' DialogResult stays unset, so the list is refreshed on close because a save happened.
                If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                    _SavedAndContinued = True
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
    End Sub

    Private Sub NextButton_Click(sender As System.Object, e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        ' Cancel still triggers a refresh in FormClosing if an earlier save-and-continue
        ' succeeded.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BrowseButton_Click(sender As System.Object, e As System.EventArgs) Handles BrowseButton.Click
        Dim f As New ColorDialog
        With f
            .AllowFullOpen = True
            .AnyColor = True
            .FullOpen = True
            ' The label colour changes only when the dialog returns OK. It is read back when Save
            ' runs.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ColorLabel.BackColor = .Color
            End If
        End With
        f.Dispose()
    End Sub

End Class
