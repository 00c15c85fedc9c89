' Runs a dialog form that adds, edits or views one supplier down-payment record and can print or
' preview it from a report layout file. The Status value chosen before the form loads decides what
' the Load handler does: Edit reloads the record from the database, View shows the old snapshot
' stored in a user log, and Add or None prepares a blank record with a newly generated ID. Save
' validates the controls, builds a SupplierDownPayment from them, and either saves a new row or
' deletes the stored row and saves the edited one. Print builds a single report row from the
' controls' current values and loads it into a DevExpress report. _EditedObject, _State and
' _HasSaved are shared by the load, save, lookup, print and closing code.
Imports IxroRel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports System.Xml.Linq

Public Class SupplierDownPaymentForm

#Region "Properties"
    'User tracing
    Private _EditedObject As SupplierDownPayment
    ''' <summary>
    ''' When True, the Load handler in Add mode disables the Next button and locks the supplier
    ''' controls to SelectedSupplier, so this must be set before the form is shown.
    ''' </summary>
    Private _IsDialog As Boolean = False
    ''' <summary>
    ''' Supplier number that is preselected only when IsDialog is True and the form is not in Edit
    ''' or View.
    ''' </summary>
    Private _SelectedSupplier As String = Nothing
    ''' <summary>
    ''' In View mode, the log entry whose OldObject XML holds the record snapshot to show. While it
    ''' is set, FindData never replaces the view with a database lookup.
    ''' </summary>
    Private _EditedUserLog As UserLog

    ''' <summary>
    ''' Mode read by the Load handler, Save and FindData. It starts as None, which Load treats like
    ''' Add but which Save refuses.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set after a save-and-continue, so FormClosing still refreshes the list when the form is
    ''' later closed with Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    ''' <summary>
    ''' Template used for printing and for previewing without a choice. It is the IsDefault
    ''' SupplierDP template, or else the first one found, and it stays Nothing when there are no
    ''' such templates.
    ''' </summary>
    Private DefaultSupplierDPInvoice As InvoiceTemplate = Nothing
    Public Enum StatusForm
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
    Public Property SelectedSupplier As String
        Get
            Return _SelectedSupplier
        End Get
        Set(ByVal value As String)
            _SelectedSupplier = value
        End Set
    End Property
    Public Property IsDialog As Boolean
        Get
            Return _IsDialog
        End Get
        Set(ByVal value As Boolean)
            _IsDialog = value
        End Set
    End Property
    Public Property EditedObject As SupplierDownPayment
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As SupplierDownPayment)
            _EditedObject = value
        End Set
    End Property
#End Region

#Region "Methode"
    Private Sub ClearField()
        PaymentDateTimePicker.Value = Today

        SupplierMultiColumnComboBox.Text = ""
        BankAccountNoMultiColumnComboBox.Text = ""
        DPAccountMultiColumnComboBox.Text = ""
        RateMultiTypeTextBox.Text = ""
        TotalPaymentMultiTypeTextBox.Text = "0"

        ChequeNoMultiTypeTextBox.Text = ""
        ChequeDateDateTimePicker.Value = Today
        IsVoidChequeCheckBox.Checked = False

        CurrencyMultiColumnComboBox.Text = ""
        DescriptionMultiTypeTextBox.Text = ""
        PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SupplierDownPayment, DbColumns.SupplierDownPaymentID, PrimaryColumns.StrSupplierDownPaymentNo)
        PaymentIDMultiTypeTextBox.Focus()
    End Sub
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseSupplierButton.BackColor = MainForm.ThemeColor
        BrowseDPAccountButton.BackColor = MainForm.ThemeColor
        BrowseBankAccountButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor

        SavePrintToolStripMenuItem.BackColor = MainForm.ThemeColor

        SplitButton2.BackColor = MainForm.ThemeColor

        Opacity = MySettings.Transparancy / 100
    End Sub
    ''' <summary>
    ''' The setter raises StatusFormChanged before storing the new value, and only when the value
    ''' actually changes. Setting the same mode twice therefore leaves the title as it is.
    ''' </summary>
    Property [Status]() As StatusForm
        Set(ByVal value As StatusForm)
            If Not _State = value Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
        Get
            Return _State
        End Get
    End Property

    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The list is refreshed when the form closes with OK, which happens only after a successful
        ' save, or when down payments were saved earlier through save-and-continue, even if the form
        ' is then closed with Tutup.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshSupplierDownPayment()
        End If
    End Sub

    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the form after it closes, so a caller must read EditedObject or other results
        ' before closing completes or from the FormClosing side.
        Dispose()
    End Sub

    ''' <summary>
    ''' Any mode other than Add or View, including None, gets the "[Ubah]" (edit) title.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Text = "Pembayaran DP [Baru]"
        ElseIf e = StatusForm.View Then
            Text = "Pembayaran DP [View]"
        Else
            Text = "Pembayaran DP [Ubah]"
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The chosen supplier is rebound into the combo first, so that it is one of the combo's items
    ''' when SelectedValue is set to its number.
    ''' </summary>
    Private Sub BrowseSupplierButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseSupplierButton.Click
        Dim Browse As New BrowseForm With {.BrowseType = BrowseForm.BrowseTypes.Supplier}
        If Browse.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim c As Supplier = CType(Browse.SelectedObject, Supplier)
            Binding.RebindingSupplierComboBox(CType(Browse.SelectedObject, Supplier), SupplierMultiColumnComboBox)
            SupplierMultiColumnComboBox.SelectedValue = c.SupplierNo
        End If
        Browse.Dispose()
    End Sub

#Region "Save & Constructor"

    ''' <summary>
    ''' Fills every control from a stored record, including the audit label, and enables saving only
    ''' when the user has update rights on this module. It is called by the Load handler in Edit
    ''' mode and by FindData when a typed ID matches an existing record.
    ''' </summary>
    Private Sub LoadData(ByVal obj As SupplierDownPayment)
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.DPPembelian, ObjectTypes.DataOtherModule)
        NextButton.Enabled = SaveButton.Enabled
        SavePrintToolStripMenuItem.Enabled = SaveButton.Enabled
        InfoLabel.Visible = True
        ' The audit line uses the day-month-two-digit-year pattern, so a record created at
        ' 14:05:09 on 3 March 2024 shows "03-03-24 14:05:09".
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        PaymentIDMultiTypeTextBox.Text = obj.SupplierDownPaymentID
        PaymentDateTimePicker.Value = obj.DownPaymentDate

        BankAccountNoMultiColumnComboBox.SelectedValue = obj.BankAccountNo
        DPAccountMultiColumnComboBox.SelectedValue = obj.DPAccountNo
        RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString(GlobalModule.DecimalFormat)
        IsVoidChequeCheckBox.Checked = obj.IsChequeVoid

        SupplierMultiColumnComboBox.SelectedValue = obj.SupplierNo

        ' Without a cheque number the cheque controls are reset.
        If Not obj.ChequeNo Is Nothing AndAlso Not obj.ChequeNo.Trim = "" Then
            ChequeNoMultiTypeTextBox.Text = obj.ChequeNo

            If obj.ChequeDate IsNot Nothing Then
                ChequeDateDateTimePicker.Checked = True
                ChequeDateDateTimePicker.Value = obj.ChequeDate.Value
            Else
                ChequeDateDateTimePicker.Checked = False
            End If
        Else
            ChequeNoMultiTypeTextBox.Text = ""
            ChequeDateDateTimePicker.Value = Today
            ChequeDateDateTimePicker.Checked = False
        End If

        ' Records saved without a branch are shown with the logged-in user's branch. Save then
        ' writes back whatever branch the combo holds.
        If obj.BranchNo IsNot Nothing Then
            BranchMultiColumnComboBox.SelectedValue = CInt(obj.BranchNo)
        Else
            BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        End If

        TotalPaymentMultiTypeTextBox.Text = obj.TotalDP.ToString(GlobalModule.DecimalFormat)
        DescriptionMultiTypeTextBox.Text = obj.Description

    End Sub
    ''' <summary>
    ''' Shows the first SupplierDownPayment in a list deserialized from a user log, using the same
    ''' fields as LoadData. It leaves the permission-driven buttons alone and does not clear the
    ''' cheque controls when the snapshot has no cheque number. It returns with nothing changed on a
    ''' null or empty list or when the list holds no down payment.
    ''' </summary>
    Private Sub LoadlogData(ByVal AllObj As List(Of Object))
        If AllObj IsNot Nothing AndAlso AllObj.Count > 0 Then
            Dim objdocreport As SupplierDownPayment = AllObj.OfType(Of SupplierDownPayment).FirstOrDefault
            If objdocreport Is Nothing Then Exit Sub
            InfoLabel.Visible = True
            InfoLabel.Text = "Created By: " & objdocreport.CreatedBy & " On " & objdocreport.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & objdocreport.UpdateBy & " On " & objdocreport.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
            PaymentIDMultiTypeTextBox.Text = objdocreport.SupplierDownPaymentID
            PaymentDateTimePicker.Value = objdocreport.DownPaymentDate

            BankAccountNoMultiColumnComboBox.SelectedValue = objdocreport.BankAccountNo
            DPAccountMultiColumnComboBox.SelectedValue = objdocreport.DPAccountNo
            RateMultiTypeTextBox.Text = objdocreport.CurrencyConvertion.ToString(GlobalModule.DecimalFormat)
            IsVoidChequeCheckBox.Checked = objdocreport.IsChequeVoid

            SupplierMultiColumnComboBox.SelectedValue = objdocreport.SupplierNo

            If Not objdocreport.ChequeNo Is Nothing AndAlso Not objdocreport.ChequeNo.Trim = "" Then
                ChequeNoMultiTypeTextBox.Text = objdocreport.ChequeNo

                If objdocreport.ChequeDate IsNot Nothing Then
                    ChequeDateDateTimePicker.Checked = True
                    ChequeDateDateTimePicker.Value = objdocreport.ChequeDate.Value
                Else
                    ChequeDateDateTimePicker.Checked = False
                End If
            Else
            End If

            If objdocreport.BranchNo IsNot Nothing Then
                BranchMultiColumnComboBox.SelectedValue = CInt(objdocreport.BranchNo)
            Else
                BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
            End If

            TotalPaymentMultiTypeTextBox.Text = objdocreport.TotalDP.ToString(GlobalModule.DecimalFormat)
            DescriptionMultiTypeTextBox.Text = objdocreport.Description
        End If
    End Sub
    ''' <summary>
    ''' Only cash and bank accounts are browsable here, matching the KasBank filter used when the
    ''' combo is first bound.
    ''' </summary>
    Private Sub BrowseBankAccountButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseBankAccountButton.Click
        Dim Browse As New BrowseForm
        Browse.BrowseType = BrowseForm.BrowseTypes.CashBank
        If Browse.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim b As Account = CType(Browse.SelectedObject, Account)
            Binding.RebindingAccountToComboBox(b, BankAccountNoMultiColumnComboBox, EnumAccountType.KasBank)
            BankAccountNoMultiColumnComboBox.SelectedValue = b.AccountNo
        End If
        Browse.Dispose()
    End Sub

    ''' <summary>
    ''' The down-payment account may be any account without a parent, matching the AllWithNoParent
    ''' filter used in the Load handler.
    ''' </summary>
    Private Sub BrowseDPAccountButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseDPAccountButton.Click
        Dim Browse As New BrowseForm
        Browse.BrowseType = BrowseForm.BrowseTypes.AccountWithNoParent
        If Browse.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim b As Account = CType(Browse.SelectedObject, Account)
            Binding.RebindingAccountToComboBox(b, DPAccountMultiColumnComboBox, EnumAccountType.AllWithNoParent)
            DPAccountMultiColumnComboBox.SelectedValue = b.AccountNo
        End If
        Browse.Dispose()
    End Sub
    ''' <summary>
    ''' Validates the form, builds the record and stores it. IsNext asks whether to continue with a
    ''' blank new entry, and IsPrint prints the saved record before the form closes or resets. It
    ''' does nothing in View or None mode, and each failed check shows a warning, focuses the field
    ''' and returns without saving.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        If Not (_State = StatusForm.View) And Not (_State = StatusForm.None) Then
            If PaymentIDMultiTypeTextBox.Text = "" Then
                ShowSupplierIDWarning()
                PaymentIDMultiTypeTextBox.Focus()
                Exit Sub
            ElseIf SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
                ShowSupplierNameWarning()
                SupplierMultiColumnComboBox.Focus()
                Exit Sub
            ElseIf BankAccountNoMultiColumnComboBox.SelectedValue Is Nothing Then
                ShowBankAccountNoWarning()
                BankAccountNoMultiColumnComboBox.Focus()
                Exit Sub
            ElseIf DPAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                ShowDPAccountNoWarning()
                DPAccountMultiColumnComboBox.Focus()
                Exit Sub
            ElseIf TotalPaymentMultiTypeTextBox.Text = "" Then
                ShowTotalPaymentWarning()
                TotalPaymentMultiTypeTextBox.Focus()
                Exit Sub
            ElseIf TotalPaymentMultiTypeTextBox.Text = "0" Then
                ShowTotalPaymentWarning()
                TotalPaymentMultiTypeTextBox.Focus()
                Exit Sub
            ElseIf CurrencyMultiColumnComboBox.SelectedValue Is Nothing Then
                ShowCurrencyNameWarning()
                CurrencyMultiColumnComboBox.Focus()
                Exit Sub
            End If

            Dim DP As New SupplierDownPayment

            ' A new entry whose ID is already taken can switch to a freshly generated ID if the
            ' user agrees. Otherwise the user must edit the ID by hand.
            If _State = StatusForm.Add Then
                If SQL.CheckCode(DbTable.SupplierDownPayment, DbColumns.SupplierDownPaymentID, PaymentIDMultiTypeTextBox.Text) Then
                    'code already used, generate new
                    If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                        PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SupplierDownPayment, DbColumns.SupplierDownPaymentID, PrimaryColumns.StrSupplierDownPaymentNo)
                    Else
                        PaymentIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                'this return new primary ID if we change the code
                DP.SupplierDownPaymentNo = SQL.GenerateNo(DbTable.SupplierDownPayment, DbColumns.SupplierDownPaymentNo, PrimaryColumns.StrSupplierDownPaymentNo, 10)

            ElseIf _State = StatusForm.Edit Then
                ' DP starts as the current database copy, so fields this form never sets (such as
                ' CreatedBy, CreatedOn and DPLeft) keep their stored values. _EditedObject becomes
                ' a separate clone that still holds the old values for the delete step below.
                DP.SupplierDownPaymentNo = _EditedObject.SupplierDownPaymentNo
                'finding old data
                Dim obj_db As SupplierDownPayment = SQL.SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, _EditedObject.SupplierDownPaymentNo, "")
                If obj_db IsNot Nothing Then
                    _EditedObject = IxroRel.Objects.Reflection.Clone(obj_db)
                    DP = obj_db
                Else
                    ' If the record has vanished from the database, the user can save it again as
                    ' a new record. Declining cancels the save.
                    If ShowReSave() = MsgBoxResult.Yes Then
                        [Status] = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If
                'cek is the any change of code
                If Not _EditedObject.SupplierDownPaymentID.ToUpper = PaymentIDMultiTypeTextBox.Text.ToUpper Then
                    'find wether the new code is used or not
                    If SQL.CheckCode(DbTable.SupplierDownPayment, DbColumns.SupplierDownPaymentID, PaymentIDMultiTypeTextBox.Text) Then
                        ShowIDHasBeenUsed()
                        PaymentIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' CreatedOn, CreatedBy and the remaining DPLeft are set only for new records, so an
            ' edit keeps the remaining balance that is already stored even when the total changes.
            DP.TotalDP = TotalPaymentMultiTypeTextBox.TextToDecimal
            If _State = StatusForm.Add Then
                DP.CreatedBy = SQL.LoginUser.UserName
                DP.CreatedOn = Now()
                DP.DPLeft = DP.TotalDP
                If SQL.LoginUser.BranchNo IsNot Nothing Then DP.BranchNo = SQL.LoginUser.BranchNo.Value
            End If
            DP.SupplierDownPaymentID = PaymentIDMultiTypeTextBox.Text
            DP.DownPaymentDate = PaymentDateTimePicker.Value
            DP.SupplierNo = SupplierMultiColumnComboBox.SelectedValue.ToString

            DP.UpdateBy = SQL.LoginUser.UserName
            DP.UpdateOn = Now()

            DP.BankAccountNo = BankAccountNoMultiColumnComboBox.SelectedValue.ToString
            DP.DPAccountNo = DPAccountMultiColumnComboBox.SelectedValue.ToString
            DP.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
            ' A blank rate or a rate of "0" is stored as 1, and any other value is taken as typed.
            ' For example, "14500" stores 14500.
            If RateMultiTypeTextBox.Text.Trim = "" Then
                DP.CurrencyConvertion = 1
            ElseIf RateMultiTypeTextBox.Text.Trim = "0" Then
                DP.CurrencyConvertion = 1
            Else
                DP.CurrencyConvertion = RateMultiTypeTextBox.TextToDecimal
            End If
            ' A cheque number makes the whole down-payment total the cheque amount, and the date
            ' is kept only while the picker's check box is ticked. Without a cheque number, all
            ' cheque fields are cleared.
            If Not ChequeNoMultiTypeTextBox.Text.Trim = "" Then
                DP.ChequeNo = ChequeNoMultiTypeTextBox.Text.Trim
                If ChequeDateDateTimePicker.Checked Then
                    DP.ChequeDate = ChequeDateDateTimePicker.Value
                Else
                    DP.ChequeDate = Nothing
                End If
                DP.ChequeAmount = TotalPaymentMultiTypeTextBox.TextToDecimal
            Else
                DP.ChequeNo = ""
                DP.ChequeDate = Nothing
                DP.ChequeAmount = Nothing
            End If
            DP.Description = DescriptionMultiTypeTextBox.Text
            DP.IsChequeVoid = IsVoidChequeCheckBox.Checked

            Dim IsSucced As Boolean = False
            Dim ListOfDP As New List(Of SupplierDownPayment)
            If _State = StatusForm.Add Then
                ' The number is generated just before the insert, so it is the value passed to
                ' Print and kept in EditedObject.
                DP.SupplierDownPaymentNo = SQL.GenerateNo(DbTable.SupplierDownPayment, DbColumns.SupplierDownPaymentNo, PrimaryColumns.StrSupplierDownPaymentNo, 10)
                'Add a new
                Dim docmas As XElement = Nothing
                IsSucced = SQL.SaveSupplierDPWithSP(DP, docmas, True)
            Else
                'Just update it
                Dim UserLogMaster As XElement = Nothing
                ' An edit is stored as a delete of the old values held in _EditedObject, followed
                ' by a save of DP, with both calls sharing one user-log element.
                ListOfDP.Add(_EditedObject)
                SQL.DeleteSupplierDPWithSP(ListOfDP, UserLogMaster, False)
                IsSucced = SQL.SaveSupplierDPWithSP(DP, UserLogMaster, False)
            End If

            ' After a failed save the form stays open with its values, so the user can retry.
            If IsSucced Then
                If IsPrint Then
                    Print(False, DP.SupplierDownPaymentNo)
                End If
                ' Answering Yes to save-and-continue resets the form to a new Add entry with a
                ' fresh ID. Answering No closes it with OK.
                If IsNext Then
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        [Status] = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                        Close()
                    End If
                Else
                    ' A plain save publishes the saved record through EditedObject, and the OK
                    ' result makes FormClosing refresh the list.
                    _EditedObject = DP
                    DialogResult = Windows.Forms.DialogResult.OK
                    Close()
                End If
            Else
                ShowSaveFailed()
            End If

        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub
    Private Sub QTabPage1_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

#End Region

    Private Function CheckCode(ByVal List As List(Of SupplierDownPayment)) As Boolean
        Dim Ls As IEnumerable(Of SupplierDownPayment) = (From p As SupplierDownPayment In List _
                                              Where p.SupplierDownPaymentID.ToUpper = PaymentIDMultiTypeTextBox.Text.ToUpper _
                                              Select p)
        If Ls.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub

    ''' <summary>
    ''' The currency follows the selected supplier, and the down-payment account follows it only
    ''' when the supplier has one. This handler is the only code in the form that sets the currency,
    ''' which Save requires.
    ''' </summary>
    Private Sub SupplierMultiColumnComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedValueChanged
        If SupplierMultiColumnComboBox.SelectedValue IsNot Nothing Then
            Dim Sp As Supplier = CType(SupplierMultiColumnComboBox.SelectedItem, Supplier)
            CurrencyMultiColumnComboBox.SelectedValue = Sp.CurrencyNo
            If Sp.DPAccountNo IsNot Nothing Then DPAccountMultiColumnComboBox.SelectedValue = Sp.DPAccountNo

        Else
            CurrencyMultiColumnComboBox.SelectedValue = Nothing

        End If

    End Sub

