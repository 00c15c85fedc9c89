' A dialog for adding, editing or viewing one region record, whose behaviour is driven by the
' Status mode set before the form is shown. Load fills the fields from EditedObject in Edit, from
' the serialized old object of EditedUserLog in View, or with a generated ID in Add. Save
' validates the fields, checks the ID against the database and writes the record. In Edit the old
' row is deleted before the new one is saved. Leaving the ID box with an existing ID switches the
' form to editing that region.
Imports ZENTAVIO.AlriVio

Public Class RegionForm
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' The region being edited. Save and the ID box's LostFocus handler replace it with a freshly
    ''' fetched copy, and "save and continue" clears it.
    ''' </summary>
    Private _EditedObject As ZENTAVIO.Region
    Private _EditedUserLog As ZENTAVIO.UserLog
    ''' <summary>
    ''' Set once any save succeeds, so that FormClosing refreshes the region list even when the form
    ''' is finally closed with Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Private _State As StatusForm = StatusForm.None
    Public Event StatusFormChanged(sender As Object, e As StatusForm)

    Public Property EditedUserLog() As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal Value As ZENTAVIO.UserLog)
            _EditedUserLog = Value
        End Set
    End Property

    Public Property EditedObject() As ZENTAVIO.Region
        Get
            Return _EditedObject
        End Get
        Set(ByVal Value As ZENTAVIO.Region)
            _EditedObject = Value
        End Set
    End Property

    Sub SetbuttonBackColor()
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor

        ' Transparancy is treated as a percentage, so 85 gives an opacity of 0.85.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised before _State is stored, so handlers must read the new mode from
            ' e and not from _State. Assigning the current mode again raises nothing.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
    Private Sub RegionForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub LoadObject(obj As ZENTAVIO.Region)
        ' The buttons are set before the null check, so they follow the update permission even
        ' when there is no object to show.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Region, Query.ObjectTypes.Form)
        NextButton.Enabled = SaveButton.Enabled

        If obj Is Nothing Then Exit Sub
        Me.NamaRegionMultiTypeTextBox.Text = obj.RegionName
        Me.RegionIDMultiTypeTextBox.Text = obj.RegionID

    End Sub
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' Only the first Region among the deserialized objects is shown. An empty or null list, or
        ' one with no Region, leaves the fields unchanged.
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim obj = Allobj.OfType(Of ZENTAVIO.Region).FirstOrDefault
            If obj Is Nothing Then Exit Sub
            Me.NamaRegionMultiTypeTextBox.Text = obj.RegionName
            Me.RegionIDMultiTypeTextBox.Text = obj.RegionID
        End If
    End Sub
    Private Sub RegionForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The region list is refreshed whenever at least one region was saved while the form was
        ' open.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshRegion()
        End If
    End Sub

    Private Sub RegionForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Status-bar updates are skipped while IsInitializing is set, in this call and the
        ' matching one at the end.
        If Not IsInitializing Then GlobalModule.SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        If _State = StatusForm.Edit Then
            LoadObject(_EditedObject)
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim Allobj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(Allobj)
                End If
            End If

            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        ElseIf _State = StatusForm.Add Then
            ' Add mode fills the ID box with a generated code. The trailing 5 is passed on to
            ' GenerateNo unchanged.
            RegionIDMultiTypeTextBox.Text = SQL.GenerateNo(DbTable.Region, DbColumns.RegionID, PrimaryColumns.StrRegionNo, 5)
        Else
            'nothing for now
        End If
        If Not IsInitializing Then GlobalModule.SetStatusReady()
    End Sub

    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Region [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Region [View]"
        Else
            ' Every mode other than Add and View gets this title, including None.
            Me.Text = "Region [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        ' The list is still refreshed on close if an earlier "save and continue" stored a record.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub ClearField()
        Me.NamaRegionMultiTypeTextBox.Clear()
        Me.RegionIDMultiTypeTextBox.Text = SQL.GenerateNo(DbTable.Region, DbColumns.RegionID, PrimaryColumns.StrRegionNo, 5)

        Me.RegionIDMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' Save does nothing in View or None mode.
        If Not (_State = StatusForm.View Or _State = StatusForm.None) Then
            If Me.RegionIDMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowRegionIdWarning()
                Me.RegionIDMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If Me.NamaRegionMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowRegionNameWarning()
                Me.NamaRegionMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim Obj As New ZENTAVIO.Region
            If _State = StatusForm.Add Then
                ' A new record is rejected when its ID already exists. RegionNo is generated
                ' separately from the visible ID.
                If SQL.CheckCode(DbTable.Region, DbColumns.RegionID, Me.RegionIDMultiTypeTextBox.Text) Then
                    MessageBox.ShowIDHasBeenUsed()
                    Me.RegionIDMultiTypeTextBox.Focus()
                    Exit Sub
                End If
                Obj.RegionNo = CInt(SQL.GenerateNo(DbTable.Region, DbColumns.RegionNo))
            ElseIf _State = StatusForm.Edit Then
                Obj.RegionNo = _EditedObject.RegionNo
                ' The record is re-read by RegionNo so that the save works from the current
                ' database copy. Obj then becomes that fetched object.
                Dim CheckCategory = SQL.SelectObject(Of ZENTAVIO.Region)(DbColumns.RegionNo, _EditedObject.RegionNo, "")
                If CheckCategory IsNot Nothing Then
                    _EditedObject = CheckCategory
                    Obj = CheckCategory
                Else
                    ' If the record no longer exists, answering Yes switches to Add. The code
                    ' below then takes the add path, with Obj still carrying the old RegionNo.
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If
                ' The uniqueness check runs only when the ID has changed, ignoring case, so
                ' re-saving the same ID in different case is allowed.
                If _EditedObject.RegionID.ToUpper <> Me.RegionIDMultiTypeTextBox.Text.ToUpper Then
                    If SQL.CheckCode(DbTable.Region, DbColumns.RegionID, Me.RegionIDMultiTypeTextBox.Text) Then
                        MessageBox.ShowIDHasBeenUsed()
                        Me.RegionIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If

            Obj.RegionID = Me.RegionIDMultiTypeTextBox.Text
            Obj.RegionName = Me.NamaRegionMultiTypeTextBox.Text

            Dim Saved = False
            Dim SavedList As New List(Of ZENTAVIO.Region)
            If _State = StatusForm.Add Then
                Saved = SQL.SaveRegion(Obj, Nothing, True)
            Else
                ' An edit is stored as a delete followed by a save. xElmt starts as Nothing and is
                ' passed through the delete call into SaveRegion.
                Dim xElmt As XElement = Nothing
                SavedList.Add(_EditedObject)
                SQL.DeleteRegionWithSP(SavedList, xElmt, False)

                Saved = SQL.SaveRegion(Obj, xElmt, False)
            End If
            If Saved Then
                _HasSaved = True
                If IsNext Then
                    ' Answering Yes keeps the form open in Add mode with cleared fields and a new
                    ' generated ID.
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                        Me._EditedObject = Nothing
                        ClearField()
                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(sender As System.Object, e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub RegionIDMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles RegionIDMultiTypeTextBox.LostFocus
        If _State = StatusForm.View Then Exit Sub
        ' Typing the ID of an existing region, even in Add mode, turns the form into an edit of
        ' that region and reloads its fields and button permissions.
        Dim CheckRegion = SQL.SelectObject(Of ZENTAVIO.Region)(DbColumns.RegionID, Me.RegionIDMultiTypeTextBox.Text.Trim, "")
        If CheckRegion IsNot Nothing Then
            Me.Status = StatusForm.Edit
            _EditedObject = CheckRegion
            LoadObject(CheckRegion)
        End If
    End Sub
End Class
