' A dialog for entering, editing or viewing a single service record. On Load it binds the sales,
' customer and product combo boxes, then fills the fields according to Status: Edit loads
' EditedObject, View deserializes the OldObject XML of EditedUserLog, and Add generates a fresh
' ID. Callers must set Status (and EditedObject or EditedUserLog) before the form loads, because
' Load reads _State only once. Save validates the fields, builds a Service, and then either
' inserts it or deletes the edited row and saves the replacement. Leaving the ID box with an
' existing ID switches the form to Edit and loads that record.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class ServicesForm

    Public Enum StatusForm
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum
    ''' <summary>
    ''' Record being edited. Save replaces it with a fresh database copy, the ID LostFocus handler
    ''' replaces it with a lookup result, and it is cleared after a save-and-continue or when a log
    ''' is shown in View mode.
    ''' </summary>
    Private _EditedObject As Service
    ''' <summary>
    ''' Set once a save-and-continue succeeds, so that closing later through CloseButton (which sets
    ''' Cancel) still triggers RefreshService.
    ''' </summary>
    Private _HasSaved As Boolean = False
    ''' <summary>
    ''' Log entry whose OldObject XML is displayed read-only when Status is View.
    ''' </summary>
    Public Property EditedUserLog As UserLog

    Public Property EditedObject As Service
        Get
            Return _EditedObject
        End Get
        Set(value As Service)
            _EditedObject = value
        End Set
    End Property
#Region "Set Default Background Button"
    ''' <summary>
    ''' Applies MainForm's theme colour to the six buttons and turns the percentage setting into a
    ''' fraction; for example, a Transparancy of 85 gives Opacity 0.85.
    ''' </summary>
    Sub SetbuttonBackColor()
        Me.Button1.BackColor = MainForm.ThemeColor
        Me.BrowseSupplierButton.BackColor = MainForm.ThemeColor
        Me.Button2.BackColor = MainForm.ThemeColor
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor

        Me.Opacity = MySettings.Transparancy / 100
    End Sub
#End Region
#Region "Basic Property"
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Private _State As StatusForm = StatusForm.None
    Public Property Status As StatusForm
        Get
            Return Me._State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _State is updated, so a handler reading Status still sees the
            ' old value. Assigning the current value raises nothing.
            If value <> Me._State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            Me._State = value
        End Set

    End Property
