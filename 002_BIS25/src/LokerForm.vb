' A form for adding, editing or viewing one Loker record, driven by the Status value the caller
' sets before showing it. On Load it binds the status combo box and fills the fields from
' EditedObject in Edit mode, or from the old object stored in EditedUserLog in View mode, where
' saving is disabled. Save and Next both call Save, which checks the inputs, reads the stored row
' again and then inserts or replaces it. After a save the form either closes with OK or, after a
' save-and-continue, switches itself to Add mode and clears the fields. FormClosing refreshes the
' Loker list afterwards.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class LokerForm
#Region "Field"
    ''' <summary>
    ''' Holds the record shown in Edit mode. Save replaces it with the copy read from the database,
    ''' and a save-and-continue sets it to Nothing.
    ''' </summary>
    Private _EditedObject As Loker
    ''' <summary>
    ''' The starting value is None. Save does nothing while the state is None or View.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Set only by a save-and-continue, so a later Cancel close still refreshes the list.
    ''' </summary>
    Private _HasSaved As Boolean = False
#End Region

#Region "Property"
    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Public Property EditedObject As Loker
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Loker)
            _EditedObject = value
        End Set
    End Property

    Public Property Status As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _state is updated and only on a real change. Handlers get the
            ' new value in e, while Status still returns the old one.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property
#End Region

#Region "Private Sub"

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub SetbuttonBackColor()
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        ' Transparancy is read as a percentage, so 80 gives an Opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The list is refreshed after any successful save, even when the form is then closed with
        ' Cancel.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshLoker()
        End If
    End Sub

    Public Sub LoadData()
        ' Next follows Save, so without update permission neither button can save.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Locker, Query.ObjectTypes.Form)
        NextButton.Enabled = SaveButton.Enabled
        Me.CategoryNameMultiTypeTextBox.Text = _EditedObject.LokerName
        RoomStatusMultiColumnComboBox.SelectedValue = _EditedObject.LokerStatusNo
    End Sub

    ''' <summary>
    ''' Takes the first Loker in the list and ignores items of other types. An empty list, a null
    ''' list or a list with no Loker leaves the controls unchanged.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim obj As Loker = Allobj.OfType(Of Loker).FirstOrDefault()
            If obj Is Nothing Then
                Exit Sub
            End If
            Me.CategoryNameMultiTypeTextBox.Text = obj.LokerName
            RoomStatusMultiColumnComboBox.SelectedValue = obj.LokerStatusNo
        End If
    End Sub

    Private Sub CategoryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)

        Binding.BindLokerStatusToComboBox(RoomStatusMultiColumnComboBox)
        ' Index 0 is the default for Add. Edit mode then overrides it with the stored status
        ' number.
        RoomStatusMultiColumnComboBox.SelectedIndex = 0

        ' These branches read _state, so Status must be set before the form loads.
        If _state = StatusForm.Edit Then
            LoadData()
        ElseIf _state = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim result As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(result)
                End If
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As LokerForm.StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Loker [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Loker [View]"
        Else
            ' Covers both Edit and None.
            Me.Text = "Loker [Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        Me.CategoryNameMultiTypeTextBox.Clear()
        Me.CategoryNameMultiTypeTextBox.Focus()
        ' Clearing the status makes the next Save warn until a status is picked again.
        RoomStatusMultiColumnComboBox.SelectedValue = Nothing
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        If Not _state = StatusForm.View And Not _state = StatusForm.None Then
            If CategoryNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowLokerNameWarning()
                CategoryNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If RoomStatusMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowLokerStatusWarning()
                Me.RoomStatusMultiColumnComboBox.Focus()
                Exit Sub
            End If

            Dim obj As Loker = New Loker
            If _state = StatusForm.Add Then
                ' Add mode takes a new number from GenerateNo.
                obj.LokerNo = CInt(SQL.GenerateNo(DbTable.Loker, DbColumns.LokerNo))
            Else
                obj.LokerNo = _EditedObject.LokerNo
                ' Reads the row again. If it is gone and the user agrees, Status switches to Add,
                ' so the insert path below runs with the old LokerNo kept in obj.
                Dim realObj As Loker = SQL.SelectObject(Of Loker)(DbColumns.LokerNo, _EditedObject.LokerNo, "")
                If realObj Is Nothing Then
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = realObj
                    ' Saving over the fresh copy keeps its other fields as stored, and only the
                    ' name and status come from the form.
                    obj = realObj
                End If
            End If
            obj.LokerName = CategoryNameMultiTypeTextBox.Text
            ' The selected value must fit in a Byte, or CByte throws.
            obj.LokerStatusNo = CByte(RoomStatusMultiColumnComboBox.SelectedValue)
            Dim listOfObj As New List(Of Loker)
            Dim IsSuccess As Boolean = False

            If _state = StatusForm.Add Then
                IsSuccess = SQL.SaveLoker(obj, Nothing, True)
            Else
                Dim xml As Xml.Linq.XElement = Nothing

                listOfObj.Add(obj)
                ' An edit is stored as a delete followed by SaveLoker with False, and both calls
                ' share the xml variable.
                SQL.DeleteLokerWithSP(listOfObj, xml, False)
                IsSuccess = SQL.SaveLoker(obj, xml, False)
            End If

            If IsSuccess Then
                If IsNext Then
                    ' Yes keeps the form open in Add mode with empty fields. No closes it with OK.
                    If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Me.Status = StatusForm.Add
                        'Set nothing pada object, agar ditambah
                        Me._EditedObject = Nothing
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
                ' The form stays open with the entries intact, so the user can try again.
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

#End Region
    ''' <summary>
    ''' With None, Load only sets the defaults and Save does nothing.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

End Class
