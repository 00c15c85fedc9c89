' Provides a dialog for adding, editing or viewing one table status record, which is a name plus
' an RGB colour. The Status property sets the mode: a change raises StatusFormChanged, which
' rewrites the caption, and Load reads the mode to fill the fields from EditedObject or from the
' old object in EditedUserLog. Save checks the name, works out the record number, writes through
' SQL, and then either closes with OK or clears the form for another entry. FormClosing refreshes
' the shared list once anything has been saved. Callers must set EditedObject, EditedUserLog and
' Status before the form loads.
Imports DevExpress.XtraReports.UI
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.XtraReports.UI
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls

Partial Public Class TableStatusForm
    Inherits XtraForm
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

#Region "Property"
    Public Property EditedUserLog As UserLog
    Public Property EditedObject As TableStatus
    ''' <summary>
    ''' Backs Status. The default None makes Save do nothing until a mode is set.
    ''' </summary>
    Dim _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only by a confirmed save-and-continue, so that closing with Cancel afterwards still
    ''' triggers the refresh.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        ' Transparancy is read as a percentage, so 85 gives an Opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub


#End Region

#Region "Event"
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(value As StatusForm)
            ' The event fires only on a real change and before _State is updated, so a handler
            ' reading Status still sees the old mode.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

#End Region

#Region "Method"

    Private Sub CustomerForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Once disposed, the instance cannot be shown again, so each use needs a new form.
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The shared list is refreshed after a successful save, also one made through
        ' save-and-continue before Cancel; Cancel without any save skips it.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshTableStatus()
        End If
    End Sub

    ''' <summary>
    ''' Any mode other than Add or View, None included, gets the edit caption.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Status Table [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Status Table [View]"
        Else
            Me.Text = "Status Table [Ubah]"
        End If
    End Sub


    Private Sub CustomerQForm_Load(sender As Object, e As System.EventArgs) _
        Handles MyBase.Load
        ' The IsInitializing check pairs SetStatusLoading here with SetStatusReady at the end of
        ' Load.
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        SetbuttonBackColor()
        If _State = StatusForm.Edit Then
            ' Both save buttons follow the user's update right on this module. EditedObject must
            ' be set in Edit mode.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.TableStatus, Query.ObjectTypes.Form)
            NextButton.Enabled = SaveButton.Enabled
            DepartmentNameMultiTypeTextBox.Text = _EditedObject.TableStatusName
            ColorLabel.BackColor = Color.FromArgb(_EditedObject.Red, _EditedObject.Green, _EditedObject.Blue)
        ElseIf _State = StatusForm.View Then
            ' In View mode, a given log's old object is deserialized and shown, EditedObject is
            ' cleared, and saving is disabled.
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim ol = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(ol)
                End If
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        ElseIf _State = StatusForm.Add Then
        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' Entries that are not TableStatus are skipped; a list without one leaves the fields
            ' unchanged.
            Dim _PObj = Allobj.OfType(Of TableStatus)().FirstOrDefault
            If _PObj Is Nothing Then Exit Sub
            DepartmentNameMultiTypeTextBox.Text = _PObj.TableStatusName
            ColorLabel.BackColor = Color.FromArgb(_PObj.Red, _PObj.Green, _PObj.Blue)
        End If
    End Sub


    Private Sub ClearField()
        DepartmentNameMultiTypeTextBox.Clear()
        ' White is also the colour that gets saved if the user never picks one.
        ColorLabel.BackColor = Color.White
        DepartmentNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' In View or None mode, Save does nothing and shows no message.
        If _State <> StatusForm.View And _State <> StatusForm.None Then
            If DepartmentNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowStatusNameWarning()
                DepartmentNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            Dim _myObj As New TableStatus
            If _State = StatusForm.Add Then
                ' The generated number is narrowed to Byte, so CByte throws an OverflowException
                ' for any value above 255.
                _myObj.TableStatusNo = CByte(SQL.GenerateNo(DbTable.TableStatus, DbColumns.TableStatusNo))
            Else
                _myObj.TableStatusNo = _EditedObject.TableStatusNo
                ' The record is re-read by its number. If it is gone, confirming switches to Add,
                ' which re-inserts it under the same old number already set on _myObj.
                Dim _ExistsObj = SQL.SelectObject(Of TableStatus)(DbColumns.TableStatusNo, _EditedObject.TableStatusNo, "")
                If _ExistsObj Is Nothing Then
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    ' The fresh row replaces both EditedObject and the object to save, and the
                    ' form's name and colour then overwrite its fields.
                    _EditedObject = _ExistsObj
                    _myObj = _ExistsObj
                End If
            End If
            _myObj.TableStatusName = DepartmentNameMultiTypeTextBox.Text
            ' Only R, G and B are stored; the alpha channel is dropped.
            _myObj.Red = ColorLabel.BackColor.R
            _myObj.Green = ColorLabel.BackColor.G
            _myObj.Blue = ColorLabel.BackColor.B
            Dim _Saved As Boolean = False
            Dim _NewList As New List(Of TableStatus)
            If _State = StatusForm.Add Then
                _Saved = SQL.SaveTableStatus(_myObj, Nothing, True)
            Else
                ' An edit deletes the old row and then saves. _query goes to the delete call
                ' before the save call receives it, so this order must stay.
                Dim _query As XElement = Nothing
                _NewList.Add(_myObj)
                SQL.DeleteTableStatusWithSP(_NewList, _query, False)

                _Saved = SQL.SaveTableStatus(_myObj, _query, False)
            End If
            If _Saved Then
                If IsNext Then
                    ' A confirmed continue turns the form into a fresh Add entry; declining closes
                    ' with OK, just as a plain save does.
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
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
                ' On failure the form stays open and keeps the entered values.
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub


#End Region

#Region "Control Event"
    Private Sub NextButton_Click(sender As System.Object, e As System.EventArgs) _
        Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) _
        Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) _
        Handles CloseButton.Click

        ' Even with Cancel, FormClosing still refreshes the list if a save-and-continue happened
        ' earlier.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub


#End Region

    Private Sub BrowseButton_Click(sender As System.Object, e As System.EventArgs) _
        Handles BrowseButton.Click

        ' The custom colour panel opens expanded, and the label changes only when the dialog
        ' returns OK.
        Dim _colorDialog As New ColorDialog
        With _colorDialog
            .AllowFullOpen = True
            .AnyColor = True
            .FullOpen = True
        End With
        If _colorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ColorLabel.BackColor = _colorDialog.Color
        End If
        _colorDialog.Dispose()
        _colorDialog = Nothing
    End Sub
End Class
