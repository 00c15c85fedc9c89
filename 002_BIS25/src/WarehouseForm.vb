' Shows a dialog for creating, editing or viewing one warehouse record. Before the form loads, the
' caller sets Status and either EditedObject or EditedUserLog. Load then fills the fields: in Edit
' mode from the live record, and in View mode from the record deserialized from a log entry's old
' object, with saving disabled. Save checks the inputs and builds a Warehouse, using a newly
' generated number in Add mode or the row re-read from the database in Edit mode. It then stores
' the record through SQL.SaveWarehouse, and edits go through DeleteWarehouseWithSP first. The
' warehouse list is refreshed when the form closes after any successful save.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.Control
Imports DevExpress.XtraEditors

Public Class WarehouseForm

    Private _EditedObject As ZENTAVIO.Warehouse
    Private _EditedUserLog As ZENTAVIO.UserLog
    ''' <summary>
    ''' Set only when a save-and-continue succeeds and the user keeps the form open. FormClosing
    ''' checks it so the list is still refreshed if the form is later closed with Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Public Property EditedUserLog As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As ZENTAVIO.UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject As ZENTAVIO.Warehouse
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As ZENTAVIO.Warehouse)
            _EditedObject = value
        End Set
    End Property

    Public Sub SetbuttonBackColor()
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is divided by 100 to give a fraction, so a stored 85 gives an opacity of
        ' 0.85.
        Opacity = MySettings.Transparancy / 100
    End Sub

    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum


    ''' <summary>
    ''' Starts at None, and Save does nothing in that state, so the caller must set Status before
    ''' the user can save.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised before _State is updated, so handlers that read Status still see
            ' the old value. Setting the same value again raises nothing; for example, None to Add
            ' titles the form "[Baru]", but Add to Add changes nothing.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself once it is closed, so an instance cannot be shown again.
        Me.Dispose()
    End Sub
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        ' Any value other than Add or View takes the last branch, so None is also titled "[Ubah]".
        If e = StatusForm.Add Then
            Me.Text = "Gudang" & " [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Gudang" & " [View]"
        Else
            Me.Text = "Gudang" & " [Ubah]"
        End If
    End Sub
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub ClearField()
        Me.WarehouseNameMultiTypeTextBox.Text = ""
        Me.IsSuspendCheckBox.Checked = False
        Me.LocationMultiTypeTextBox.Text = ""
        Me.DescriptionMultiTypeTextBox.Text = ""
        Me.LatitudeMultiTypeTextBox.Text = ""
        Me.LongitudeMultiTypeTextBox.Text = ""
        ' Focus returns to the name field so the next record can be typed straight away.
        Me.WarehouseNameMultiTypeTextBox.Focus()

    End Sub

    Private Sub Save(IsNext As Boolean)
        ' In View and None states Save returns without doing anything.
        If _State <> StatusForm.View And _State <> StatusForm.None Then

            If Me.WarehouseNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowWarehouseNameWarning()
                Me.WarehouseNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            ' The coordinates are optional but must come as a pair. Both blank passes and both
            ' filled passes; latitude "1.5" with a blank longitude stops with the longitude
            ' warning.
            If Me.LatitudeMultiTypeTextBox.Text.Trim <> "" Or Me.LongitudeMultiTypeTextBox.Text.Trim <> "" Then
                'bila latitude isi longitude harus isi
                If Me.LatitudeMultiTypeTextBox.Text.Trim = "" Then
                    MessageBox.ShowLatitudeWarning()
                    Exit Sub
                End If
                'bila longitude isi latitude harus isi
                If Me.LongitudeMultiTypeTextBox.Text.Trim = "" Then
                    MessageBox.ShowLongitudeWarning()
                    Exit Sub
                End If
            End If

            Dim EditObj As Warehouse = New Warehouse

            If _State = StatusForm.Add Then
                ' In Add mode SQL.GenerateNo supplies a new number, which below also becomes
                ' WarehouseID.
                EditObj.WarehouseNo = SQL.GenerateNo(DbTable.Warehouse, DbColumns.WarehouseNo, PrimaryColumns.StrWarehouseNo, 5)
            Else
                EditObj.WarehouseNo = _EditedObject.WarehouseNo
                ' Edit mode re-reads the row by its number so that the save starts from current
                ' database values rather than those loaded when the form opened.
                Dim ObjCurrent As Warehouse = SQL.SelectObject(Of Warehouse)(DbColumns.WarehouseNo, _EditedObject.WarehouseNo, "")
                If ObjCurrent Is Nothing Then
                    ' If the row no longer exists, the user can choose to store it as new. Status
                    ' switches to Add, and the record keeps its existing number instead of a
                    ' generated one.
                    Dim Result As MsgBoxResult = MessageBox.ShowReSave()
                    If Result = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = ObjCurrent
                    EditObj = ObjCurrent
                End If

            End If
            EditObj.WarehouseID = EditObj.WarehouseNo
            EditObj.Location = LocationMultiTypeTextBox.Text
            EditObj.WarehouseName = WarehouseNameMultiTypeTextBox.Text
            EditObj.IsSuspended = IsSuspendCheckBox.Checked
            EditObj.Description = DescriptionMultiTypeTextBox.Text
            ' A blank coordinate box is stored as Nothing, which clears any earlier value on edit.
            If Me.LatitudeMultiTypeTextBox.Text.Trim <> "" Then
                EditObj.Latitude = LatitudeMultiTypeTextBox.TextToDecimal
            Else
                EditObj.Latitude = Nothing
            End If
            If Me.LongitudeMultiTypeTextBox.Text.Trim <> "" Then
                EditObj.Longitude = LongitudeMultiTypeTextBox.TextToDecimal
            Else
                EditObj.Longitude = Nothing
            End If
            Dim EditedList As New List(Of Warehouse)

            Dim Success As Boolean = False
            ' This reads _State again, so a record switched to Add above is saved on the insert
            ' path.
            If _State = StatusForm.Add Then
                Success = SQL.SaveWarehouse(EditObj, Nothing, True)
            Else
                Dim OldObject As XElement = Nothing
                EditedList.Add(EditObj)
                ' The edit path passes the object in a list, together with OldObject, to
                ' DeleteWarehouseWithSP and then passes OldObject to SaveWarehouse. The save runs
                ' only if the delete call returns True; otherwise Success stays False and the
                ' failure message is shown.
                If SQL.DeleteWarehouseWithSP(EditedList, OldObject, False) Then
                    Success = SQL.SaveWarehouse(EditObj, OldObject, False)
                End If
            End If

            If Success Then
                If IsNext Then
                    ' Yes resets the form to Add with cleared fields and drops the edited object,
                    ' so the next save generates a new number. No closes the form with OK.
                    Dim Result As MsgBoxResult = MessageBox.ShowSaveAndContinue()
                    If Result = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                ' On failure the form stays open with the entered values kept, so the user can
                ' retry.
                MessageBox.ShowSaveFailed()
            End If

        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub
    Private Sub WarehouseForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        SetbuttonBackColor()
        SetFormIcon(Me)
        Me.LongitudeMultiTypeTextBox.FormatString = DecimalFormat
        Me.LatitudeMultiTypeTextBox.FormatString = DecimalFormat

        ' Edit mode needs _EditedObject set before Load. Save and Next are enabled only if the
        ' user may update the Gudang module.
        If _State = StatusForm.Edit Then
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Gudang, ZENTAVIO.AlriVio.Query.ObjectTypes.Form)
            NextButton.Enabled = SaveButton.Enabled

            WarehouseNameMultiTypeTextBox.Text = _EditedObject.WarehouseName
            LocationMultiTypeTextBox.Text = _EditedObject.Location
            IsSuspendCheckBox.Checked = _EditedObject.IsSuspended

            DescriptionMultiTypeTextBox.Text = _EditedObject.Description
            ' A coordinate of Nothing leaves its box blank, and Save then stores it as Nothing
            ' again.
            If _EditedObject.Latitude IsNot Nothing Then
                LatitudeMultiTypeTextBox.Text = _EditedObject.Latitude.Value.ToString()
            End If
            If _EditedObject.Longitude IsNot Nothing Then
                LongitudeMultiTypeTextBox.Text = _EditedObject.Longitude.Value.ToString()
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' View mode shows the old state recorded in the log entry, deserialized from
                    ' its XML. _EditedObject is cleared whenever a log entry is given.
                    Dim LogData As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(LogData)
                End If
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
            ' Only the first Warehouse among the deserialized objects is used and other types are
            ' ignored. If none is found, the fields stay blank.
            Dim obj As Warehouse = Allobj.OfType(Of Warehouse)().FirstOrDefault()

            If obj Is Nothing Then
                Exit Sub
            End If

            WarehouseNameMultiTypeTextBox.Text = obj.WarehouseName
            LocationMultiTypeTextBox.Text = obj.Location
            IsSuspendCheckBox.Checked = obj.IsSuspended

            DescriptionMultiTypeTextBox.Text = obj.Description
            If obj.Latitude IsNot Nothing Then
                LatitudeMultiTypeTextBox.Text = obj.Latitude.Value.ToString()
            End If
            If obj.Longitude IsNot Nothing Then
                LongitudeMultiTypeTextBox.Text = obj.Longitude.Value.ToString()
            End If
        End If
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub WarehouseForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The warehouse list is refreshed when the form closes with OK, which only a successful
        ' save sets, or when records were saved through save-and-continue before it closed.
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshWarehouse()
        End If
    End Sub
End Class
