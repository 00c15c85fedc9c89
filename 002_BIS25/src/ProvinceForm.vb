''' <summary>
''' Edits one province name in Add, Edit or View mode; the caller sets Status, EditedObject or
''' EditedUserLog, and IsDialog before the form loads. Load fills the name box either from a fresh
''' database read of EditedObject (Edit) or from the old object stored in a user-log entry (View),
''' and sets which buttons work. Both Save and Next run Save, which inserts a new row with a
''' generated number (Add) or deletes the old row and saves a replacement (Edit). Each change of
''' Status raises StatusFormChanged, whose handler sets the window caption.
''' </summary>
Public Class ProvinceForm

#Region "Declare"
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Public Event StatusFormChanged(sender As Object, e As StatusForm)
    Public Property EditedUserLog As ZENTAVIO.UserLog
    Public Property IsDialog As Boolean = False
    Public Property EditedObject As ZENTAVIO.Province
    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' The event fires only when the value differs, and before _state is stored, so handlers still
    ''' see the old value in _state and get the new one in e.
    ''' </summary>
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(value As StatusForm)
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property
#End Region

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' The transparency setting is read as a percentage, so a setting of 85 gives an Opacity of
    ''' 0.85.
    ''' </summary>
    Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' The form disposes itself once closed, so an instance cannot be shown again after it closes.
    ''' </summary>
    Private Sub CategoryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult = Windows.Forms.DialogResult.OK Then

        End If
    End Sub

    Private Sub CategoryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        If IsDialog Then
            NextButton.Enabled = False
        End If
        If _state = StatusForm.Edit Then
            ' Save needs update permission, and Next also needs Save to be enabled and the form
            ' not to be a dialog.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Provinsi, ZENTAVIO.AlriVio.Query.ObjectTypes.InputData)
            NextButton.Enabled = SaveButton.Enabled AndAlso Not IsDialog
            ' Reloads the row by ProvinceNo; EditedObject must be set in Edit mode, and if no row
            ' is found the caller's object is kept.
            Dim oLoaded As ZENTAVIO.Province = SQL.SelectObject(Of ZENTAVIO.Province)(ZENTAVIO.AlriVio.DbColumns.ProvinceNo, _EditedObject.ProvinceNo, "")
            If oLoaded IsNot Nothing Then _EditedObject = oLoaded
            CategoryNameMultiTypeTextBox.Text = _EditedObject.ProvinceName
        ElseIf _state = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim oOldObject As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(oOldObject)
                End If
                ' In View mode the form holds no live record, only the logged values shown in the
                ' box.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows the first Province found in the list; a null or empty list, or one with no Province,
    ''' leaves the box unchanged.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim ObjectHistory As ZENTAVIO.Province = Allobj.OfType(Of ZENTAVIO.Province).FirstOrDefault
            If ObjectHistory Is Nothing Then
                Exit Sub
            End If

            CategoryNameMultiTypeTextBox.Text = ObjectHistory.ProvinceName
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Text = "Provinsi [Baru]"
        ElseIf e = StatusForm.View Then
            Text = "Provinsi [View]"
        Else
            Text = "Provinsi [Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        CategoryNameMultiTypeTextBox.Clear()
        CategoryNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' In View or None mode, Save does nothing.
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            ' A name of only spaces counts as empty and is rejected before any database call.
            If CategoryNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowProvinceNameWarning()
                CategoryNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            Dim obj As New ZENTAVIO.Province
            If _state = StatusForm.Add Then
                obj.ProvinceNo = CInt(SQL.GenerateNo(ZENTAVIO.AlriVio.DbTable.Province, ZENTAVIO.AlriVio.DbColumns.ProvinceNo))
            ElseIf _state = StatusForm.Edit Then
                obj.ProvinceNo = _EditedObject.ProvinceNo
                ' If the row was removed since loading and the user agrees, Status switches to Add
                ' and obj keeps the old ProvinceNo, so the insert below reuses that number.
                Dim oProvince As ZENTAVIO.Province = SQL.SelectObject(Of ZENTAVIO.Province)(ZENTAVIO.AlriVio.DbColumns.ProvinceNo, _EditedObject.ProvinceNo, "")
                If oProvince Is Nothing Then
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = oProvince
                    ' Starting from the loaded record keeps its other fields, so only the name is
                    ' overwritten.
                    obj = oProvince
                End If
            End If
            obj.ProvinceName = CategoryNameMultiTypeTextBox.Text
            Dim isSaveSuccess As Boolean = False
            Dim alObject As New List(Of ZENTAVIO.Province)
            If _state = StatusForm.Add Then
                isSaveSuccess = SQL.SaveProvince(obj, Nothing, True)
            ElseIf _state = StatusForm.Edit Then
                Dim oXml As XElement = Nothing
                alObject.Add(_EditedObject)
                ' Edit is a delete followed by a save, both given the same oXml variable; AndAlso
                ' skips the save when the delete fails.
                isSaveSuccess = SQL.DeleteProvinceWithSP(alObject, oXml, False) AndAlso
                                SQL.SaveProvince(obj, oXml, False)
            End If
            If isSaveSuccess Then
                ' With Next, Yes resets the form to Add for another entry, and No closes it with
                ' OK.
                If IsNext Then
                    If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        DialogResult = System.Windows.Forms.DialogResult.OK
                        Close()
                    End If
                Else
                    DialogResult = System.Windows.Forms.DialogResult.OK
                    Close()
                End If
            Else
                ' On failure the form stays open with the entered name intact.
                MessageBox.ShowSaveFailed()
            End If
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

End Class
