' Edits one product serial number record in a dialog that works in Add, Edit or View mode. On
' load, Edit mode reads the stored record and View mode reads a logged XML snapshot, each into the
' serial text box and the expiry picker. Save copies those fields into a ProductSerialNumber and
' writes it, replacing the stored row when editing. Status must be set before the form loads,
' because Load branches on it, and changing it raises StatusFormChanged, which sets the title.
' Closing with OK, or after any save-and-continue, refreshes the global serial number data.
Imports IxroRel
Imports IxroRel.Control
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraEditors
Imports System.Xml.Linq

Public Class ProductSerialNumberForm

#Region "Propertiess"
    Private _EditedUserLog As UserLog
    Private _EditedObject As ProductSerialNumber
    ''' <summary>
    ''' Starts at None, and in None mode Load fills nothing and Save does nothing, so callers must
    ''' assign Status first.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set once a save-and-continue succeeds, so that a later Cancel close still triggers the
    ''' refresh.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal Value As UserLog)
            _EditedUserLog = Value
        End Set
    End Property

    Public Property EditedObject() As ProductSerialNumber
        Get
            Return _EditedObject
        End Get
        Set(ByVal Value As ProductSerialNumber)
            _EditedObject = Value
        End Set
    End Property

    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' Transparancy is treated as a percentage; for example, 85 gives an Opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
#End Region

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    Public Property Status() As StatusForm
        Set(ByVal Value As StatusForm)
            ' The event fires only on a real change, and before _State is updated, so assigning
            ' the same status again leaves the title untouched.
            If Value <> _State Then
                RaiseEvent StatusFormChanged(Me, Value)
            End If
            _State = Value
        End Set
        Get
            Return _State
        End Get
    End Property

    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The serial numbers are refreshed when a save closes with OK, or when serials were saved
        ' earlier through save-and-continue, even if the form is then closed with Cancel.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshForm()
        End If
    End Sub

    Private Sub RefreshForm()
        BISGlobalFunction.RefreshProductSN()
    End Sub

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As BIS25.ProductSerialNumberForm.StatusForm) Handles Me.StatusFormChanged
        ' Any status other than Add or View, including None, gets the third title.
        If e = StatusForm.Add Then
            Me.Text = "Serial No [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Serial No [View]"
        Else
            Me.Text = "Serial No [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CustomerQForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        Me.SerialNoMultiTypeTextBox.Focus()
        SetFormIcon(Me)

        If _State = StatusForm.Edit Then

            ' Re-reads the record by its number so the fields show the stored data; if no row is
            ' found, the object supplied by the caller is used as is.
            Dim LoadedObj As ProductSerialNumber = SQL.SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo, _EditedObject.ProductSerialNumberNo, "")
            If LoadedObj IsNot Nothing Then
                _EditedObject = LoadedObj
            End If
            Me.SerialNoMultiTypeTextBox.Text = _EditedObject.ProductSerialNumberID
            If _EditedObject.ExpiredDate.HasValue Then
                ExpDateTimePicker.Checked = True
                ExpDateTimePicker.Value = _EditedObject.ExpiredDate.Value
            End If

            ' If any ChangeSNDetail rows reference this serial number, the serial text is locked
            ' so it cannot be altered.
            Dim qty As Double = SQL.SelectRecord("Count", DbTable.ChangeSNDetail, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, _EditedObject.ProductSerialNumberNo)
            If qty > 0 Then
                Me.SerialNoMultiTypeTextBox.Enabled = False
            End If

        ElseIf _State = StatusForm.Add Then


        ElseIf _State = StatusForm.View Then
            ' View mode shows the logged old version rather than the live row, clears
            ' _EditedObject and disables Save.
            If Not _EditedUserLog Is Nothing Then
                Dim Allobj As List(Of Object)
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Allobj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(Allobj)
                End If
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False

        Else
        End If


        If Not Me.IsInitializing Then SetStatusReady()

    End Sub

    Private Sub LoadLogData(Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim obj As ProductSerialNumber
            ' Only the first ProductSerialNumber in the deserialized list is shown, and objects of
            ' other types are skipped.
            obj = Allobj.OfType(Of ProductSerialNumber).FirstOrDefault
            If obj Is Nothing Then
                Exit Sub
            End If

            Me.SerialNoMultiTypeTextBox.Text = obj.ProductSerialNumberID
            If obj.ExpiredDate.HasValue Then
                ExpDateTimePicker.Checked = True
                ExpDateTimePicker.Value = obj.ExpiredDate.Value
            End If
        End If

    End Sub

    Private Sub ClearField()
        Me.SerialNoMultiTypeTextBox.Text = ""
        Me.SerialNoMultiTypeTextBox.Focus()
    End Sub


    Private Sub Save(ByVal IsNext As Boolean)
        ' In View and None mode, Save does nothing.
        If _State <> StatusForm.View And _State <> StatusForm.None Then
            Dim obj As New ProductSerialNumber
            If _State = StatusForm.Add Then
                ' New records get a freshly generated number; 10 is passed as the last argument of
                ' GenerateNo.
                obj.ProductSerialNumberNo = SQL.GenerateNo(DbTable.ProductSerialNumber, DbColumns.ProductSerialNumberNo, PrimaryColumns.StrProductSerialNo, 10)
            Else

                obj.ProductSerialNumberNo = _EditedObject.ProductSerialNumberNo
                Dim cekObj As ProductSerialNumber = SQL.SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo, _EditedObject.ProductSerialNumberNo)
                ' If the record has been deleted meanwhile, the user may save it as new: Status
                ' switches to Add, so the later branch inserts instead of replacing, and obj keeps
                ' the old number.
                If cekObj Is Nothing Then
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = cekObj
                    ' Starting from a clone of the stored record keeps the values of columns the
                    ' form does not show.
                    obj = IxroRel.Objects.Reflection.Clone(cekObj)
                End If
            End If

            obj.ProductSerialNumberID = Me.SerialNoMultiTypeTextBox.Text

            If ExpDateTimePicker.Checked Then
                obj.ExpiredDate = ExpDateTimePicker.Value
            Else
                ' An unchecked picker clears the expiry date.
                obj.ExpiredDate = Nothing
            End If

            Dim bolres As Boolean = False
            Dim listobj As New List(Of ProductSerialNumber)
            If _State = StatusForm.Add Then

                bolres = SQL.SaveProductSerialNumber(obj, Nothing, True)
            Else
                ' Editing replaces the row: the stored version is deleted first and the edited
                ' copy is then saved, with the same log element variable passed to both calls.
                Dim logxmlElement As XElement = Nothing
                listobj.Add(_EditedObject)
                SQL.DeleteProductSerialNumberWithSP(listobj, logxmlElement, False)
                bolres = SQL.SaveProductSerialNumber(obj, logxmlElement, False)
            End If

            If bolres Then
                If IsNext Then
                    ' On Yes, the form stays open in Add mode with an empty serial field for the
                    ' next entry, while the expiry picker keeps its value; otherwise the form
                    ' closes with OK.
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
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
                MessageBox.ShowSaveFailed()
            End If
        End If

    End Sub

    Private Sub SerialNoMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SerialNoMultiTypeTextBox.TextChanged

    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Passing False means a successful save closes the form with OK instead of offering to
        ' continue.
        Save(False)
    End Sub
End Class
