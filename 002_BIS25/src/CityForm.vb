''' <summary>
''' A Windows Forms dialog adds, edits or views one city record that has a single name field. The
''' Status property sets the mode: a change raises StatusFormChanged, which retitles the window.
''' Load reads the mode once to choose what to do: reload the city from the database, fill the field
''' from a user-log snapshot, or disable saving. Both save buttons go through Save, which checks the
''' name, then inserts a new city or replaces the existing row through SQL. Callers must set
''' EditedObject (for Edit), EditedUserLog (for View) and Status before the form loads.
''' </summary>
Public Class CityForm

#Region "Member Variable"
    Private _EditedObject As ZENTAVIO.City
#End Region

#Region "Initialization"

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Private _EditedUserLog As ZENTAVIO.UserLog
    Public Property EditedUserLog() As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As ZENTAVIO.UserLog)
            _EditedUserLog = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at None. In None, Save does nothing and Load loads nothing, so a caller that never
    ''' sets Status gets an inert form.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Public Property EditedObject() As ZENTAVIO.City
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As ZENTAVIO.City)
            _EditedObject = value
        End Set
    End Property
    Private _IsDialog As Boolean = False
    Public Property IsDialog() As Boolean
        Get
            Return _IsDialog
        End Get
        Set(ByVal value As Boolean)
            _IsDialog = value
        End Set
    End Property
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _state is assigned, so handlers that read Status still see
            ' the old mode. Setting the current value raises nothing, and the designer title is
            ' kept.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

#End Region

#Region "Form Behaviour"
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' Transparancy is read as a percentage, so 80 gives an Opacity of 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
        End If
    End Sub

    Private Sub CategoryForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsInitializing Then GlobalModule.SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' In dialog mode save-and-next stays off. The Edit branch recomputes it, but AndAlso Not
        ' IsDialog keeps it off there too.
        If IsDialog Then NextButton.Enabled = False
        If _state = StatusForm.Edit Then
            SaveButton.Enabled = SQL.CanUpdate(ZENTAVIO.AlriVio.Query.ModuleItemTypes.City, ZENTAVIO.AlriVio.Query.ObjectTypes.Module)
            NextButton.Enabled = SaveButton.Enabled AndAlso Not IsDialog
            ' Re-reads the row by CityNo so the field shows current database values. If the row is
            ' gone, the object passed in is kept. _EditedObject must be set for Edit, or reading
            ' CityNo fails.
            Dim LoadedCity = SQL.SelectObject(Of ZENTAVIO.City)(ZENTAVIO.AlriVio.DbColumns.CityNo, _EditedObject.CityNo, "")
            If LoadedCity IsNot Nothing Then _EditedObject = LoadedCity
            CategoryNameMultiTypeTextBox.Text = _EditedObject.CityName
        ElseIf _state = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' View mode shows the logged old object, deserialized from its XML, rather
                    ' than the live record. _EditedObject is cleared afterwards.
                    Dim Allobj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, GlobalModule.ListType)
                    LoadLogData(Allobj)
                End If
                _EditedObject = Nothing
            End If

            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If Not IsInitializing Then GlobalModule.SetStatusReady()
    End Sub

    Private Sub LoadLogData(Allobj As List(Of Object))
        If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then
            ' Only the first City in the list is shown and items of other types are ignored. If
            ' there is no City, the field stays empty.
            Dim obj As ZENTAVIO.City = Allobj.OfType(Of ZENTAVIO.City).FirstOrDefault
            If obj Is Nothing Then
                Exit Sub

            End If
            CategoryNameMultiTypeTextBox.Text = obj.CityName
        End If
    End Sub
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Kota [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Kota [View]"
        Else
            Me.Text = "Kota [Ubah]"
        End If

    End Sub

    Private Sub ClearField()
        CategoryNameMultiTypeTextBox.Clear()
        CategoryNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(IsNext As Boolean)
        ' Do validation here
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            If CategoryNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowCityNameWarning()
                CategoryNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            Dim NewObject As New ZENTAVIO.City
            If _state = StatusForm.Add Then
                NewObject.CityNo = SQL.GenerateNo(ZENTAVIO.AlriVio.DbTable.City, ZENTAVIO.AlriVio.DbColumns.CityNo)
            Else
                NewObject.CityNo = _EditedObject.CityNo

                ''--validasi, apakah kategori sebelumnya masih eksis diganggu oleh user lain?
                Dim tmp = SQL.SelectObject(Of ZENTAVIO.City)(ZENTAVIO.AlriVio.DbColumns.CityNo, _EditedObject.CityNo, "")
                ' Nothing found means the row was removed since loading. Answering Yes switches to
                ' Add, so the insert branch below runs with the old CityNo instead of a generated
                ' one.
                If tmp Is Nothing Then
                    Dim rslt = MessageBox.ShowReSave()
                    If rslt = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    ' The save continues from the fresh database copy, so fields that this form
                    ' does not show keep their current values.
                    Me._EditedObject = tmp
                    NewObject = tmp
                End If
            End If
            ''--objek yang digunakan untuk insert, agar obj older tetap untuk pembanding
            NewObject.CityName = CategoryNameMultiTypeTextBox.Text

            Dim Saved As Boolean = False
            Dim Allobj As New List(Of ZENTAVIO.City)

            If _state = StatusForm.Add Then
                Dim NewLog As XElement = Nothing
                Saved = SQL.SaveCity(NewObject, NewLog, True)

            Else
                ' An edit is a delete followed by an insert. The old row is removed by the stored
                ' procedure, and the same EditLog is passed on to SaveCity. Only SaveCity's result
                ' sets Saved.
                Dim EditLog As XElement = Nothing
                Allobj.Add(_EditedObject)
                SQL.DeleteCityWithSP(Allobj, EditLog, False)

                Saved = SQL.SaveCity(NewObject, EditLog, False)
            End If
            If Saved Then
                If IsNext Then
                    ' Answering Yes resets the form to Add and clears the field for another entry.
                    ' Otherwise the form closes with OK, as a plain save does.
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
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
                ' On failure the form stays open in its current mode, so the user can retry.
                MessageBox.ShowSaveFailed()
            End If

        End If
    End Sub


    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

#End Region
End Class