#Region "Find Data"
    ''' <summary>
    ''' Looks up a record by the typed payment ID. When one is found, the form switches to Edit and
    ''' loads it, so entering an existing ID in Add mode opens that record.
    ''' </summary>
    Private Sub FindData()
        Dim Obj As SupplierDownPayment
        ' In Edit mode the lookup runs only when the typed ID differs from the edited record's ID,
        ' ignoring case and spaces, so leaving the box unchanged does not reload. In View mode a
        ' log snapshot is never replaced, but without a log the lookup still runs.
        If _State = StatusForm.Edit Then
            If Not _EditedObject.SupplierDownPaymentID.ToUpper.Trim = PaymentIDMultiTypeTextBox.Text.Trim.ToUpper Then
            Else
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                Exit Sub
            End If
        End If
        ' When no record matches, the form keeps its current mode and values.
        Obj = SQL.SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentID, PaymentIDMultiTypeTextBox.Text, "")
        If Obj IsNot Nothing Then
            [Status] = StatusForm.Edit
            _EditedObject = Obj
            LoadData(Obj)
        Else
        End If
    End Sub

    Private Sub PaymentIDMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PaymentIDMultiTypeTextBox.KeyPress
        ' Enter (character 13) triggers the same lookup as leaving the box.
        If e.KeyChar = Chr(13) Then
            FindData()
        End If
    End Sub

    Private Sub PaymentIDMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles PaymentIDMultiTypeTextBox.LostFocus
        FindData()
    End Sub

