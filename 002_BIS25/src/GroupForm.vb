''' <summary>
''' A dialog for adding, editing or viewing one group's name. The Status property sets the mode, and
''' changing it raises StatusFormChanged, which retitles the form. On load, Edit mode enables saving
''' by update permission and fills the name. View mode shows the name from a user log's old object
''' and disables saving. Save checks the name and picks the group number. It then inserts, or
''' replaces an edited group by deleting and re-saving it. The Next button can keep the form open in
''' Add mode for another group. Status and the edited object or log must be set before loading,
''' because Load reads them only once.
''' </summary>
Public Class GroupForm
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Public Delegate Sub StatusFormChangedEventHandler(ByVal sender As Object, ByVal e As StatusForm)
    ''' <summary>
    ''' The group being edited. Save replaces it with the freshly read stored copy, and it is
    ''' cleared in View mode and after save-and-continue.
    ''' </summary>
    Private _EditedObject As ZENTAVIO.Group
#Region " Event"
    Public Event StatusFormChanged As StatusFormChangedEventHandler
    ''' <summary>
    ''' Starts at None, and Save does nothing while the state is None or View.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    Private _EditedUserLog As ZENTAVIO.UserLog
    ''' <summary>
    ''' Set when a Next save continues, so closing afterwards with Tutup still refreshes the group
    ''' list.
    ''' </summary>
    Private _SavedAndContinued As Boolean = False
#End Region

#Region " Property "
    Public Property EditedUserLog() As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As ZENTAVIO.UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject As ZENTAVIO.Group
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As ZENTAVIO.Group)
            _EditedObject = value
        End Set
    End Property


    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised before _state changes, so a handler reading Status still sees
            ' the old mode. Assigning the current mode again raises nothing.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property
#End Region
#Region " Function "
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' The transparency setting is a percent, so a setting of 80 gives an opacity of 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Private Sub GroupForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Me.Dispose()

    End Sub

    Private Sub GroupForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The group list is refreshed after a save sets DialogResult to OK, or when a group was
        ' saved earlier with Next before closing. Tutup sets Cancel.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _SavedAndContinued Then
            RefreshGroup()
        End If
    End Sub

    Private Sub GroupForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        SetbuttonBackColor()
        SetFormIcon(Me)
        If _state = StatusForm.Edit Then

            ' Both Simpan and Next follow the user's update permission for groups.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Group, ZENTAVIO.AlriVio.Query.ObjectTypes.DefaultSystem)
            NextButton.Enabled = SaveButton.Enabled
            GroupNameMultiTypeTextBox.Text = _EditedObject.GroupName

        ElseIf _state = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' The log keeps the old object as an XML string, which is deserialized into a
                    ' list and passed to LoadLogData.
                    Dim allobj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(allobj)
                End If
                ' This is cleared whenever a log is supplied, even one without an old object.
                _EditedObject = Nothing
            End If

            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If

        If Not IsInitializing Then
            SetStatusReady()
        End If

    End Sub
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' Only the first Group in the list is used. If there is none, the text box is left
            ' unchanged.
            Dim obj = Allobj.OfType(Of ZENTAVIO.Group).FirstOrDefault
            If obj Is Nothing Then Exit Sub
            GroupNameMultiTypeTextBox.Text = obj.GroupName
        End If
    End Sub
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            ' Add gives Baru and View gives View, while Edit and None both fall to Ubah.
            Me.Text = "Group [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Group [View]"
        Else
            Me.Text = "Group [Ubah]"
        End If
    End Sub
    Private Sub ClearField()
        GroupNameMultiTypeTextBox.Clear()
        GroupNameMultiTypeTextBox.Focus()
    End Sub
    Private Sub Save(IsNext As Boolean)
        If _state = StatusForm.View OrElse _state = StatusForm.None Then
            Exit Sub
        End If

        ' A name of only spaces is rejected, but the name is stored untrimmed.
        If GroupNameMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowGroupNameWarning()
            GroupNameMultiTypeTextBox.Focus()
            Exit Sub
        End If
        Dim obj As New ZENTAVIO.Group
        If _state = StatusForm.Add Then
            ' CByte needs the generated number to be between 0 and 255, and otherwise throws
            ' OverflowException.
            obj.GroupNo = CByte(SQL.GenerateNo(ZENTAVIO.AlriVio.DbTable.Group,
                                         ZENTAVIO.AlriVio.DbColumns.GroupNo))
        Else
            obj.GroupNo = _EditedObject.GroupNo
            'check validing object
            Dim RealObj As ZENTAVIO.Group = CType(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectObject(Of ZENTAVIO.Group)(ZENTAVIO.AlriVio.DbColumns.GroupNo,
                                                                                           _EditedObject.GroupNo, "")
            ' If the stored group has vanished and the user agrees, the state switches to Add. The
            ' object keeps the old number instead of a generated one.
            If RealObj Is Nothing Then
                If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                    Status = StatusForm.Add
                Else
                    Exit Sub
                End If

            Else
                ' The edit then starts from the database copy, so other fields come from storage.
                _EditedObject = RealObj
                obj = RealObj
            End If

        End If

        obj.GroupName = GroupNameMultiTypeTextBox.Text

        Dim result As Boolean = False

        Dim listobj As New List(Of ZENTAVIO.Group)
        ' This parses as (_state = Add) = True, which is the same as testing for Add.
        If _state = StatusForm.Add = True Then
            result = SQL.SaveGroup(obj, Nothing, True)
        Else
            Dim xmlDelete As XElement = Nothing

            listobj.Add(_EditedObject)
            ' An edit removes the current row through the stored procedure, then saves obj as new.
            ' The same xmlDelete variable is passed to both calls.
            SQL.DeleteGroupWithSP(listobj, xmlDelete, False)
            result = SQL.SaveGroup(obj, xmlDelete, False)
        End If

        If result Then
            If IsNext Then
                ' If the user continues, the form resets to an empty Add entry. Otherwise it
                ' closes with OK.
                If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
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
            ' On failure the form stays open and keeps the typed name.
            MessageBox.ShowSaveFailed()
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub
#End Region

End Class
