' A dialog for adding, editing or viewing one brand record, with its mode held in Status. Setting
' Status raises StatusFormChanged, which sets the title. Load reads the mode to fill the name box,
' either from EditedObject or, in view mode, from an XML snapshot in EditedUserLog, and to enable
' the save buttons. Save checks the name, then inserts a new brand with a generated number, or for
' an edit reloads the stored row, deletes it and saves it again. Status must be set before the
' form loads, because Load only reads it.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class BrandForm

#Region "Property"
    ''' <summary>
    ''' Starts as None; in None, Save does nothing and Load fills no field.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only after a save-and-continue, so FormClosing still refreshes the brand list when the
    ''' dialog later closes with Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    Public Property EditedUserLog As UserLog

    Public Property EditedObject As Brand

    Public Property Status() As StatusForm
        Get
            Return _state
        End Get

        Set(ByVal value As StatusForm)
            ' The event fires before _state changes, so handlers that read Status still see the
            ' old mode. Setting the same value raises nothing. For example, going from None to Add
            ' raises the event with Add.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

#End Region

#Region "Function and Definition"

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor

        ' The setting is a percentage; a value of 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub BrandForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub BrandForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            ' The brand list is refreshed when the dialog closes with OK, or when brands were
            ' saved earlier with save-and-continue.
            RefreshBrand()
        End If
    End Sub

    Private Sub BrandForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Me.IsInitializing = False Then SetStatusLoading()

        SetbuttonBackColor()

        SetFormIcon(Me)

        If Me._state = BrandForm.StatusForm.Edit Then
            ' Both buttons depend on the user's update right for brand forms; Next simply copies
            ' Save's state.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Brand, Query.ObjectTypes.Form)
            NextButton.Enabled = SaveButton.Enabled

            BrandNameMultiTypeTextBox.Text = _EditedObject.BrandName
        ElseIf Me._state = BrandForm.StatusForm.View Then

            If Not EditedUserLog Is Nothing Then
                If Not EditedUserLog.OldObject Is Nothing Then
                    ' The logged old object is stored as XML; it is turned back into a list, and
                    ' LoadLogData shows the first Brand in it.
                    Dim obj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(obj)
                End If
            End If

            SaveButton.Enabled = False

            NextButton.Enabled = SaveButton.Enabled
        End If

        If Me.IsInitializing = False Then SetStatusReady()
    End Sub

    Private Sub LoadLogData(Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' OfType skips entries that are not Brand; if there are none, the name box keeps its
            ' current text.
            Dim d As Brand = Allobj.OfType(Of Brand)().FirstOrDefault

            If d Is Nothing Then Exit Sub

            BrandNameMultiTypeTextBox.Text = d.BrandName
        End If
    End Sub

    Private Sub BrandForm_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged

    End Sub

    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        ' Every mode other than Add, including View and None, gets the edit title.
        If e = StatusForm.Add Then
            Me.Text = "Brand [Baru]"
        Else
            Me.Text = "Brand [Ubah]"
        End If
    End Sub


#Region "Save"

    Private Sub ClearField()
        BrandNameMultiTypeTextBox.Clear()
        BrandNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' Both tests must pass, so in View or None mode a click does nothing.
        If Not _state = StatusForm.View And Not _state = StatusForm.None Then
            If BrandNameMultiTypeTextBox.Text.Trim = "" Then
                ShowBrandNameWarning()
                BrandNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim d As New Brand()

            If _state = StatusForm.Add Then
                d.BrandNo = SQL.GenerateNo(DbTable.Brand, DbColumns.BrandNo)
            ElseIf _state = StatusForm.Edit Then
                d.BrandNo = _EditedObject.BrandNo

                ' The stored row is read again by its number. If it no longer exists, ShowReSave
                ' asks whether to insert it instead. Answering Yes switches to Add, and d keeps
                ' the old BrandNo into the Add path.
                Dim obj As Brand = SQL.SelectObject(Of Brand)(DbColumns.BrandNo, _EditedObject.BrandNo, "")

                If obj Is Nothing Then
                    If ShowReSave = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = obj
                    ' d becomes the fresh database row, so only the name comes from the form and
                    ' every other field keeps its stored value.
                    d = obj
                End If
            End If

            d.BrandName = BrandNameMultiTypeTextBox.Text
            Dim Listobj As New List(Of Brand)

            Dim result As Boolean = False

            If _state = StatusForm.Add Then
                result = SQL.SaveBrand(d, Nothing, True)
            Else
                Listobj.Add(_EditedObject)

                Dim LocationXML As XElement = Nothing

                ' An edit deletes the old row through the stored procedure and then saves d again.
                ' LocationXML starts as Nothing and is passed to both calls.
                SQL.DeleteBrandWithSP(Listobj, LocationXML, False)

                result = SQL.SaveBrand(d, LocationXML, False)
            End If

            If result = True Then
                If IsNext = True Then
                    ' Answering Yes keeps the dialog open in Add mode with an empty field; No
                    ' closes it with OK.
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
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                ShowSaveFailed()
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

#End Region

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

#End Region


End Class
