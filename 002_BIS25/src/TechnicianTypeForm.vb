' Windows Forms dialog that adds, edits or displays one technician type, whose only field here is
' its name. The caller sets Status, and EditedObject for Edit or EditedUserLog for View, before
' the form loads. Load fills the text box from whichever source fits the state. Both buttons go
' through Save, which validates the name and then inserts a record with a generated number or
' replaces the stored one by deleting and re-saving. On closing, RefreshtechnicionType is called
' when any save succeeded.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class TechnicianTypeForm
    Private _EditedUserLog As UserLog
    Private _EditedObject As TechnicianType
    ''' <summary>
    ''' Set only on the save-and-continue path, where the form stays open after a successful save.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject As TechnicianType
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As TechnicianType)
            _EditedObject = value
        End Set
    End Property
    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is treated as a percentage, so a value of 85 gives an opacity of 0.85.
        Me.Opacity = BISFramework.MySettings.Transparancy / 100
    End Sub

    Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' The event fires before _State is updated and only when the value changes, so handlers get
    ''' the new state in e while _State still holds the old one. Assigning _State directly raises
    ''' nothing.
    ''' </summary>
    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(value As StatusForm)
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    Private Sub RegionForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed as soon as it closes, so callers must read EditedObject or
        ' DialogResult without relying on the controls afterwards.
        Dispose()
    End Sub
    Private Sub LoadObject(ByVal obj As TechnicianType)
        ' Permission is checked only here, which runs only in Edit state. View disables both
        ' buttons after loading, and Add leaves them as the designer set them.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.TechnicianType, BISFramework.Query.ObjectTypes.DocumentMenu)
        NextButton.Enabled = SaveButton.Enabled
        If obj Is Nothing Then
        Else
            With obj
                TechnicianTypeNameMultiTypeTextBox.Text = .TechnicianTypeName
            End With
        End If
    End Sub
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' Only the first TechnicianType in the deserialized list is shown. A list without one
            ' leaves the field unchanged.
            Dim Obtype As TechnicianType = Allobj.OfType(Of TechnicianType).FirstOrDefault
            If Obtype Is Nothing Then
                Exit Sub
            End If
            TechnicianTypeNameMultiTypeTextBox.Text = Obtype.TechnicianTypeName
        End If
    End Sub

    Private Sub RegionForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The list is refreshed after a successful save, also one made through save-and-continue
        ' before Cancel; Cancel without any save skips it.
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshtechnicionType()
        End If
    End Sub
    Private Sub RegionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Status-bar updates are skipped while IsInitializing is True.
        If IsInitializing = False Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        If _State = StatusForm.Edit Then LoadObject(_EditedObject)
        If _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim listobject As List(Of Object)
                    listobject = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(listobject)

                End If
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = False


        End If
        If IsInitializing = False Then
            SetStatusReady()
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Tipe Teknisi [Baru]"
        Else
            Me.Text = "Tipe Teknisi [Ubah]"
        End If
    End Sub
    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ClearField()
        TechnicianTypeNameMultiTypeTextBox.Clear()
    End Sub
    Private Sub Save(ByVal IsNext As Boolean)
        ' View and None make Save a no-op, so a stray call cannot write anything.
        If (_State <> StatusForm.View) And (_State <> StatusForm.None) Then
            ' Blank or whitespace-only names are rejected, but the untrimmed text is what gets
            ' stored.
            If TechnicianTypeNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowTechnicianTypeNameWarning()
                TechnicianTypeNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim Obj As New TechnicianType
            If _State = StatusForm.Add Then
                Obj.TechnicianTypeNo = SQL.GenerateNo(DbTable.TechnicianType, DbColumns.TechnicianTypeNo)
            ElseIf _State = StatusForm.Edit Then
                Obj.TechnicianTypeNo = _EditedObject.TechnicianTypeNo
                ' The record is reloaded by its number and cloned, so fields this form does not
                ' show keep their stored values. The delete then targets the current row. If the
                ' row is gone, answering Yes switches to Add, yet the old number is kept rather
                ' than a new one generated.
                Dim storedType As TechnicianType = SQL.SelectObject(Of TechnicianType)(DbColumns.TechnicianTypeNo, _EditedObject.TechnicianTypeNo, "")
                If storedType IsNot Nothing Then
                    _EditedObject = storedType
                    Obj = IxroRel.Objects.Reflection.Clone(storedType)
                Else
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If
            End If
            Obj.TechnicianTypeName = TechnicianTypeNameMultiTypeTextBox.Text
            Dim IsOK As Boolean = False
            Dim listdeldoc As New List(Of TechnicianType)
            Dim ErrMessage As XElement
            If _State = StatusForm.Add Then
                ErrMessage = Nothing
                IsOK = SQL.SaveTechnicianType(Obj, ErrMessage, True)
            Else
                Dim ErrMessageDel As XElement = Nothing
                listdeldoc.Add(_EditedObject)
                ' AndAlso means the new record is saved only after the delete succeeds, and both
                ' calls share one error element.
                IsOK = SQL.DeleteTechnicianTypeWithSP(listdeldoc, ErrMessageDel, False) AndAlso
                       SQL.SaveTechnicianType(Obj, ErrMessageDel, False)
            End If
            If IsOK Then
                If IsNext Then
                    ' Yes keeps the form open in Add state with an empty field. No closes it with
                    ' OK.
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
                    ' The saved object is exposed through EditedObject so the caller can read it
                    ' after an OK close.
                    _EditedObject = Obj
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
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

End Class