#End Region

    ''' <summary>
    ''' Binds the combos, applies the module locks, and then fills the form according to the mode
    ''' set before showing it.
    ''' </summary>
    Private Sub SupplierDownPaymentForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        ClearField()
        ' A LockDPSupplierDate module entry fixes the payment date at the value ClearField set,
        ' which is today.
        PaymentDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockDPSupplierDate, ObjectTypes.DataOtherModule)
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, ObjectTypes.DataOtherModule)
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled

        ' Accounts, currencies and suppliers come from a single query and are split by type. The
        ' same account list feeds both the bank combo and the down-payment account combo.
        Dim AccountObj As List(Of Object) = SQL.SelectTable(Of Account, Currency, Supplier)("")
        Binding.BindAccountToComboBox(BankAccountNoMultiColumnComboBox, AccountObj.OfType(Of Account).ToList, EnumAccountType.KasBank)
        Binding.BindAccountToComboBox(DPAccountMultiColumnComboBox, AccountObj.OfType(Of Account).ToList, EnumAccountType.AllWithNoParent)

        Binding.BindSupplierToComboBox(SupplierMultiColumnComboBox, AccountObj.OfType(Of Supplier).ToList, "")
        Binding.BindCurrencyToComboBox(CurrencyMultiColumnComboBox, AccountObj.OfType(Of Currency).ToList)
        Binding.BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)
        ' New entries default to the user's branch. The combo can be changed only with the
        ' AllowChangeBranchInSupplierDownPayment module entry.
        If _State = StatusForm.Add Then BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInSupplierDownPayment, ObjectTypes.DataOtherModule)
        ' The rate defaults to 1 here. Edit and View overwrite it when they load a record.
        RateMultiTypeTextBox.Text = "1"
        If _State = StatusForm.Edit Then
            Dim obj As SupplierDownPayment = SQL.SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, _EditedObject.SupplierDownPaymentNo, "")
            If obj IsNot Nothing Then
                _EditedObject = obj
                LoadData(obj)
            End If
        ElseIf _State = StatusForm.View Then
            ' View shows the OldObject XML of the log entry. Save, Next and the print split button
            ' are disabled, so the snapshot can only be looked at.
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim oldlist As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, GlobalModule.ListType)
                    LoadlogData(oldlist)
                End If
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        Else
            PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SupplierDownPayment, DbColumns.SupplierDownPaymentID, PrimaryColumns.StrSupplierDownPaymentNo)
            ' In dialog mode the supplier is fixed to _SelectedSupplier and save-and-continue is
            ' disabled.
            If IsDialog Then
                NextButton.Enabled = False
                BrowseSupplierButton.Enabled = False
                SupplierMultiColumnComboBox.Enabled = False
                If Not _SelectedSupplier Is Nothing Then
                    SupplierMultiColumnComboBox.SelectedValue = _SelectedSupplier
                End If
            End If
        End If
        AddPriviewFileName()
        If Not IsInitializing Then SetStatusReady()
    End Sub
    ''' <summary>
    ''' Chooses the default SupplierDP template and, when there are several, adds one preview
    ''' submenu item per template.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim allforms As List(Of InvoiceTemplate) = SQL.AllInvoiceTemplate
        If allforms IsNot Nothing AndAlso allforms.Count > 0 Then
            Dim popmenu As List(Of InvoiceTemplate) = allforms.Where(Function(p) p.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SupplierDP).Select(Function(p) p).ToList
            If popmenu IsNot Nothing AndAlso popmenu.Count > 0 Then
                DefaultSupplierDPInvoice = popmenu.Where(Function(p) p.IsDefault).Select(Function(p) p).FirstOrDefault
                If DefaultSupplierDPInvoice Is Nothing Then DefaultSupplierDPInvoice = popmenu.Item(0)
                ' Once at least one template exists the default is never Nothing, so in practice
                ' the submenu is built only when two or more templates exist.
                If popmenu.Count > 1 OrElse DefaultSupplierDPInvoice Is Nothing Then
                    For Each itf As InvoiceTemplate In popmenu
                        ' The item's Name holds the template file name, which the click handler
                        ' passes to Print.
                        Dim menu As New ToolStripMenuItem(itf.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick) With {.Name = itf.FileName}
                        menu.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(menu)
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Previews with the template chosen from the submenu instead of the default.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Str As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Print(True, Nothing, Str.Name)
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' A Cancel result keeps FormClosing from refreshing the list, unless a save was made earlier
        ' through save-and-continue.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Prints (IsPreview False) or previews the down payment. SupplierDP names the record for
    ''' reprint checks when nothing is being edited, and InvoiceFileName overrides the default
    ''' template.
    ''' </summary>
    Private Sub Print(ByVal IsPreview As Boolean, Optional ByVal SupplierDP As String = Nothing, Optional ByVal InvoiceFileName As String = Nothing)
        Dim listofcomission As New List(Of PrintSupplierDPInvoice)
        Dim OtherModules As OtherModuleItemTypes
        OtherModules = OtherModuleItemTypes.TidakBolehRePrint
        Dim SuppIDNoString As String = ""
        ' An edited record's number always wins over the SupplierDP argument.
        If SupplierDP IsNot Nothing Then
            SuppIDNoString = SupplierDP
        End If
        If _EditedObject IsNot Nothing Then
            SuppIDNoString = _EditedObject.SupplierDownPaymentNo
        End If
        ' With the TidakBolehRePrint module entry, a real print is refused once the stored record
        ' has been printed (TotalPrint > 0). Previews are never blocked.
        If Not IsPreview Then
            If SQL.HasOtherModule(OtherModules, ObjectTypes.DataOtherModule) Then
                Dim methode As SupplierDownPayment = SQL.SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, SuppIDNoString, "")
                If methode IsNot Nothing Then
                    If methode.TotalPrint > 0 Then
                        ShowDonotHaveReprintSalesAuthorize(methode.SupplierDownPaymentID)
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' The report row is built from the controls as they are now, not from the database, so
        ' unsaved edits appear in a preview.
        Dim PrintSR As New PrintSupplierDPInvoice
        If SQL.TheCompanyProfile IsNot Nothing Then
            PrintSR.CompanyName = SQL.TheCompanyProfile.CompanyName
            PrintSR.Phone = SQL.TheCompanyProfile.FirstPhoneNumber
            PrintSR.CompanyAddress = SQL.TheCompanyProfile.Address
            PrintSR.Fax = SQL.TheCompanyProfile.FirstFaxNumber
        End If
        PrintSR.NoDP = PaymentIDMultiTypeTextBox.Text
        PrintSR.DPDate = PaymentDateTimePicker.Value
        PrintSR.TotalDP = CDec(TotalPaymentMultiTypeTextBox.Text)
        PrintSR.SupplierName = SupplierMultiColumnComboBox.Text
        If Not ChequeNoMultiTypeTextBox.Text Is Nothing AndAlso Not ChequeNoMultiTypeTextBox.Text.Trim = "" Then
            PrintSR.GiroNo = ChequeNoMultiTypeTextBox.Text
        End If
        If ChequeDateDateTimePicker.Checked Then
            PrintSR.GiroDate = ChequeDateDateTimePicker.Value
        End If
        If Not DescriptionMultiTypeTextBox.Text Is Nothing AndAlso Not DescriptionMultiTypeTextBox.Text.Trim = "" Then
            PrintSR.Description = DescriptionMultiTypeTextBox.Text
        End If
        listofcomission.Add(PrintSR)
        Dim NameOfReport As String = ""
        If DefaultSupplierDPInvoice IsNot Nothing Then NameOfReport = DefaultSupplierDPInvoice.FileName
        If InvoiceFileName IsNot Nothing Then NameOfReport = InvoiceFileName

        ' The extension check ignores case, so "DPInvoice" becomes "DPInvoice.repx" and
        ' "DPInvoice.REPX" is left as it is. The file is then looked up in the configured report
        ' folder.
        If InStr(NameOfReport, ".repx", CompareMethod.Text) <= 0 Then NameOfReport = NameOfReport & ".repx"
        Dim Location As String = MySettings.ReportFolder & "\" & NameOfReport

        If Not My.Computer.FileSystem.FileExists(Location) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If
        ' Open report windows are matched on the typed ID for a new entry and on the record number
        ' once a record is being edited.
        Dim UsedReport As String = PaymentIDMultiTypeTextBox.Text
        If _EditedObject IsNot Nothing Then
            UsedReport = _EditedObject.SupplierDownPaymentNo
        End If
        Dim AllForms As IEnumerable(Of ReportForm) = (From x As ReportForm In My.Application.OpenForms.OfType(Of ReportForm)() _
                                                        Where x.IsInvoice AndAlso x.InvoiceType = ReportForm.InvoiceTypes.SupplierDownPayment _
                                                        AndAlso x.InvoiceNo = UsedReport)
        ' A preview of an invoice that is already open switches to that window instead of building
        ' a new one.
        If AllForms.Count > 0 Then
            If (IsPreview) Then
                Dim Form As ReportForm = AllForms.ToList()(0)
                MainForm.TabControl1.SelectForm(Form)
            Else
                ' Printing always builds a fresh report, prints it, and disposes the form, even
                ' when a preview of the same invoice is open.
                Dim Report As New ReportForm With {.InvoiceType = ReportForm.InvoiceTypes.SupplierDownPayment,
                                                   .IsInvoice = True,
                                                   .InvoiceNo = SuppIDNoString,
                                                   .ReportPath = Location}
                'Master Report Template
                Dim Xrpt As New DevExpress.XtraReports.UI.XtraReport
                Xrpt.LoadLayout(Location)

                Xrpt.DataSource = listofcomission
                Report.DocumentViewer1.DocumentSource = Xrpt

                If IsPreview Then
                    ShowForm(Report, Nothing)
                    SelectForm(Report)
                Else
                    Report.PrintReport()
                    Report.Dispose()
                End If
            End If
        Else
            Dim Report As New ReportForm With {.InvoiceType = ReportForm.InvoiceTypes.SupplierDownPayment,
                                                               .IsInvoice = True,
                                                               .ReportPath = Location, .InvoiceNo = SuppIDNoString}
            'Master Report Template
            Dim Xrpt As New DevExpress.XtraReports.UI.XtraReport
            Xrpt.LoadLayout(Location)
            Xrpt.DataSource = listofcomission
            Report.DocumentViewer1.DocumentSource = Xrpt

            If IsPreview Then
                ShowForm(Report, Nothing)
                SelectForm(Report)
            Else
                Report.PrintReport()
                Report.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' While the split button's drop-down is open and a template submenu exists, clicking the
    ''' parent item does nothing, so the user picks a template. Otherwise it previews with the
    ''' default template.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewToolStripMenuItem.Click
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True)
            End If
        Else
            Print(True)
        End If

    End Sub
    ''' <summary>
    ''' True only while the split button's drop-down is open, as tracked by its opened and closing
    ''' events.
    ''' </summary>
    Private SplitExpand As Boolean = False
    Private Sub SplitButton2_DropDownClosing(ByVal sender As Object, ByVal e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)
    End Sub

    ''' <summary>
    ''' Saves and prints without continuing. The print uses the saved record's number, and the form
    ''' then closes with OK.
    ''' </summary>
    Private Sub SavePrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        Save(False, True)
    End Sub
End Class
