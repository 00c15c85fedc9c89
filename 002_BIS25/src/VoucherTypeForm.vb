' Edits a single voucher type name in Add, Edit or read-only View mode, which the caller chooses
' through Status and EditedObject or EditedUserLog before the form loads. Load fills the text box
' from EditedObject in Edit mode, or from a logged old object in View mode. Save writes the
' record: with a generated number for Add, or as a delete of the stored record followed by a save
' for Edit. Changing Status raises StatusFormChanged, which retitles the window. Closing with OK,
' or after any save-and-continue, refreshes the caller's voucher type list.
Imports IxroRel
Imports DevExpress.LookAndFeel

Public Class VoucherTypeForm

#Region "Custom Event"
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
#End Region

#Region "Variable"
    Public Property EditedUserLog As ZENTAVIO.UserLog
    Public Property EditedObject As ZENTAVIO.VoucherType
    ''' <summary>
    ''' The status starts at None, and Save ignores both None and View, so a status must be set
    ''' before saving can do anything.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set once save-and-continue has stored a record, so closing through CloseButton still
    ''' refreshes the list even though DialogResult is Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False
#End Region

#Region "Property"
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _state changes, and only on a real change: setting Edit while
            ' already in Edit keeps the title, while going from Edit to Add retitles the window.
            If value <> _state Then RaiseEvent StatusFormChanged(Me, value)
            _state = value
        End Set
    End Property
#End Region

#Region "Shared Functions"
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' Transparancy is read as a percentage, so 80 gives an opacity of 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

#End Region

#Region "Form Event"

    Private Sub TicketCategoryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' The caller's voucher type list is refreshed after a successful save, also when records
    ''' were saved through save-and-continue before the form was closed.
    ''' </summary>
    Private Sub TicketCategoryForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshVoucherType()
        End If
    End Sub

    Private Sub CategoryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()

        SetbuttonBackColor()
        SetFormIcon(Me)
        ' Edit mode enables both save buttons only when SQL.CanUpdate allows updating voucher
        ' types.
        If _state = StatusForm.Edit Then
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.VoucherType)
            NextButton.Enabled = SaveButton.Enabled
            VoucherTypeNameMultiTypeTextBox.Text = _EditedObject.VoucherTypeName
        Else
            If _state = StatusForm.View Then
                If EditedUserLog IsNot Nothing Then
                    If Not EditedUserLog.OldObject Is Nothing Then
                        ' The log's old object is deserialized into a list, and LoadLogData shows
                        ' the first voucher type found in it.
                        Dim ObjList = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType)
                        LoadLogData(ObjList)
                    End If
                    EditedObject = Nothing
                End If
                SaveButton.Enabled = False
                NextButton.Enabled = SaveButton.Enabled
            End If
        End If

        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' Items of other types are skipped, and a list without a VoucherType leaves the text
            ' box unchanged.
            Dim obj = Allobj.OfType(Of ZENTAVIO.VoucherType)().FirstOrDefault
            If obj Is Nothing Then Exit Sub
            VoucherTypeNameMultiTypeTextBox.Text = obj.VoucherTypeName
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Voucher Type " & "[Baru]"

        ElseIf e = StatusForm.View Then
            Me.Text = "Voucher Type" & "[View]"
        Else
            Me.Text = "Voucher Type" & "[Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        VoucherTypeNameMultiTypeTextBox.Clear()
        VoucherTypeNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' A name that is blank after trimming, such as three spaces, shows a warning and stops
        ' before any database call.
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            If VoucherTypeNameMultiTypeTextBox.Text.Trim = "" Then
                ShowvoucherTypeNameWarning()
                VoucherTypeNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim obj As New ZENTAVIO.VoucherType

            If _state = StatusForm.Add Then
                obj.VoucherTypeNo = SQL.GenerateNo(ZENTAVIO.AlriVio.DbTable.VoucherType, ZENTAVIO.AlriVio.DbColumns.VoucherTypeNo)
            Else
                obj.VoucherTypeNo = _EditedObject.VoucherTypeNo
                ' Edit reloads the record by its number first. If the record no longer exists, the
                ' user may re-save it as a new record, which switches to Add but keeps the old
                ' number, or cancel.
                Dim ObjCheck = SQL.SelectObject(Of ZENTAVIO.VoucherType)(ZENTAVIO.AlriVio.DbColumns.VoucherTypeNo, _EditedObject.VoucherTypeNo, "")
                If ObjCheck Is Nothing Then
                    If ShowReSave() = MsgBoxResult.Yes Then
                        Status = VoucherTypeForm.StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    ' When the record exists, the fresh copy replaces both EditedObject and the
                    ' object being saved, so only the name changes.
                    _EditedObject = ObjCheck
                    obj = ObjCheck
                End If
            End If
            obj.VoucherTypeName = VoucherTypeNameMultiTypeTextBox.Text
            Dim result As Boolean
            Dim col As New List(Of ZENTAVIO.VoucherType)
            If _state = StatusForm.Add Then
                result = SQL.SaveVoucherType(obj, Nothing, True)
            Else
                ' An edit is stored as a delete of the current record followed by a save under the
                ' same number, and AndAlso skips the save when the delete fails.
                col.Add(_EditedObject)
                result = SQL.DeleteVoucherTypeWithSP(col, Nothing, False) AndAlso
                         SQL.SaveVoucherType(obj, Nothing, False)
            End If

            If result Then
                If IsNext Then
                    ' A Yes answer resets the form to Add with an empty field for the next entry;
                    ' any other answer closes the form with OK.
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = VoucherTypeForm.StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    _EditedObject = obj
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

#End Region

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

End Class
