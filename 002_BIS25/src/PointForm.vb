' A Windows Forms dialog for adding, editing or viewing one history point record for a customer.
' Callers set Status, and optionally EditedObject, Customer, IsSystem or EditedUserLog, before
' showing it. The Load handler binds the two combo boxes, then fills the fields from the edited
' record or from a deserialized user log entry. Save checks three required fields and builds a
' HistoryPoint, then either inserts it or, on edit, re-reads the stored row, deletes it and saves
' the new one. A successful save sets _HasSaved, so closing the form refreshes history points even
' when the dialog result is Cancel.
Imports IxroRel
Imports IxroRel.Control
Imports IxroRel.Objects
Imports BIS25.VDev
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Public Class PointForm
    ''' <summary>
    ''' The record being edited. Save replaces it with a clone of the freshly stored row, and it is
    ''' set to Nothing after a save-and-continue or when a log entry is shown in View mode.
    ''' </summary>
    Private _EditedObject As HistoryPoint
    ''' <summary>
    ''' When set, the form is locked to this customer: Load selects it, disables the combo and
    ''' browse button, and hides the save-and-continue button.
    ''' </summary>
    Private _Customer As Customer
    ''' <summary>
    ''' Copied onto IsSystem of every record this form saves.
    ''' </summary>
    Private _IsSystem As Boolean
    ''' <summary>
    ''' Lets FormClosing refresh after a save even if the form is then closed with the Close button,
    ''' which sets the result to Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Starts as None, and Save returns at once in None or View, so a caller must set Status to Add
    ''' or Edit before saving can work.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    ''' <summary>
    ''' Used only in View mode; the XML in its OldObject is deserialized and shown read-only.
    ''' </summary>
    Private _EditedUserLog As UserLog

    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject() As HistoryPoint
        Get
            Return _EditedObject
        End Get
        Set(ByVal Value As HistoryPoint)
            _EditedObject = Value
        End Set
    End Property

    Public Property Customer() As Customer
        Get
            Return _Customer
        End Get
        Set(ByVal Value As Customer)
            _Customer = Value
        End Set
    End Property

    Public Property IsSystem() As Boolean
        Get
            Return _IsSystem
        End Get
        Set(ByVal Value As Boolean)
            _IsSystem = Value
        End Set
    End Property

    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal Value As StatusForm)
            ' The event is raised before _state changes, so the handler must read the new status
            ' from e; setting the current value again raises nothing.
            If Value <> _state Then
                RaiseEvent StatusFormChanged(Me, Value)
            End If
            _state = Value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Sub SetbuttonBackColor()
        ' Set back color for buttons
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.BrowseSupplierButton.BackColor = MainForm.ThemeColor


        ' Set form transparancy
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub HistoryPointForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Refreshes on an OK result or after any earlier successful save.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            Call BISGlobalFunction.RefreshHistoryPoint()
        End If

    End Sub

    Private Sub HistoryPointForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Status bar changes are skipped while IsInitializing is true.
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        SetbuttonBackColor()
        SetFormIcon(Me)

        'Binding point type and customer to combobox
        Binding.BindPointTypeToComboBox(PointTypeMultiColumnComboBox)
        ' In Edit mode the record's customer number is passed to the binding; otherwise an empty
        ' string is passed.
        Binding.BindCustomerToComboBox(CustomerMultiColumnComboBox, If(_EditedObject Is Nothing, "", _EditedObject.CustomerNo))

        ' Edit mode reads _EditedObject directly, so it must be set before the form loads.
        If _state = StatusForm.Edit Then
            ' Both buttons follow the user's update permission for history point forms.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.HistoryPoint, ObjectTypes.Form)
            NextButton.Enabled = SaveButton.Enabled

            HistoryPointDateDateTimePicker.Value = _EditedObject.HistoryPointDate
            PointTypeMultiColumnComboBox.SelectedValue = _EditedObject.TransactionPointTypeNo
            CustomerMultiColumnComboBox.SelectedValue = _EditedObject.CustomerNo

            PointTextBox.Text = _EditedObject.Point
            RemarkTextBox.Text = _EditedObject.Remarks

            InfoLabel.Visible = True
            InfoLabel.Text = "Created By: " + _EditedObject.CreatedBy + " On " + _EditedObject.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text + vbCr + "Edited By: " + _EditedObject.UpdateBy + " On " + _EditedObject.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

            ' System records open in Edit mode but cannot be saved.
            If _EditedObject.IsSystem = True Then
                SaveButton.Enabled = False
                NextButton.Enabled = False
            End If
        Else

            If _state = StatusForm.View Then
                If Not _EditedUserLog Is Nothing Then

                    If Not _EditedUserLog.OldObject Is Nothing Then
                        ' The deserialized list goes to LoadLogData, which shows its first
                        ' HistoryPoint, if any.
                        Dim AllObj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                        Call LoadLogData(AllObj)
                    End If

                    _EditedObject = Nothing
                End If
                SaveButton.Enabled = False
                NextButton.Enabled = SaveButton.Enabled
            End If

        End If

        ' Applied after the mode-specific setup, so a fixed customer overrides the customer taken
        ' from the edited record.
        If Not _Customer Is Nothing Then
            CustomerMultiColumnComboBox.SelectedValue = _Customer.CustomerNo
            NextButton.Visible = False
            BrowseSupplierButton.Enabled = False
            CustomerMultiColumnComboBox.Enabled = False
        End If

        If Not IsInitializing Then
            SetStatusReady()
        End If

    End Sub

    ''' <summary>
    ''' Fills the same fields as Edit mode, from a logged object; an empty list or one without a
    ''' HistoryPoint leaves the fields unchanged.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))

        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim cust As HistoryPoint = Allobj.OfType(Of HistoryPoint).FirstOrDefault
            If cust Is Nothing Then Return

            HistoryPointDateDateTimePicker.Value = cust.HistoryPointDate
            PointTypeMultiColumnComboBox.SelectedValue = cust.TransactionPointTypeNo
            CustomerMultiColumnComboBox.SelectedValue = cust.CustomerNo

            PointTextBox.Text = cust.Point
            RemarkTextBox.Text = cust.Remarks


            InfoLabel.Visible = True
            InfoLabel.Text = "Created By: " + cust.CreatedBy + " On " + cust.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text + vbCr + "Edited By: " + cust.UpdateBy + " On " + cust.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        End If
    End Sub

    ''' <summary>
    ''' Any status other than Add or View, including None, gives the edit title.
    ''' </summary>
    Private Sub HistoryPointForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged

        If e = StatusForm.Add Then
            Me.Text = "Point [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Point [View]"
        Else
            Me.Text = "Point [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' The date picker keeps its value, so consecutive entries share a date.
    ''' </summary>
    Private Sub ClearField()
        PointTypeMultiColumnComboBox.Text = ""
        CustomerMultiColumnComboBox.Text = ""
        PointTextBox.Text = ""
        RemarkTextBox.Text = ""
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        If _state = StatusForm.View Or _state = StatusForm.None Then Return

        ' Checks run in order point type, customer, point, and the first empty field gets focus.
        If PointTypeMultiColumnComboBox.Text.Trim = "" Then
            MessageBox.ShowPointTypeWarning()
            PointTypeMultiColumnComboBox.Focus()
            Exit Sub
        End If

        If CustomerMultiColumnComboBox.Text.Trim = "" Then
            MessageBox.ShowCustomerNameWarning()
            CustomerMultiColumnComboBox.Focus()
            Exit Sub
        End If

        If PointTextBox.Text.Trim = "" Then
            MessageBox.ShowPointWarning()
            PointTextBox.Focus()
            Exit Sub
        End If

        Dim NewObj As New HistoryPoint

        If _state = StatusForm.Add Then
            ' Only a new record gets a generated number; an edit keeps the old one.
            NewObj.HistoryPointNo = SQL.GenerateNo(DbTable.HistoryPoint, DbColumns.HistoryPointNo)
        Else
            NewObj.HistoryPointNo = _EditedObject.HistoryPointNo

            'Check apakah point ini sudah dihapus oleh user lain
            Dim storedPoint As HistoryPoint = SQL.SelectObject(Of HistoryPoint)(DbColumns.HistoryPointNo, _EditedObject.HistoryPointNo, "")
            If storedPoint Is Nothing Then   'Jika sudah dihapus maka DataProvider akan mengembalikan nothing
                Dim msg As MsgBoxResult = MessageBox.ShowReSave
                If msg = MsgBoxResult.Yes Then
                    ' The record is then saved as new under its old HistoryPointNo, since that
                    ' number was already assigned; switching to Add makes the steps below set
                    ' CreatedBy and CreatedOn and use the insert path.
                    Status = StatusForm.Add
                Else
                    Exit Sub    'Keluar dari sini jika user tidak ingin save ulang
                End If
            Else
                ' The clone keeps the stored values for the delete, while NewObj is the stored
                ' instance itself, so unchanged fields such as CreatedBy carry over.
                _EditedObject = Reflection.Clone(storedPoint)
                NewObj = storedPoint
            End If
        End If

        If _state = StatusForm.Add Then
            NewObj.CreatedBy = SQL.LoginUser.UserName
            NewObj.CreatedOn = Now()
            NewObj.State = Query.RowState.Active
        End If

        ' A Standard database marks every saved row ReadyToSync, overriding the Active state set
        ' for new rows.
        If DBtype = VDBtype.Standard Then
            NewObj.State = Query.RowState.ReadyToSync
        End If

        NewObj.HistoryPointDate = HistoryPointDateDateTimePicker.Value
        ' The selected point type value is converted to a Byte.
        NewObj.TransactionPointTypeNo = CByte(PointTypeMultiColumnComboBox.SelectedValue)
        NewObj.CustomerNo = CustomerMultiColumnComboBox.SelectedValue
        NewObj.Point = PointTextBox.Text

        ' An empty remark clears Remarks, so on edit the stored remark is removed.
        If RemarkTextBox.Text Is Nothing OrElse RemarkTextBox.Text.Trim = "" Then
            NewObj.Remarks = Nothing
        Else
            NewObj.Remarks = RemarkTextBox.Text
        End If

        NewObj.UpdateBy = SQL.LoginUser.UserName
        NewObj.UpdateOn = Now()
        ' IsSystem comes from the form property, not from the stored row.
        NewObj.IsSystem = _IsSystem

        Dim DeletedList As New List(Of HistoryPoint)
        Dim SaveSucces As Boolean = False

        If _state = StatusForm.Add Then
            SaveSucces = SQL.SaveHistoryPoint(NewObj, Nothing, True)

        Else

            ' An edit is a delete followed by a save. XDeletedRecord starts as Nothing and is
            ' handed to both calls, and the delete's result is not checked.
            Dim XDeletedRecord As XElement = Nothing
            DeletedList.Add(_EditedObject)
            SQL.DeleteHistoryPointWithSP(DeletedList, XDeletedRecord, False)
            SaveSucces = SQL.SaveHistoryPoint(NewObj, XDeletedRecord, False)
        End If

        If SaveSucces = True Then
            _HasSaved = True

            If IsNext = True Then

                ' Yes keeps the form open in Add mode with cleared fields; No closes it with OK.
                Dim reply As MsgBoxResult = MessageBox.ShowSaveAndContinue

                If reply = MsgBoxResult.Yes Then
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
            ' A failed save leaves the form open with the entered values intact.
            MessageBox.ShowSaveFailed()
        End If


    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    ''' <summary>
    ''' The combo's data source must be a List(Of Customer); if the chosen customer is missing from
    ''' it, the whole list is rebound so it can be selected.
    ''' </summary>
    Private Sub RebindingCustomerComboBox(ByVal cust As Customer)

        Dim C As List(Of Customer) = DirectCast(CustomerMultiColumnComboBox.DataSource, List(Of Customer))

        Dim k = From p In C Where p.CustomerNo = cust.CustomerNo Select p

        If k.Count = 0 Then
            Binding.BindCustomerToComboBox(CustomerMultiColumnComboBox, "")
        End If
    End Sub

    Private Sub BrowseSupplierButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseSupplierButton.Click
        Dim frm As New BrowseForm
        frm.BrowseType = BrowseForm.BrowseTypes.Customer
        If frm.ShowDialog = DialogResult.OK Then
            ' Rebinding comes first so that setting SelectedValue can find the browsed customer in
            ' the list.
            RebindingCustomerComboBox(DirectCast(frm.SelectedObject, Customer))
            CustomerMultiColumnComboBox.SelectedValue = DirectCast(frm.SelectedObject, Customer).CustomerNo
        End If
        frm.Dispose()
    End Sub


End Class
