' A data-entry form for adding, editing or viewing one Country record through a single name text
' box. The Status property drives the caption through StatusFormChanged. Load then fills the text
' box either from the database (Edit) or from a deserialized user-log snapshot (View). Save checks
' the name, builds or reloads the record, and stores it either as a new insert or as a
' delete-then-save replacement. Load reads Status, IsDialog, EditedObject and EditedUserLog once,
' so they need to be set before the form is shown.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.AdoNetOOP
Imports MT.AsyncTcp
Imports DevExpress.XtraEditors
Imports ZENTAVIO.AlriVio.Objects

Public Class CountryForm
    Inherits XtraForm


    ''' <summary>
    ''' The form's mode. Save does nothing in None or View, and Load only fills fields for Edit and
    ''' View.
    ''' </summary>
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal Value As UserLog)
            _EditedUserLog = Value
        End Set
    End Property

    Private _EditedObject As Country
    Private _EditedUserLog As UserLog
    Private _state As StatusForm = StatusForm.None
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As CountryForm.StatusForm)

    ''' <summary>
    ''' Obyek yang akan diedit
    ''' </summary>
    Public Property EditedObject() As Country
        Get
            Return _EditedObject
        End Get
        Set(ByVal Value As Country)
            _EditedObject = Value
        End Set
    End Property

    Private _IsDialog As Boolean = False
    Public Property IsDialog As Boolean
        Get
            Return _IsDialog
        End Get
        Set(value As Boolean)
            _IsDialog = value
        End Set
    End Property
    ''' <summary>
    ''' Ubah status form entry (None, Add, Edit)
    ''' </summary>
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal Value As StatusForm)
            ' The event fires only on a real change, and before _state is updated, so handlers
            ' that read Status still see the old value.
            If Not Value = _state Then
                RaiseEvent StatusFormChanged(Me, Value)
            End If
            _state = Value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Public Sub SetbuttonBackColor()
        NextButton.BackColor = My.Forms.MainForm.ThemeColor

        SaveButton.BackColor = My.Forms.MainForm.ThemeColor

        CloseButton.BackColor = My.Forms.MainForm.ThemeColor

        ' Transparancy is treated as a percentage: 85 gives an Opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100


    End Sub

    Private Sub CategoryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then

        End If
    End Sub

    Private Sub CategoryForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetStatusLoading and SetStatusReady bracket the load, except while IsInitializing is
        ' set.
        If IsInitializing = False Then SetStatusLoading()
        Call SetbuttonBackColor()
        SetFormIcon(Me)

        If IsDialog Then
            NextButton.Enabled = False
        End If
        ' Save is enabled only when the user has update rights on the country menu. Next also
        ' requires that the form is not a dialog.
        If _state = StatusForm.Edit Then
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Negara, ObjectTypes.Menu)
            NextButton.Enabled = SaveButton.Enabled AndAlso Not IsDialog
            ' Reloads by CountryNo so the text box shows the stored name, which means EditedObject
            ' must be set in Edit mode. If no row is found, the caller's object is kept.
            Dim LoadedObj As Country = SQL.SelectObject(Of Country)(DbColumns.CountryNo, _EditedObject.CountryNo, "")
            If LoadedObj IsNot Nothing Then
                _EditedObject = LoadedObj
            End If

            Me.CategoryNameMultiTypeTextBox.Text = _EditedObject.CountryName

        ElseIf _state = StatusForm.View Then

            If Not (_EditedUserLog Is Nothing) Then
                If Not (_EditedUserLog.OldObject Is Nothing) Then
                    ' The log's OldObject XML is turned back into objects, and the first Country
                    ' among them fills the text box. EditedObject is cleared only when a log is
                    ' present.
                    Dim Allobj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(Allobj)
                End If
                _EditedObject = Nothing
            End If

            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If IsInitializing = False Then SetStatusReady()
    End Sub
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' A missing or empty list, or one without a Country, leaves the text box unchanged.
        If Not (Allobj Is Nothing OrElse Allobj.Count <= 0) Then

            Dim _Obj As Country = Allobj.OfType(Of Country).FirstOrDefault
            If _Obj Is Nothing Then
                Exit Sub
            End If

            Me.CategoryNameMultiTypeTextBox.Text = _Obj.CountryName
        End If
    End Sub
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As CountryForm.StatusForm) Handles Me.StatusFormChanged
        If e = CountryForm.StatusForm.Add Then
            Me.Text = "Negara [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Negara [View]"
        Else
            Me.Text = "Negara [Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        Me.CategoryNameMultiTypeTextBox.Clear()
        Me.CategoryNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        If Not (_state = StatusForm.View Or _state = StatusForm.None) Then
            ' A name made only of spaces counts as empty and stops the save before any database
            ' call.
            If Me.CategoryNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowCountryNameWarning()
                CategoryNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim _Obj As New Country
            ' Add takes a new number from GenerateNo. Edit re-reads the current row instead of
            ' trusting the copy loaded earlier.
            If _state = StatusForm.Add Then
                _Obj.CountryNo = SQL.GenerateNo(DbTable.Country, DbColumns.CountryNo)
            Else
                _Obj.CountryNo = _EditedObject.CountryNo
                Dim CurrentObj As Country = SQL.SelectObject(Of Country)(DbColumns.CountryNo, _EditedObject.CountryNo, "")
                If CurrentObj Is Nothing Then
                    ' If the row was deleted in the meantime, the user may store it again as new.
                    ' Status switches to Add, _Obj keeps the old CountryNo, and the insert branch
                    ' below is used.
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    ' The fresh row replaces both the edited object and the object being saved, so
                    ' only the name changes.
                    _EditedObject = CurrentObj
                    _Obj = CurrentObj
                End If

            End If

            _Obj.CountryName = Me.CategoryNameMultiTypeTextBox.Text

            Dim _OK As Boolean = False
            Dim AllObj As New List(Of Country)

            If _state = StatusForm.Add Then
                _OK = SQL.SaveCountry(_Obj, Nothing, True)
            Else
                ' An edit is stored by deleting the existing row with a stored procedure and then
                ' saving the updated object. The same xel is passed to both calls.
                Dim xel As XElement = Nothing
                AllObj.Add(_EditedObject)
                SQL.DeleteCountryWithSP(AllObj, xel, False)
                _OK = SQL.SaveCountry(_Obj, xel, False)
            End If

            If _OK Then
                ' With Next, the user may keep entering: the form switches to Add and clears the
                ' field, and otherwise it closes with OK. A plain Save always closes with OK.
                If IsNext Then
                    If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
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
                MessageBox.ShowSaveFailed()
            End If

        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Call Save(False)
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        Call Save(True)
    End Sub
End Class