#End Region
#Region "Form and Infrastrucuture"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The form disposes itself after closing, so an instance cannot be shown again once closed.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Any value other than Add or View, including None and Edit, gives the "Ubah" title.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Servis [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Servis [View]"
        Else
            Me.Text = "Servis [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True when any service in List has a ServiceID equal to the ID text box, ignoring
    ''' case; for example, "sv-01" matches "SV-01".
    ''' </summary>
    Private Function CheckCode(List As List(Of Service)) As Boolean
        Dim temp = (From p As Service In List Where p.ServiceID.ToUpper = IdServiceTextBox.Text.ToUpper Select p)
        If temp.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Resets the fields for the next entry after a save-and-continue. The date pickers and combo
    ''' bindings are left as they are, and a new ID is generated last.
    ''' </summary>
    Private Sub ClearField()
        SalesColumnComboBox.Text = ""
        ShipToTextBox.Text = ""
        PhoneMultiTypeTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        CustomerMultiColumnComboBox.Text = ""
        ProblemTextBox.Text = ""
        ProductComboBox.Text = ""
        SerialNumberTextBox.Text = ""
        DescriptionMultiTypeTextBox.Text = ""
        IdServiceTextBox.Focus()
        IdServiceTextBox.Text = SQL.GenerateID(DbTable.Services, DbColumns.ServiceID, PrimaryColumns.StrServiceNo)
    End Sub

    Private Sub LoadData(obj As Service)

        ' Button permissions are applied even when obj is Nothing, so this also serves as the
        ' permission check in Edit.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Services, Query.ObjectTypes.User)
        NextButton.Enabled = SaveButton.Enabled

        If obj Is Nothing Then Exit Sub
        ' A record without a SalesNo leaves the sales combo unchanged instead of clearing it.
        If Not obj.SalesNo Is Nothing Then SalesColumnComboBox.SelectedValue = obj.SalesNo
        ShipToTextBox.Text = obj.ShipTo
        PhoneMultiTypeTextBox.Text = obj.Phone
        HPMultiTypeTextBox.Text = obj.HP
        CustomerMultiColumnComboBox.SelectedValue = obj.CustomerNo
        ProblemTextBox.Text = obj.Problem
        ProductComboBox.SelectedValue = obj.ProductNo
        SerialNumberTextBox.Text = obj.SerialNumber
        DescriptionMultiTypeTextBox.Text = obj.Description
        IdServiceTextBox.Text = obj.ServiceID
        TanggalSelesaiDateTimePicker.Value = obj.EstimatedFixed
        ServiceDateTimePicker.Value = obj.ServiceDate
    End Sub
    ''' <summary>
    ''' Uses the same field mapping as LoadData but takes the first Service from a deserialized
    ''' list. It leaves the buttons alone, because Load disables them in View.
    ''' </summary>
    Private Sub LoadLogData(Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim obj As Service = Nothing
            obj = Allobj.OfType(Of Service).FirstOrDefault
            If obj Is Nothing Then
                Exit Sub
            End If
            If Not obj.SalesNo Is Nothing Then SalesColumnComboBox.SelectedValue = obj.SalesNo
            ShipToTextBox.Text = obj.ShipTo
            PhoneMultiTypeTextBox.Text = obj.Phone
            HPMultiTypeTextBox.Text = obj.HP
            CustomerMultiColumnComboBox.SelectedValue = obj.CustomerNo
            ProblemTextBox.Text = obj.Problem
            ProductComboBox.SelectedValue = obj.ProductNo
            SerialNumberTextBox.Text = obj.SerialNumber
            DescriptionMultiTypeTextBox.Text = obj.Description
            IdServiceTextBox.Text = obj.ServiceID
            TanggalSelesaiDateTimePicker.Value = obj.EstimatedFixed
            ServiceDateTimePicker.Value = obj.ServiceDate
        End If

    End Sub
    Private Sub CustomerQForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' The combos are bound before any field is loaded, so the later SelectedValue assignments
        ' can find their items.
        BindSalesToComboBox(SalesColumnComboBox)
        BindCustomerToComboBox(CustomerMultiColumnComboBox, If(_EditedObject Is Nothing, "", _EditedObject.CustomerNo))
        BindProductToComboBox(ProductComboBox, If(_EditedObject Is Nothing, "", _EditedObject.ProductNo), False, "")
        If _State = StatusForm.Edit Then
            LoadData(_EditedObject)
        ElseIf _State = StatusForm.View Then
            Dim ALoadLogData As List(Of Object)
            If Not EditedUserLog Is Nothing Then
                If Not EditedUserLog.OldObject Is Nothing Then
                    ' The logged old object is stored as XML and is turned back into objects here,
                    ' then shown without touching the database.
                    ALoadLogData = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(ALoadLogData)
                End If
                ' Cleared whenever a log is supplied, even if it has no OldObject.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled

        ElseIf _State = StatusForm.Add Then
            IdServiceTextBox.Text = SQL.GenerateID(DbTable.Services, DbColumns.ServiceID, PrimaryColumns.StrServiceNo)
        End If

        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' IsNext comes from NextButton and decides whether the user is offered to keep entering new
    ''' services after a successful save.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)
        Dim temp = New Service
        ' In View or None the method returns without any message.
        If Me._State <> StatusForm.View And Me._State <> StatusForm.None Then
            'Validataion Code
            If Me.IdServiceTextBox.Text.Trim() = "" Then
                MessageBox.ShowServiceIDWarning()
                Me.IdServiceTextBox.Focus()
                Return
            End If
            If CustomerMultiColumnComboBox.Text.Trim = "" Then
                MessageBox.ShowCustomerNameWarning()
                Me.CustomerMultiColumnComboBox.Focus()
                Return
            End If
            If ProblemTextBox.Text.Trim = "" Then
                MessageBox.ShowProblemWarning()
                Me.ProblemTextBox.Focus()
                Return
            End If
            If ProductComboBox.Text.Trim = "" Then
                MessageBox.ShowProductNameWarning()
                Me.ProductComboBox.Focus()
                Return
            End If

            If _State = StatusForm.Add Then
                ' A new service's ID must not already exist in the database, regardless of what is
                ' on screen.
                If SQL.CheckCode(DbTable.Services, DbColumns.ServiceID, Me.IdServiceTextBox.Text) Then
                    MessageBox.ShowIDHasBeenUsed()
                    Me.IdServiceTextBox.Focus()
                    Return
                End If

                ' The internal ServiceNo is generated separately from the user-visible ServiceID
                ' and is used as the key for edits and deletes.
                temp.ServiceNo = SQL.GenerateNo(DbTable.Services, DbColumns.ServiceNo, PrimaryColumns.StrServiceNo, 10)
            Else
                If _State = StatusForm.Edit Then
                    temp.ServiceNo = _EditedObject.ServiceNo
                    ' Reloads the row by ServiceNo, so temp starts from the stored values and
                    ' keeps columns this form never sets, such as CreatedBy and ServiceStatusNo.
                    Dim Service As Service = SQL.SelectObject(Of Service)(DbColumns.ServiceNo, _EditedObject.ServiceNo, "")
                    If Not Service Is Nothing Then
                        _EditedObject = Service
                        temp = Service
                    ElseIf MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Return
                    End If
                    ' The uniqueness check runs only when the ID really changed; "sv-01" versus
                    ' "SV-01" counts as unchanged.
                    If _EditedObject.ServiceID.ToUpper <> IdServiceTextBox.Text.ToUpper Then
                        If SQL.CheckCode(DbTable.Services, DbColumns.ServiceID, Me.IdServiceTextBox.Text) Then
                            MessageBox.ShowIDHasBeenUsed()
                            Me.IdServiceTextBox.Focus()
                            Return
                        End If

                    End If
                End If

            End If

            ' Creation fields and the initial Diterima status are set only for new records,
            ' including the re-save case above.
            If _State = StatusForm.Add Then
                temp.CreatedBy = SQL.LoginUser.UserName
                temp.CreatedOn = Now
                temp.ServiceStatusNo = Query.ServiceStatus.Diterima
            End If
            temp.UpdateBy = SQL.LoginUser.UserName
            temp.UpdateOn = Now
            temp.Description = (DescriptionMultiTypeTextBox.Text)
            temp.ServiceID = IdServiceTextBox.Text
            temp.ServiceDate = ServiceDateTimePicker.Value
            temp.EstimatedFixed = TanggalSelesaiDateTimePicker.Value
            temp.SerialNumber = SerialNumberTextBox.Text
            temp.CustomerNo = CStr(CustomerMultiColumnComboBox.SelectedValue)
            temp.ProductNo = CStr(ProductComboBox.SelectedValue)
            temp.Problem = ProblemTextBox.Text
            temp.SalesNo = CStr(SalesColumnComboBox.SelectedValue)
            temp.ShipTo = ShipToTextBox.Text
            temp.HP = HPMultiTypeTextBox.Text
            temp.Phone = PhoneMultiTypeTextBox.Text
            Dim ret As Boolean = False
            Dim list As New List(Of Service)
            If _State = StatusForm.Add Then

                ' Inserts with no previous-state XML.
                ret = SQL.SaveService(temp, Nothing, True)

            Else
                Dim oldobject As XElement = Nothing
                list.Add(_EditedObject)
                ' AndAlso makes the replacement save run only if the delete returned True. The
                ' same oldobject variable is handed to both calls.
                ret = SQL.DeleteServiceWithSP(list, oldobject, False) AndAlso
                      SQL.SaveService(temp, oldobject, False)

            End If
            If ret Then
                If IsNext Then

                    ' Yes keeps the dialog open in Add mode with blank fields and a new ID; No
                    ' closes it with OK.
                    If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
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
                ' On failure the form stays open with the entered values, so the user can retry.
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

    ''' <summary>
    ''' RefreshService runs when a save closed the form with OK, or when services were saved earlier
    ''' through save-and-continue, even if the form is then closed with CloseButton, which sets
    ''' Cancel.
    ''' </summary>
    Private Sub CustomerForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshService()
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Typing an existing ID, even in Add mode, switches to Edit and overwrites the fields with the
    ''' stored record. View mode is excluded so the logged data stays on screen.
    ''' </summary>
    Private Sub IdServiceTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles IdServiceTextBox.LostFocus
        If Me._State = StatusForm.View Then Exit Sub
        Dim temp = SQL.SelectObject(Of Service)(DbColumns.ServiceID, Me.IdServiceTextBox.Text, "")
        If temp IsNot Nothing Then
            Me.Status = StatusForm.Edit
            _EditedObject = temp
            LoadData(temp)
        End If
    End Sub

    Private Sub IdServiceTextBox_TextChanged(sender As Object, e As System.EventArgs) Handles IdServiceTextBox.TextChanged

    End Sub
    ''' <summary>
    ''' Lets the user pick a customer from a browse dialog. Cancel leaves the combo unchanged, and
    ''' the browse form is disposed either way.
    ''' </summary>
    Private Sub BrowseSupplierButton_Click(sender As System.Object, e As System.EventArgs) Handles BrowseSupplierButton.Click
        Dim bf As New BrowseForm
        bf.BrowseType = BrowseForm.BrowseTypes.Customer
        If bf.ShowDialog = DialogResult.OK Then
            Dim sup As Customer = CType(bf.SelectedObject, Customer)
            CustomerMultiColumnComboBox.SelectedValue = sup.CustomerNo
        End If
        bf.Dispose()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim bf As New BrowseForm
        bf.BrowseType = BrowseForm.BrowseTypes.Products
        If bf.ShowDialog = DialogResult.OK Then
            Dim sup As Product = CType(bf.SelectedObject, Product)
            ProductComboBox.SelectedValue = sup.ProductNo

            ' The cast relies on the combo items being Product objects. The serial number is
            ' enabled only for products whose control type is not NoControl.
            Dim adjproduct As Product = CType(Me.ProductComboBox.SelectedItem, Product)
            If adjproduct.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                Me.SerialNumberTextBox.Enabled = True
            Else
                Me.SerialNumberTextBox.Enabled = False
            End If
        End If
        bf.Dispose()
    End Sub

    ''' <summary>
    ''' Lets the user pick a salesperson from a browse dialog. The combo is set only when the dialog
    ''' returns OK.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim bf As New BrowseForm
        bf.BrowseType = BrowseForm.BrowseTypes.Sales
        If bf.ShowDialog = DialogResult.OK Then
            Dim sup As Sales = CType(bf.SelectedObject, Sales)
            SalesColumnComboBox.SelectedValue = sup.SalesNo
        End If
        bf.Dispose()
    End Sub

    Private Sub ProductComboBox_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ProductComboBox.SelectedIndexChanged

    End Sub
End Class
