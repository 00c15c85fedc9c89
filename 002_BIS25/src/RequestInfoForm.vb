' A dialog for adding, editing or viewing one request-info record, of which only the name is
' edited. The caller sets Status, plus EditedObject for Edit or EditedUserLog for View, before
' showing it. Load fills the text box from that record or from a deserialized log entry, and turns
' saving off in View. Both buttons go through Save, which checks the name, reloads the stored row
' when editing, writes the record, then either closes with OK or resets to Add for another entry.
' Closing refreshes the list whenever something was saved.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel

Public Class RequestInfoForm

#Region "Custom Property"
    Private _EditedObject As POSRequestInfo
    Public Property EditedUserLog As UserLog

    Public Property EditedObject() As POSRequestInfo
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As POSRequestInfo)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' Enumerator Ketika StatusForm Diubah
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' _state starts at None, where Load fills nothing and Save does nothing. _HasSaved records
    ''' that save-and-continue stored at least one record.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    Private _HasSaved As Boolean = False

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    ''' <summary>
    ''' Membuat Property Status Untuk RequestInfoForm Untuk Menampilkan Halaman Tersebut.
    ''' </summary>
    ''' <value>Status Dari Halaman Yang Diinginkan</value>
    ''' <remarks>
    ''' Membuat Event Ketika Status Berubah.
    ''' </remarks>
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _state changes, so a handler reading Status still sees the
            ' old value, and setting the same value raises nothing. For example, going from Edit
            ' to Add fires with Add while Status still returns Edit.
            If Not value = _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Theme Color"
    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' Transparancy is read as a percentage: a setting of 80 gives an Opacity of 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub
#End Region

    Private Sub BrandForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub RequestInfoForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A successful save refreshes the list; closing with Cancel does too once a record was
        ' saved with save and continue.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshRequestInfo()
        End If
    End Sub

    Private Sub RequestInfoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not IsInitializing Then SetStatusLoading()

        SetbuttonBackColor()

        SetFormIcon(Me)

        ' Edit reads _EditedObject directly, so it must be set before the form loads. Both buttons
        ' follow the update permission.
        If _state = StatusForm.Edit Then
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.POSRequestInfo, Query.ObjectTypes.Master)
            NextButton.Enabled = SaveButton.Enabled
            RequestInfoNameMultiTypeTextBox.Text = _EditedObject.POSRequestName
        ElseIf _state = StatusForm.View Then
            If Not EditedUserLog Is Nothing AndAlso Not EditedUserLog.OldObject Is Nothing Then
                ' Only the log's old snapshot is shown. The name comes from the first
                ' POSRequestInfo in the deserialized list, and nothing loads when the list is
                ' empty or holds none.
                Dim allObject = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString(), ListType)
                LoadLogData(allObject)
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If

        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim FirstObj As POSRequestInfo = (From c In Allobj.OfType(Of POSRequestInfo) Select c).FirstOrDefault
            If FirstObj Is Nothing Then Exit Sub
            RequestInfoNameMultiTypeTextBox.Text = FirstObj.POSRequestName
        End If
    End Sub

#Region "Save"

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As System.Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Info Pesanan [Baru]"
        Else
            Me.Text = "Info Pesanan [Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        RequestInfoNameMultiTypeTextBox.Clear()
        RequestInfoNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' In View or None, both buttons do nothing.
        If _state <> StatusForm.View And _state <> StatusForm.None Then


            If RequestInfoNameMultiTypeTextBox.Text.Trim = "" Then
                ShowRequestInfoNameWarning()
                RequestInfoNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            Dim obj As New POSRequestInfo
            ' Add draws a fresh number. Edit keeps the original number and re-reads the current
            ' row by it.
            If _state = StatusForm.Add Then
                obj.POSRequestInfoNo = SQL.GenerateNo(DbTable.POSRequestInfo, DbColumns.POSRequestInfoNo)
            Else
                obj.POSRequestInfoNo = _EditedObject.POSRequestInfoNo
                Dim RequestInfoObj As POSRequestInfo = SQL.SelectObject(Of POSRequestInfo)(DbColumns.POSRequestInfoNo, _EditedObject.POSRequestInfoNo, "")
                ' If the row no longer exists, the user may save it as new. Status switches to
                ' Add, which also retitles the form, and obj, still carrying the old number, is
                ' then saved as an addition.
                If RequestInfoObj Is Nothing Then
                    Dim Result = ShowReSave()
                    If Result = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    ' Editing the stored row keeps its other fields as they are in the database.
                    ' Only the name is overwritten below.
                    _EditedObject = RequestInfoObj
                    obj = RequestInfoObj
                End If
            End If

            obj.POSRequestName = RequestInfoNameMultiTypeTextBox.Text

            Dim list As New List(Of POSRequestInfo)
            Dim SavingSucceed As Boolean = False
            If _state = StatusForm.Add Then
                SavingSucceed = SQL.SaveRequestInfo(obj, Nothing, True)
            Else
                ' An edit is carried out as a delete of the reloaded row followed by a save of
                ' obj. The same XmlLog variable is passed to both calls.
                Dim XmlLog As XElement = Nothing
                list.Add(_EditedObject)
                SQL.DeleteRequestInfoWithSP(list, XmlLog, False)
                SavingSucceed = SQL.SaveRequestInfo(obj, XmlLog, False)
            End If

            If SavingSucceed Then
                If IsNext Then
                    ' Yes keeps the form open in Add mode, clears the name and sets _HasSaved, so
                    ' a later close still refreshes. Any other answer closes with OK.
                    If ShowSaveAndContinue() = vbYes Then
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

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub
#End Region

End Class
