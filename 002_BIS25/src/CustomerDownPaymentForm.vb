' Records, edits and shows a customer down payment, and prints it through a DevExpress report
' layout. The caller sets Status, and EditedObject, EditedUserLog or SelectedSupplier as needed,
' before showing the form, because Load branches on _State: Edit loads EditedObject, View
' deserializes the log's old object and locks saving, and any other state generates a new ID. Save
' checks the inputs and builds a CustomerDownPayment. Add inserts it, while Edit deletes the
' stored copy and saves the new one, handing the same userlog variable to both calls. Print builds
' one PrintCustomerDPInvoice from the current control values and opens or prints it in a
' ReportForm.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports IxroRel.AdoNetOOP
''' <summary>
''' The form disposes itself in FormClosed, so an instance can't be shown again once it has closed.
''' Callers read DialogResult and EditedObject without showing it again.
''' </summary>
Public Class CustomerDownPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm
    ''' <summary>
    ''' Used only in View state. Its OldObject is XML that Load turns back into objects for
    ''' LoadLogData. While it is set in View, FindData does no lookup.
    ''' </summary>
    Public Property EditedUserLog As UserLog

    ''' <summary>
    ''' Customer number that is preselected only when IsDialog is true and the form isn't in Edit or
    ''' View. The customer combo and its browse button are then disabled, so this value can't be
    ''' changed.
    ''' </summary>
    Public Property SelectedSupplier As String

    'Untuk menentukan form ini sebagai tempat inputan form lain
    'ketika bernilai true, form ini akan berubah menjadi form dialog
    Public Property IsDialog As Boolean

    ''' <summary>
    ''' Record being edited. Save replaces it with a clone of the fresh database row before deleting
    ''' that row. A plain save sets it to the saved object, and save-and-continue clears it. Print
    ''' prefers its CustomerDownPaymentNo over the number passed in.
    ''' </summary>
    Public Property EditedObject As CustomerDownPayment

    ''' <summary>
    ''' Applies the shared theme colour to the buttons. The Transparancy setting is a percentage, so
    ''' a setting of 85 gives an opacity of 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseSupplierButton.BackColor = MainForm.ThemeColor
        BrowseDPAccountButton.BackColor = MainForm.ThemeColor
        BrowseBankAccountButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100.0R
    End Sub

    'Membuat agar banyak form CustomerDownPayment bisa dibuat
    '(Tentunya memiliki Private State As StatusForm dalam class ini sendiri
    '   dan implementasi event StatusFormChanged)
    'Bila memiliki beberapa form CustomerDownPayment sekaligus,
    'pastikan nilai State masing masing form diset berbeda beda

    Public Enum StatusForm
        Add
        Edit
        View
        ''' <summary>
        ''' None is the starting value. Save does nothing in None or View, and the title handler
        ''' shows None the same way as Edit.
        ''' </summary>
        None
    End Enum

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    ''' <summary>
    ''' Backing field for Status. Load, FindData and Save read it directly.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only by save-and-continue. It makes FormClosing refresh the list even when the user
    ''' later leaves with Close, which sets DialogResult to Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(value As StatusForm)
            ' The event is raised before _State is assigned, so during the event Status still
            ' returns the old value and the new one arrives in e. Setting the same value again
            ' raises nothing.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    ''' <summary>
    ''' Disposing here frees the form's controls once it closes. This matters because the form may
    ''' be shown modeless or as a dialog.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Resets the inputs for a new entry and draws a fresh ID. Load calls it, and so does
    ''' save-and-continue. The rate is left blank here, and Save treats a blank rate as 1. The
    ''' branch combo is not reset.
    ''' </summary>
    Private Sub ClearField()
        PaymentDateTimePicker.Value = Now
        SupplierMultiColumnComboBox.Text = ""
        DPAccountMultiColumnComboBox.Text = ""
        BankAccountNoMultiColumnComboBox.Text = ""
        RateMultiTypeTextBox.Text = ""
        TotalPaymentMultiTypeTextBox.Text = ""
        ChequeNoMultiTypeTextBox.Text = ""
        ChequeDateDateTimePicker.Value = Now
        DescriptionMultiTypeTextBox.Text = ""
        IsVoidChequeCheckBox.Checked = False
        CurrencyMultiColumnComboBox.Text = ""
        PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.CustomerDownPayment, DbColumns.CustomerDownPaymentID, PrimaryColumns.StrCustomerDownPaymentNo)
        PaymentIDMultiTypeTextBox.Focus()
    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Example: a save-and-continue followed by Close still refreshes, because _HasSaved is
        ' true although DialogResult is Cancel.
        If Me.DialogResult = DialogResult.OK OrElse _HasSaved Then
            RefreshCustomerDownPayment()
        End If
    End Sub

    ''' <summary>
    ''' Edit and None both fall into the last branch and show the "[Ubah]" title.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Penerimaan DP [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Penerimaan DP [View]"
        Else
            Me.Text = "Penerimaan DP [Ubah]"
        End If
    End Sub

    Private Sub SupplierPaymentQForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The loading status is shown only when IsInitializing is false, and it is paired with
        ' SetStatusReady at the end.
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' ClearField runs before the combos are bound, so the text it clears is on empty lists.
        ' Binding and the state-specific loading below then fill the real values.
        ClearField()
        ' The payment date can't be changed whenever the ClosingPerioded other-module item is
        ' reported.
        PaymentDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.ClosingPerioded, ObjectTypes.OtherModule)
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.EditInvoicePrefixCustomerDP, ObjectTypes.OtherModule)
        ' Printing follows Preview, so both are off together when EditInvoicePrefixCustomerDP is
        ' reported.
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        ' One query returns accounts, customers and currencies together, and OfType splits them.
        ' The same account list feeds two combos with different filters: KasBank for the bank
        ' account and AllWithNoParent for the DP account.
        Dim ListObject As List(Of Object) = SQL.SelectTable(Of Account, Customer, Currency)("")
        BindAccountToComboBox(BankAccountNoMultiColumnComboBox, ListObject.OfType(Of Account).ToList, EnumAccountType.KasBank)
        BindAccountToComboBox(DPAccountMultiColumnComboBox, ListObject.OfType(Of Account).ToList, EnumAccountType.AllWithNoParent)
        BindCustomerToComboBox(SupplierMultiColumnComboBox, ListObject.OfType(Of Customer).ToList, "")
        BindCurrencyToComboBox(CurrencyMultiColumnComboBox, ListObject.OfType(Of Currency).ToList)
        BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)
        ' The login user's branch is the default only for new entries. In Edit, LoadData sets the
        ' branch from the record.
        If _State = StatusForm.Add Then
            BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        End If
        ' The branch can be changed only when the ChangeBranchTransaction item is reported. Save
        ' still reads this combo's value in every state.
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.ChangeBranchTransaction, ObjectTypes.OtherModule)
        ' Default rate for new entries. LoadData and LoadLogData overwrite it from the record.
        RateMultiTypeTextBox.Text = "1"
        If _State = StatusForm.Edit Then 'Jika Edit
            If Not _EditedObject Is Nothing Then
                LoadData(_EditedObject)
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' The old object is deserialized as a list because it may hold several types.
                    ' LoadLogData takes the first CustomerDownPayment from it.
                    Dim ListAllObject As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(ListAllObject)
                End If
            End If
            ' View is read-only. Save, save-and-continue and the split print button are all
            ' disabled.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        Else
            ' This branch covers Add and None. A new ID is drawn again even though ClearField
            ' already set one.
            PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.CustomerDownPayment, DbColumns.CustomerDownPaymentID, PrimaryColumns.StrCustomerDownPaymentNo)
            If IsDialog Then
                NextButton.Enabled = False
                BrowseSupplierButton.Enabled = False
                SupplierMultiColumnComboBox.Enabled = False
                If Not _SelectedSupplier Is Nothing Then
                    ' Setting SelectedValue raises SelectedValueChanged, which also fills in the
                    ' customer's currency and DP account.
                    SupplierMultiColumnComboBox.SelectedValue = _SelectedSupplier
                End If
            End If
        End If
        ' Runs last so the print menu can be built from the templates. Load runs once per form
        ' instance, so the submenu is built once.
        AddPriviewFileName()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Template that Print uses when no file name is passed. It stays Nothing when no Customer_DP
    ''' template exists.
    ''' </summary>
    Private DefaultCustomerDPInvoice As InvoiceTemplate = Nothing
    ''' <summary>
    ''' True while the SplitButton2 drop-down is open. PreviewToolStripMenuItem_Click reads it.
    ''' </summary>
    Private SplitExpand As Boolean = False

    ''' <summary>
    ''' Picks the Customer_DP templates. The one flagged IsDefault becomes the default, otherwise
    ''' the first in the list. A submenu entry per template is added only when there is more than
    ''' one. Example: with one template Preview prints with it directly. With three templates, three
    ''' items appear, each carrying its file name.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim ListInvoice As List(Of InvoiceTemplate) = SQL.AllInvoiceTemplate
        If ListInvoice IsNot Nothing AndAlso ListInvoice.Count > 0 Then
            Dim ListSubCategory = ListInvoice.Where(Function(p) p.InvoiceTemplateTypeNo = enumInvoiceTemplateType.Customer_DP).Select(Function(p) p).ToList()
            If ListSubCategory IsNot Nothing AndAlso ListSubCategory.Count > 0 Then
                DefaultCustomerDPInvoice = ListSubCategory.Where(Function(p) p.IsDefault = True).Select(Function(p) p).FirstOrDefault
                If DefaultCustomerDPInvoice Is Nothing Then
                    DefaultCustomerDPInvoice = ListSubCategory(0)
                End If
                If ListSubCategory.Count > 1 OrElse DefaultCustomerDPInvoice Is Nothing Then
                    For Each invoice In ListSubCategory
                        Dim ButtonReport As New ToolStripMenuItem(invoice.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        ' The item's Name holds the template file name, which
                        ' PreviewPurchaseFileNameClick hands to Print.
                        ButtonReport.Name = invoice.FileName
                        ButtonReport.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(ButtonReport)
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub PreviewPurchaseFileNameClick(sender As Object, e As EventArgs)
        Dim invoice As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Always a preview. The chosen file replaces the default template.
        Print(True, Nothing, invoice.Name)
    End Sub

    ''' <summary>
    ''' Fills the controls from a stored record for editing. Saving and save-and-continue are
    ''' allowed only when ChangeCustomerDP is reported. Save-and-continue is also off in dialog
    ''' mode.
    ''' </summary>
    Private Sub LoadData(ByVal obj As CustomerDownPayment)
        SaveButton.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.ChangeCustomerDP, ObjectTypes.OtherModule)
        NextButton.Enabled = SaveButton.Enabled AndAlso Not IsDialog
        SavePrintToolStripMenuItem.Enabled = SaveButton.Enabled
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        PaymentIDMultiTypeTextBox.Text = obj.CustomerDownPaymentID
        PaymentDateTimePicker.Value = obj.DownPaymentDate
        BankAccountNoMultiColumnComboBox.SelectedValue = obj.BankAccountNo
        DPAccountMultiColumnComboBox.SelectedValue = obj.DPAccountNo
        ' The rate and the total are shown with DecimalFormat. Save reads them back through
        ' TextToDecimal.
        RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString(DecimalFormat)
        IsVoidChequeCheckBox.Checked = obj.IsChequeVoid
        SupplierMultiColumnComboBox.SelectedValue = obj.CustomerNo
        ' The cheque date picker's checked state follows ChequeDate whether or not a cheque number
        ' exists. Only the number box depends on the number being non-blank.
        If Not obj.ChequeNo.Trim = "" Then
            ChequeNoMultiTypeTextBox.Text = obj.ChequeNo
            If obj.ChequeDate IsNot Nothing Then
                ChequeDateDateTimePicker.Checked = True
                ChequeDateDateTimePicker.Value = obj.ChequeDate.Value
            Else
                ChequeDateDateTimePicker.Checked = False
            End If
        Else
            ChequeNoMultiTypeTextBox.Text = ""
            If obj.ChequeDate IsNot Nothing Then
                ChequeDateDateTimePicker.Checked = True
                ChequeDateDateTimePicker.Value = obj.ChequeDate.Value
            Else
                ChequeDateDateTimePicker.Checked = False
            End If
        End If
        ' Records without a branch show the login user's branch. Saving the edit then stores that
        ' branch.
        If obj.BranchNo IsNot Nothing Then
            BranchMultiColumnComboBox.SelectedValue = CInt(obj.BranchNo)
        Else
            BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        End If
        TotalPaymentMultiTypeTextBox.Text = obj.TotalDP.ToString(DecimalFormat)
        DescriptionMultiTypeTextBox.Text = obj.Description
    End Sub

    ''' <summary>
    ''' Same mapping as LoadData, for the View state. It leaves the buttons alone because Load has
    ''' already disabled them. When the cheque number is blank, the number box keeps whatever
    ''' ClearField left in it.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim obj As CustomerDownPayment = Allobj.OfType(Of CustomerDownPayment).FirstOrDefault
            ' Stops silently when the log holds no CustomerDownPayment, leaving the cleared fields
            ' on screen.
            If obj Is Nothing Then Exit Sub
            InfoLabel.Visible = True
            InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
            PaymentIDMultiTypeTextBox.Text = obj.CustomerDownPaymentID
            PaymentDateTimePicker.Value = obj.DownPaymentDate
            BankAccountNoMultiColumnComboBox.SelectedValue = obj.BankAccountNo
            DPAccountMultiColumnComboBox.SelectedValue = obj.DPAccountNo
            RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString(DecimalFormat)
            IsVoidChequeCheckBox.Checked = obj.IsChequeVoid
            SupplierMultiColumnComboBox.SelectedValue = obj.CustomerNo
            If Not obj.ChequeNo.Trim = "" Then
                ChequeNoMultiTypeTextBox.Text = obj.ChequeNo
                If obj.ChequeDate IsNot Nothing Then
                    ChequeDateDateTimePicker.Checked = True
                    ChequeDateDateTimePicker.Value = obj.ChequeDate.Value
                Else
                    ChequeDateDateTimePicker.Checked = False
                End If
            Else
                If obj.ChequeDate IsNot Nothing Then
                    ChequeDateDateTimePicker.Checked = True
                    ChequeDateDateTimePicker.Value = obj.ChequeDate.Value
                Else
                    ChequeDateDateTimePicker.Checked = False
                End If
            End If
            If obj.BranchNo IsNot Nothing Then
                BranchMultiColumnComboBox.SelectedValue = CInt(obj.BranchNo)
            Else
                BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
            End If
            TotalPaymentMultiTypeTextBox.Text = obj.TotalDP.ToString(DecimalFormat)
            DescriptionMultiTypeTextBox.Text = obj.Description
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Cancel means FormClosing refreshes only if an earlier save-and-continue set _HasSaved.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True when any record in the list has the typed ID. The comparison ignores case but
    ''' not surrounding spaces.
    ''' </summary>
    Private Function CheckCode(ByVal List As List(Of CustomerDownPayment)) As Boolean
        Dim Stcheck = From p In List
                      Where p.CustomerDownPaymentID.ToUpper = PaymentIDMultiTypeTextBox.Text.ToUpper
                      Select p
        If Stcheck.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' A plain save, which closes the form on success.
        Save(False, False)
    End Sub

    ''' <summary>
    ''' A chosen customer brings its currency along. Its DP account replaces the current one only
    ''' when the customer has one. Clearing the customer clears the currency but keeps the DP
    ''' account.
    ''' </summary>
    Private Sub SupplierMultiColumnComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles SupplierMultiColumnComboBox.SelectedValueChanged
        If Not SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            Dim Supplier As Customer = SupplierMultiColumnComboBox.SelectedItem
            CurrencyMultiColumnComboBox.SelectedValue = Supplier.CurrencyNo
            If Not Supplier.DPAccountNo Is Nothing Then
                DPAccountMultiColumnComboBox.SelectedValue = Supplier.DPAccountNo
            End If
        Else
            CurrencyMultiColumnComboBox.SelectedValue = Nothing
        End If
    End Sub

    Private Sub BrowseBankAccountButton_Click(sender As Object, e As EventArgs) Handles BrowseBankAccountButton.Click
        Dim fro As New BrowseForm
        fro.BrowseType = BrowseForm.BrowseTypes.CashBank
        If fro.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The combo is rebound with the chosen account before its AccountNo is selected.
            RebindingAccountToComboBox(fro.SelectedObject, BankAccountNoMultiColumnComboBox, EnumAccountType.KasBank)
            BankAccountNoMultiColumnComboBox.SelectedValue = CType(fro.SelectedObject, Account).AccountNo
        End If
        ' A form shown with ShowDialog isn't disposed on close, so it is disposed here.
        fro.Dispose()
    End Sub

    Private Sub BrowseDPAccountButton_Click(sender As Object, e As EventArgs) Handles BrowseDPAccountButton.Click
        Dim fro As New BrowseForm
        fro.BrowseType = BrowseForm.BrowseTypes.AccountWithNoParent
        If fro.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Same order as the bank account: rebind with the chosen account, then select it.
            RebindingAccountToComboBox(fro.SelectedObject, DPAccountMultiColumnComboBox, EnumAccountType.AllWithNoParent)
            DPAccountMultiColumnComboBox.SelectedValue = CType(fro.SelectedObject, Account).AccountNo
        End If
        fro.Dispose()
    End Sub

    Private Sub BrowseSupplierButton_Click(sender As Object, e As EventArgs) Handles BrowseSupplierButton.Click
        Dim fro As New BrowseForm
        fro.BrowseType = BrowseForm.BrowseTypes.Customer
        If fro.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Selecting the customer raises SelectedValueChanged, which updates the currency and
            ' DP account as well.
            RebindingCustomerComboBox(fro.SelectedObject, SupplierMultiColumnComboBox)
            SupplierMultiColumnComboBox.SelectedValue = CType(fro.SelectedObject, Customer).CustomerNo
        End If
        fro.Dispose()
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub PaymentIDMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles PaymentIDMultiTypeTextBox.KeyPress
        ' Enter and leaving the box both run the same lookup. Typing an existing ID therefore
        ' switches the form to editing that record.
        If e.KeyChar = ChrW(Keys.Enter) Then
            FindData()
        End If
    End Sub

    Private Sub PaymentIDMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles PaymentIDMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    ''' <summary>
    ''' Looks up the typed ID and, when a record is found, moves the form into Edit with it.
    ''' Example: in Add, typing an ID that already exists and pressing Enter loads that record and
    ''' changes the title to "[Ubah]". When nothing is found, the state and fields stay as they are.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            ' Editing the record's own ID, ignoring case and spaces, doesn't reload it and so
            ' doesn't discard the user's changes.
            If _EditedObject.CustomerDownPaymentID.ToUpper.Trim = PaymentIDMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                Exit Sub
            End If
        End If
        ' Looks up by the user-facing ID. Save, delete and print work with CustomerDownPaymentNo
        ' instead.
        Dim obj As CustomerDownPayment = SQL.SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentID, PaymentIDMultiTypeTextBox.Text, "")
        If Not obj Is Nothing Then 'Found Data
            Status = StatusForm.Edit
            _EditedObject = obj
            LoadData(obj)
        End If
    End Sub

    ''' <summary>
    ''' Builds the report from the controls, not from the stored record, so a preview shows unsaved
    ''' edits. The stored record is read only for the reprint check.
    ''' </summary>
    Private Sub Print(ByVal IsPreview As Boolean, Optional CustomerDP As String = Nothing, Optional InvoiceFileName As String = Nothing)
        Dim ListObj As New List(Of PrintCustomerDPInvoice)
        Dim OtherModuleitem As OtherModuleItemTypes = OtherModuleItemTypes.AuthorizeReprintSales
        Dim dp_no As String = ""
        ' The passed number is the fallback. An EditedObject overrides it on the next step.
        If Not CustomerDP Is Nothing Then
            dp_no = CustomerDP
        End If
        If Not _EditedObject Is Nothing Then
            dp_no = _EditedObject.CustomerDownPaymentNo
        End If
        Dim st_dp As CustomerDownPayment = SQL.SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, dp_no, "")
        If IsPreview = False Then
            ' Real printing, not preview, is refused when AuthorizeReprintSales is reported and
            ' the record was printed before. Example: TotalPrint 1 blocks the print, while 0 lets
            ' it through.
            If SQL.HasOtherModule(OtherModuleitem, ObjectTypes.OtherModule) Then
                If st_dp IsNot Nothing Then
                    If st_dp.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(st_dp.CustomerDownPaymentID)
                        Exit Sub
                    End If
                End If
            End If
        End If


        Dim Obj As New PrintCustomerDPInvoice
        If Not SQL.TheCompanyProfile Is Nothing Then
            Obj.CompanyName = SQL.TheCompanyProfile.CompanyName
            Obj.Phone = SQL.TheCompanyProfile.FirstPhoneNumber
            Obj.CompanyAddress = SQL.TheCompanyProfile.Address
            Obj.Fax = SQL.TheCompanyProfile.FirstFaxNumber
        End If
        Obj.NoDP = PaymentIDMultiTypeTextBox.Text
        Obj.DPDate = PaymentDateTimePicker.Value
        If TotalPaymentMultiTypeTextBox.Text.Trim <> "" Then
            ' The text is converted implicitly to the field's type. Blank becomes 0 instead.
            Obj.TotalDP = TotalPaymentMultiTypeTextBox.Text
        Else
            Obj.TotalDP = 0
        End If

        Obj.CustomerName = SupplierMultiColumnComboBox.Text
        If ChequeNoMultiTypeTextBox.Text IsNot Nothing AndAlso ChequeNoMultiTypeTextBox.Text.Trim <> "" Then
            Obj.GiroNo = ChequeNoMultiTypeTextBox.Text
        End If
        ' The giro date is filled only when the picker is checked, matching how Save decides
        ' whether a cheque date exists.
        If ChequeDateDateTimePicker.Checked Then
            Obj.GiroDate = ChequeDateDateTimePicker.Value
        End If
        If DescriptionMultiTypeTextBox.Text IsNot Nothing AndAlso DescriptionMultiTypeTextBox.Text.Trim <> "" Then
            Obj.Description = DescriptionMultiTypeTextBox.Text
        End If

        ListObj.Add(Obj)
        Dim FileName As String = ""
        ' The default template comes first and an explicit file name overrides it. Without either,
        ' the path ends in just ".repx", so the file check below fails and the message is shown.
        If Not DefaultCustomerDPInvoice Is Nothing Then
            FileName = DefaultCustomerDPInvoice.FileName
        End If

        If Not InvoiceFileName Is Nothing Then
            FileName = InvoiceFileName
        End If

        ' The extension is added only when missing, ignoring case. Example: "Template1" becomes
        ' the report folder plus "\Template1.repx", while "Template1.REPX" is kept as it is.
        If InStr(FileName, ".repx", CompareMethod.Text) <= 0 Then
            FileName = FileName & ".repx"
        End If
        FileName = MySettings.ReportFolder & "\" & FileName

        If My.Computer.FileSystem.FileExists(FileName) = False Then
            MsgBox("Laporan tidak ditemukan", MsgBoxStyle.Critical, MessageboxTitle)
        Else
            Dim No_DP As String = PaymentIDMultiTypeTextBox.Text
            If Not _EditedObject Is Nothing Then
                No_DP = _EditedObject.CustomerDownPaymentNo
            End If
            ' Finds an open invoice report for this down payment number so a preview reuses its
            ' tab.
            Dim Forms = From p In My.Application.OpenForms.OfType(Of ReportForm)()
                        Where p.IsInvoice AndAlso
                              p.InvoiceType = ReportForm.InvoiceTypes.CustomerDownPayment AndAlso
                               p.InvoiceNo = No_DP

            If Forms.Count > 0 Then
                ' A preview with a report already open only brings that tab forward and doesn't
                ' rebuild it.
                If IsPreview Then
                    Dim fro As ReportForm = Forms.ToList(0)
                    MainForm.TabControl1.SelectForm(fro)
                Else
                    Dim sc As New ReportForm
                    sc.InvoiceType = ReportForm.InvoiceTypes.CustomerDownPayment
                    sc.IsInvoice = True
                    sc.InvoiceNo = dp_no
                    sc.ReportPath = FileName
                    Dim TheReport As New DevExpress.XtraReports.UI.XtraReport
                    TheReport.LoadLayout(FileName)
                    TheReport.DataSource = ListObj
                    sc.DocumentViewer1.DocumentSource = TheReport
                    If IsPreview Then
                        ShowForm(sc, Nothing)
                        SelectForm(sc)
                    Else
                        ' Printing needs no visible form, so the report form is disposed right
                        ' after printing. A preview stays open through ShowForm.
                        sc.PrintReport()
                        sc.Dispose()
                    End If
                End If
            Else

                ' No report is open for this number, so a new one is built from the layout file
                ' with the single invoice object as its data source.
                Dim sc As New ReportForm
                sc.InvoiceType = ReportForm.InvoiceTypes.CustomerDownPayment
                sc.IsInvoice = True
                sc.InvoiceNo = dp_no
                sc.ReportPath = FileName
                Dim TheReport As New DevExpress.XtraReports.UI.XtraReport
                TheReport.LoadLayout(FileName)
                TheReport.DataSource = ListObj
                sc.DocumentViewer1.DocumentSource = TheReport
                If IsPreview Then
                    ShowForm(sc, Nothing)
                    SelectForm(sc)
                Else
                    sc.PrintReport()
                    sc.Dispose()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only in Add and Edit. Each check shows a warning and stops before anything is written.
    ''' IsNext offers to continue with a new entry, and IsPrint prints the saved record first.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)

        If _State <> StatusForm.View And _State <> StatusForm.None Then

            If PaymentIDMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowSalesmanIDWarning()
                PaymentIDMultiTypeTextBox.Focus()
                Exit Sub
            End If

            If BankAccountNoMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowBankAccountNoWarning()
                BankAccountNoMultiColumnComboBox.Focus()
                Exit Sub
            End If

            If DPAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowDPAccountNoWarning()
                DPAccountMultiColumnComboBox.Focus()
                Exit Sub
            End If

            If TotalPaymentMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowTotalPaymentWarning()
                TotalPaymentMultiTypeTextBox.Focus()
                Exit Sub
            End If

            ' Only the exact text "0" is caught here. Any other text goes on to TextToDecimal.
            If TotalPaymentMultiTypeTextBox.Text.Trim = "0" Then
                MessageBox.ShowTotalPaymentWarning()
                TotalPaymentMultiTypeTextBox.Focus()
                Exit Sub
            End If

            If CurrencyMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowCurrencyNameWarning()
                DPAccountMultiColumnComboBox.Focus()
                Exit Sub
            End If

            Dim st As New CustomerDownPayment
            If _State = StatusForm.Add Then
                ' In Add a taken ID can be swapped for a freshly generated one when the user
                ' answers Yes. No leaves the form open with the ID focused.
                If SQL.CheckCode(DbTable.CustomerDownPayment, DbColumns.CustomerDownPaymentID, PaymentIDMultiTypeTextBox.Text) Then
                    If MessageBox.ShowIDHasBeenUsedContinuous = MsgBoxResult.Yes Then
                        PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.CustomerDownPayment, DbColumns.CustomerDownPaymentID, PrimaryColumns.StrCustomerDownPaymentNo)
                    Else
                        PaymentIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                st.CustomerDownPaymentNo = SQL.GenerateNo(DbTable.CustomerDownPayment, DbColumns.CustomerDownPaymentNo, PrimaryColumns.StrCustomerDownPaymentNo, 10)
            ElseIf _State = StatusForm.Edit Then
                st.CustomerDownPaymentNo = _EditedObject.CustomerDownPaymentNo
                ' Reloads the stored row by number. st then becomes that row, so fields the form
                ' never sets, such as DPLeft, keep their stored values. The clone keeps a separate
                ' copy in _EditedObject for the delete below.
                Dim TheData As CustomerDownPayment = SQL.SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, _EditedObject.CustomerDownPaymentNo, "")
                If Not TheData Is Nothing Then
                    _EditedObject = CType(Objects.Reflection.Clone(TheData), CustomerDownPayment)
                    st = TheData
                Else
                    ' The record no longer exists. Yes turns the edit into an insert by switching
                    ' to Add.
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If
                ' A new ID must not belong to another record. Keeping the same ID, ignoring case,
                ' skips the check.
                If Not _EditedObject.CustomerDownPaymentID.ToUpper = PaymentIDMultiTypeTextBox.Text.ToUpper Then
                    If SQL.CheckCode(DbTable.CustomerDownPayment, DbColumns.CustomerDownPaymentID, PaymentIDMultiTypeTextBox.Text) Then
                        MessageBox.ShowIDHasBeenUsed()
                        PaymentIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If

            End If
            If _State = StatusForm.Add Then
                st.CreatedBy = SQL.LoginUser.UserName
                st.CreatedOn = Now
                ' A new down payment starts with its whole total still unused.
                st.DPLeft = TotalPaymentMultiTypeTextBox.TextToDecimal
                If SQL.LoginUser.BranchNo IsNot Nothing Then
                    ' This branch value is overwritten by the branch combo a few lines below.
                    st.BranchNo = SQL.LoginUser.BranchNo.Value
                End If
            End If
            st.CustomerDownPaymentID = PaymentIDMultiTypeTextBox.Text
            st.CustomerNo = SupplierMultiColumnComboBox.SelectedValue.ToString
            st.UpdateBy = SQL.LoginUser.UserName
            st.UpdateOn = Now
            st.DownPaymentDate = PaymentDateTimePicker.Value
            st.DPAccountNo = DPAccountMultiColumnComboBox.SelectedValue.ToString
            st.BankAccountNo = BankAccountNoMultiColumnComboBox.SelectedValue.ToString
            st.IsChequeVoid = IsVoidChequeCheckBox.Checked
            st.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
            ' The rate falls back to 1 when it is blank or "0". Example: "" and "0" give 1, while
            ' "15000" gives 15000.
            If RateMultiTypeTextBox.Text.Trim = "" Then
                st.CurrencyConvertion = 1
            ElseIf RateMultiTypeTextBox.Text.Trim = "0" Then
                st.CurrencyConvertion = 1
            Else
                st.CurrencyConvertion = RateMultiTypeTextBox.TextToDecimal
            End If
            st.TotalDP = TotalPaymentMultiTypeTextBox.TextToDecimal
            ' A cheque number requires a checked cheque date, otherwise saving stops with nothing
            ' written. The cheque amount always equals the total. Without a number, all cheque
            ' fields are cleared.
            If Not ChequeNoMultiTypeTextBox.Text.Trim = "" Then
                st.ChequeNo = ChequeNoMultiTypeTextBox.Text.Trim
                If ChequeDateDateTimePicker.Checked Then
                    st.ChequeDate = ChequeDateDateTimePicker.Value
                Else
                    MessageBox.ShowDateCustomerDPWarning()
                    Exit Sub
                End If
                st.ChequeAmount = TotalPaymentMultiTypeTextBox.TextToDecimal
            Else
                st.ChequeNo = ""
                st.ChequeDate = Nothing
                st.ChequeAmount = Nothing
            End If
            st.Description = DescriptionMultiTypeTextBox.Text

            Dim O As Boolean = False

            If _State = StatusForm.Add Then
                st.CustomerDownPaymentNo = SQL.GenerateNo(DbTable.CustomerDownPayment, DbColumns.CustomerDownPaymentNo, PrimaryColumns.StrCustomerDownPaymentNo, 10)
                ' The True argument marks an insert. The delete and save below pass False.
                O = SQL.SaveCustomerDPWithSP(st, Nothing, True)
            Else
                Dim userlog As System.Xml.Linq.XElement = Nothing
                Dim Lijst As New List(Of CustomerDownPayment)
                Lijst.Add(_EditedObject)
                ' The edit replaces the record: the stored copy is deleted first, then the new
                ' object is saved. When the delete returns False, nothing is saved and the failure
                ' message appears.
                If SQL.DeleteCustomerDPWithSP(Lijst, userlog, False) = True Then
                    O = SQL.SaveCustomerDPWithSP(st, userlog, False)
                End If
            End If

            ' Every success path except "continue" closes with DialogResult OK; "continue" sets
            ' _HasSaved. Either makes FormClosing refresh the down payment list.
            If O = True Then
                If IsPrint = True Then
                    ' Printing happens before the form closes or clears, so Print still reads the
                    ' saved values from the controls.
                    Print(False, st.CustomerDownPaymentNo)
                End If
                If IsNext Then
                    Dim result As MsgBoxResult = MessageBox.ShowSaveAndContinue()
                    If result = MsgBoxResult.Yes Then
                        ' Continuing keeps the form open as a fresh Add with a new ID. Clearing
                        ' _EditedObject stops a later Print or FindData from using the saved
                        ' record.
                        _HasSaved = True
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                Else
                    ' The caller can read the saved object from EditedObject after the dialog
                    ' returns OK.
                    _EditedObject = st
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            Else
                MessageBox.ShowSaveFailed()
            End If

        End If
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        ' Saves, then offers to continue with a new entry.
        Save(True, False)
    End Sub

    ''' <summary>
    ''' While the drop-down is open and holds template items, clicking Preview does nothing itself,
    ''' because those items start the preview. Example: with three templates, the user picks one
    ''' from the submenu. With no items, the default template is previewed.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        If SplitExpand = True Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True)
            End If
        Else
            Print(True)
        End If
    End Sub

    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        ' Cleared as the drop-down closes, so a later Preview click prints directly.
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        ' A real print with the default template. It is subject to the reprint check in Print.
        Print(False)
    End Sub
    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        ' Saves and prints, then closes the form on success.
        Save(False, True)
    End Sub


End Class
