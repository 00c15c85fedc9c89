' Runs the customer entry form: loading lookup lists, filling the fields for the current mode, and
' saving a customer together with its picture, contact persons and extra column values. On load,
' one query returns every lookup table. The rows are split by type and bound to the combo boxes.
' Then the form fills itself according to `_State`: a generated ID for Add, the stored customer
' for Edit, or a deserialized user-log snapshot for View. Typing an existing customer ID loads
' that customer and switches the form to Edit. `Save` reads every control back into a `Customer`,
' builds the contact list from the grid, and either inserts the customer or deletes and re-saves
' it. The fields `_EditedObject`, `ActualImage`/`ImagePath`, `prospectivecustomer` and `_HasSaved`
' carry state between these handlers, and the closing handler uses `_HasSaved` to decide on a
' refresh.
Imports IxroRel

Partial Public Class CustomerForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Lookups are bound before the mode-specific branch runs, so any values selected afterwards
    ''' have bound items to match. The loading and ready status calls are both skipped while
    ''' `IsInitializing` is set, so they always come as a pair or not at all.
    ''' </summary>
    Private Sub CustomerQForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not IsInitializing Then
            GlobalModule.SetStatusLoading()
        End If

        SetbuttonBackColor()
        SetCurrencyFormat()
        GlobalModule.SetFormIcon(Me)
        ' The activity-history tab is shown only when that module exists for customers. The Setup
        ' button is disabled when the prospective-customer module exists.
        UserXtraTabPage.PageVisible = GlobalModule.SQL.HasOtherModule(ZENTAVIO.AlriVio.Query.OtherModuleItemTypes.ActivityHistory, ZENTAVIO.AlriVio.Query.ObjectTypes.Customer)
        SetupButton.Enabled = Not GlobalModule.SQL.HasOtherModule(ZENTAVIO.AlriVio.Query.OtherModuleItemTypes.ProspectiveCustomer, ZENTAVIO.AlriVio.Query.ObjectTypes.Customer)
        ' The numeric boxes start at "0", so the `IsNumeric` checks in `Save` succeed for a user
        ' who never touches the limit or overdue fields.
        BalanceMultiTypeTextBox.Text = "0"
        LimitBalanceMultiTypeTextBox.Text = "0"
        OverdueDaysMultiTypeTextBox.Text = "0"

        ' A single call returns rows of all eight entity types in one mixed list. Each `OfType`
        ' below picks out its own rows, so no further queries are made.
        Dim args = GlobalModule.SQL.SelectTable(Of ZENTAVIO.Currency, ZENTAVIO.Term, ZENTAVIO.Tax, ZENTAVIO.CustomerType, ZENTAVIO.Salesman, ZENTAVIO.Region, ZENTAVIO.Customer, ZENTAVIO.Account)("")
        ' The customer rows are kept in a variable because they serve twice: for the referral
        ' combo and for finding the edited customer below.
        Dim listcust = args.OfType(Of ZENTAVIO.Customer)().ToList()
        Binding.BindCurrencyToComboBox(CurrencyMultiColumnComboBox, args.OfType(Of ZENTAVIO.Currency)().ToList())


        Binding.BindTermsToComboBox(TermsNoMultiColumnComboBox, args.OfType(Of ZENTAVIO.Term)().ToList())

        Binding.BindTaxToComboBox(TaxMultiColumnComboBox, args.OfType(Of ZENTAVIO.Tax)().ToList())
        Binding.BindCustomerTypeToComboBox(CustomerTypeIDMultiColumnComboBox, args.OfType(Of ZENTAVIO.CustomerType)().ToList())
        Binding.BindSalesmanToComboBox(SalesmanNoMultiColumnComboBox, args.OfType(Of ZENTAVIO.Salesman)().ToList())
        Binding.BindRegionToComboBox(RegionNoMultiColumnComboBox, args.OfType(Of ZENTAVIO.Region)().ToList())
        Binding.BindCustomerToComboBox(ReferralMultiColumnComboBox, listcust, "")
        ' Header accounts (those with children) are left out, so only non-header accounts can be
        ' chosen as defaults.
        Dim listacc As List(Of ZENTAVIO.Account) = (From obj In args.OfType(Of ZENTAVIO.Account)() Where obj.TotalChild = 0).ToList
        Binding.BindAccountToComboBox(DPAccountNoMultiColumnComboBox, listacc.ToList)
        Binding.BindAccountToComboBox(PurchaseReturnAccountMultiColumnComboBox, listacc.ToList)
        Binding.BindAccountToComboBox(ForeignExchangeAccountMultiColumnComboBox, listacc.ToList)
        Binding.BindAccountToComboBox(PurchaseDiscountMultiColumnComboBox, listacc.ToList)
        Binding.BindAccountToComboBox(PaymentMultiColumnComboBox, listacc.ToList)
        Binding.BindAccountToComboBox(ARAccountMultiColumnComboBox, listacc.ToList)
        Binding.BindAccountToComboBox(FineAccountMultiColumnComboBox, listacc.ToList)
        Binding.BindAccountToComboBox(FineDiscountAccountMultiColumnComboBox, listacc.ToList)



        ' The first currency and the first term are chosen only when the lists are non-empty,
        ' because setting index 0 on an empty combo would fail.
        If CurrencyMultiColumnComboBox.Items.Count > 0 Then
            CurrencyMultiColumnComboBox.SelectedIndex = 0
        End If

        If TermsNoMultiColumnComboBox.Items.Count > 0 Then
            TermsNoMultiColumnComboBox.SelectedIndex = 0
        End If
        ' The price level combo starts at index 0, which `Save` stores as level 1 (index plus
        ' one).
        SalesPriceLevelMultiColumnComboBox.SelectedIndex = 0
        DefaultDiscountMultiTypeTextBox.Text = "0"
        ' The customer type is left unselected on purpose, so a new customer cannot be saved until
        ' the user picks one; `Save` warns when it is empty.
        CustomerTypeIDMultiColumnComboBox.SelectedIndex = -1
        ' In Edit mode only `CustomerID` of the incoming `_EditedObject` is relied on. The object
        ' is replaced by the freshly loaded row with the same ID, and if no row matches, the
        ' fields keep their defaults and `_EditedObject` is left as it was.
        If _State = StatusForm.Edit Then
            Dim itm = (From cust As ZENTAVIO.Customer In listcust
                       Where cust.CustomerID = _EditedObject.CustomerID
                       Select cust).FirstOrDefault

            If Not itm Is Nothing Then
                _EditedObject = itm
                LoadData(itm)
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    SalesObj = GlobalModule.SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), GlobalModule.ListType)
                    LoadLogData(SalesObj)
                End If
                _EditedObject = Nothing
            End If
            ' Both save buttons are disabled in View mode; `Save` also returns at once for View,
            ' so the keyboard cannot bypass this.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        ElseIf _State = StatusForm.Add Then
            ' A fresh customer ID is generated up front. `Save` checks it again, because another
            ' user may take it before this form saves.
            CustomerIDMultiTypeTextBox.Text = GlobalModule.SQL.GenerateID(ZENTAVIO.AlriVio.DbTable.Customer, ZENTAVIO.AlriVio.DbColumns.CustomerID, ZENTAVIO.AlriVio.PrimaryColumns.StrNoCustomer)
            ' As a dialog, the form allows only one save, after which it closes with OK.
            If _IsDialog Then
                NextButton.Enabled = False
            End If

        End If
        RedrawDatagridview()
        If Not IsInitializing Then
            GlobalModule.SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' `Save(False)` closes the form with OK after a successful save.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    ''' <summary>
    ''' `Save(True)` asks whether to continue with a blank new customer instead of closing.
    ''' </summary>
    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    ''' <summary>
    ''' The customer list is refreshed when a save closes with OK, or when customers were saved
    ''' earlier through save-and-continue, even if the form is then cancelled or closed.
    ''' </summary>
    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshCustomer()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the customer whose ID is in the text box and, if one exists, loads it and switches
    ''' the form to Edit. In Edit the lookup is skipped when the typed ID equals the loaded one,
    ''' ignoring case and outer spaces: with "c001" loaded, typing " C001 " does nothing. In View
    ''' the lookup is skipped while a log entry is shown. When no customer matches, the mode and
    ''' fields stay as they are.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.CustomerID.ToUpper.Trim = CustomerIDMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                Exit Sub
            End If
        End If

        Dim obj = GlobalModule.SQL.SelectObject(Of ZENTAVIO.Customer)(ZENTAVIO.AlriVio.DbColumns.CustomerID, CustomerIDMultiTypeTextBox.Text, "")
        If Not obj Is Nothing Then
            ' Once in Edit, the next `Save` deletes and re-saves this customer instead of
            ' inserting a new one.
            Status = StatusForm.Edit
            _EditedObject = obj
            LoadData(obj)
        End If
    End Sub
    Private Sub CustomerIDMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CustomerIDMultiTypeTextBox.KeyPress
        ' Enter (character 13) runs the lookup at once. Leaving the box runs it again; after a
        ' successful load the form is in Edit, so that second run returns early whenever the
        ' loaded ID matches the text.
        If e.KeyChar = Chr(13) Then
            FindData()
        End If
    End Sub

    Private Sub CustomerIDMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomerIDMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    ''' <summary>
    ''' Copies the chosen currency's default accounts into the account combos. A default that is
    ''' Nothing leaves that combo's current choice as it is. The mapping is:
    ''' `SalesDiscountAccountNo` to `PurchaseDiscountMultiColumnComboBox`, `SalesReturnAccountNo` to
    ''' `PurchaseReturnAccountMultiColumnComboBox` and `PaymentDiscountAccountNo` to
    ''' `PaymentMultiColumnComboBox`. `Save` reads those same combos back into the same fields.
    ''' </summary>
    Private Sub CurrencyMultiColumnComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrencyMultiColumnComboBox.SelectedValueChanged
        If Not CurrencyMultiColumnComboBox.SelectedValue Is Nothing Then
            ' `SelectedItem` is cast directly to `Currency`, so this relies on the combo having
            ' been bound with `Currency` objects in the load handler or `AddCurrencyButton_Click`.
            Dim currency As ZENTAVIO.Currency = CType(CurrencyMultiColumnComboBox.SelectedItem, ZENTAVIO.Currency)
            If Not currency.SalesDPAccountNo Is Nothing Then
                DPAccountNoMultiColumnComboBox.SelectedValue = currency.SalesDPAccountNo
            End If
            If Not currency.SalesDiscountAccountNo Is Nothing Then
                PurchaseDiscountMultiColumnComboBox.SelectedValue = currency.SalesDiscountAccountNo
            End If
            If Not currency.ARAccountNo Is Nothing Then
                ARAccountMultiColumnComboBox.SelectedValue = currency.ARAccountNo
            End If
            If Not currency.SalesReturnAccountNo Is Nothing Then
                PurchaseReturnAccountMultiColumnComboBox.SelectedValue = currency.SalesReturnAccountNo
            End If
            If Not currency.ForeignExchangeAccountNo Is Nothing Then
                ForeignExchangeAccountMultiColumnComboBox.SelectedValue = currency.ForeignExchangeAccountNo
            End If
            If Not currency.FineAccountNo Is Nothing Then
                FineAccountMultiColumnComboBox.SelectedValue = currency.FineAccountNo
            End If
            If Not currency.FineDiscountAccountNo Is Nothing Then
                FineDiscountAccountMultiColumnComboBox.SelectedValue = currency.FineDiscountAccountNo
            End If
            If Not currency.PaymentDiscountAccountNo Is Nothing Then
                PaymentMultiColumnComboBox.SelectedValue = currency.PaymentDiscountAccountNo
            End If
        Else

        End If

    End Sub
    ''' <summary>
    ''' After a new customer type is created in its dialog, the combo is rebound with Nothing
    ''' instead of a preloaded list, and its last item is selected. The salesman, region, currency
    ''' and term buttons below follow the same pattern.
    ''' </summary>
    Private Sub AddCustomerTypeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddCustomerTypeButton.Click
        Dim dlgResult As DialogResult = BISGlobalFunction.CreateNewCustomerTypeDialog
        If dlgResult = Windows.Forms.DialogResult.OK Then
            Binding.BindCustomerTypeToComboBox(CustomerTypeIDMultiColumnComboBox, Nothing)
            CustomerTypeIDMultiColumnComboBox.SelectedIndex = CustomerTypeIDMultiColumnComboBox.Items.Count - 1
        End If
    End Sub
    Private Sub AddSalesmanButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddSalesmanButton.Click
        Dim dlgResult As DialogResult = BISGlobalFunction.CreateNewSalesmanDialog
        If dlgResult = Windows.Forms.DialogResult.OK Then
            Binding.BindSalesmanToComboBox(SalesmanNoMultiColumnComboBox, Nothing)
            SalesmanNoMultiColumnComboBox.SelectedIndex = SalesmanNoMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    Private Sub AddRegionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddRegionButton.Click
        Dim dlgResult As DialogResult = BISGlobalFunction.CreateNewRegionDialog
        If dlgResult = Windows.Forms.DialogResult.OK Then
            Binding.BindRegionToComboBox(RegionNoMultiColumnComboBox, Nothing)
            RegionNoMultiColumnComboBox.SelectedIndex = RegionNoMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    Private Sub AddCurrencyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddCurrencyButton.Click
        Dim dlgResult As DialogResult = BISGlobalFunction.CreateNewCurrencyDialog
        If dlgResult = Windows.Forms.DialogResult.OK Then
            Binding.BindCurrencyToComboBox(CurrencyMultiColumnComboBox)
            CurrencyMultiColumnComboBox.SelectedIndex = CurrencyMultiColumnComboBox.Items.Count - 1
        End If
    End Sub
    Private Sub AddTermsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddTermsButton.Click
        Dim dlgResult As DialogResult = BISGlobalFunction.CreateNewTermDialog
        If dlgResult = Windows.Forms.DialogResult.OK Then
            Binding.BindTermsToComboBox(TermsNoMultiColumnComboBox, Nothing)
            TermsNoMultiColumnComboBox.SelectedIndex = TermsNoMultiColumnComboBox.Items.Count - 1
        End If
    End Sub
    ''' <summary>
    ''' The chosen customer is passed to `RebindingCustomerComboBox` before its `CustomerNo` is set
    ''' as the value, so that the number can be matched in the combo. `Save` stores this value as
    ''' `ParentCustomerNo`. The browser is disposed explicitly because a form shown with
    ''' `ShowDialog` is not disposed when it closes.
    ''' </summary>
    Private Sub BrowseReferralButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseReferralButton.Click
        Dim browser As New BrowseForm
        browser.BrowseType = BrowseForm.BrowseTypes.Customer
        If browser.ShowDialog = Windows.Forms.DialogResult.OK Then
            Binding.RebindingCustomerComboBox(CType(browser.SelectedObject, ZENTAVIO.Customer), ReferralMultiColumnComboBox)
            ReferralMultiColumnComboBox.SelectedValue = CType(browser.SelectedObject, ZENTAVIO.Customer).CustomerNo
        End If
        browser.Dispose()

    End Sub

    ''' <summary>
    ''' `Image.FromFile` keeps the file open while the image lives, so the previous image is
    ''' disposed only after the new one has loaded; a failed load therefore leaves the old picture
    ''' in place. The picture box shows the result of `ScaleImage`, while `ActualImage` keeps the
    ''' loaded image and `ImagePath` keeps the source path for the copy step in `Save`.
    ''' </summary>
    Private Sub BrowseImageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseImageButton.Click
        Using dlg As OpenFileDialog = New OpenFileDialog
            dlg.FileName = ""
            dlg.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg"
            dlg.Multiselect = False
            If dlg.ShowDialog() = DialogResult.OK Then
                Dim oldImage As System.Drawing.Image = ActualImage
                ActualImage = System.Drawing.Image.FromFile(dlg.FileName)
                PictureBox1.Image = GlobalModule.ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                ImagePath = dlg.FileName
                If oldImage IsNot Nothing Then oldImage.Dispose()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Clearing `ActualImage` makes `Save` set `FileName` to Nothing. `ImagePath` is left as it is,
    ''' but `Save` tests `ActualImage` first, so the old path is ignored.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        PictureBox1.Image = Nothing
        If ActualImage IsNot Nothing Then ActualImage.Dispose()
        ActualImage = Nothing
    End Sub

    Private Sub CustomerIDMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomerIDMultiTypeTextBox.TextChanged

    End Sub
    ''' <summary>
    ''' Takes a picture from `PreviewForm` and loads it from the path that form returns, disposing
    ''' the previous image afterwards. Any exception is shown to the user in a message box instead
    ''' of propagating.
    ''' </summary>
    Private Sub CaptureButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CaptureButton.Click
        Try
            Using frm As New PreviewForm
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ImagePath = frm.Path
                    PictureBox1.Image = Nothing
                    Dim oldImage As System.Drawing.Image = ActualImage
                    ActualImage = System.Drawing.Image.FromFile(ImagePath)
                    PictureBox1.Image = GlobalModule.ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                End If
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Pre-fills the contact fields from a chosen prospective customer, which is kept in
    ''' `prospectivecustomer` so the cancel button can undo the fill. A prospect with no salesman or
    ''' region clears those combos. A prospect with no birth date leaves the picker unchanged.
    ''' </summary>
    Private Sub BrowseProspectCustomerButton_Click(sender As Object, e As EventArgs) Handles BrowseProspectCustomerButton.Click
        Dim browser As New BrowseForm
        browser.BrowseType = BrowseForm.BrowseTypes.ProspectiveCustomer
        If browser.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not browser.SelectedObject Is Nothing Then
                prospectivecustomer = New ZENTAVIO.ProspectiveCustomer
                prospectivecustomer = CType(browser.SelectedObject, ZENTAVIO.ProspectiveCustomer)
                CustomerNameMultiTypeTextBox.Text = prospectivecustomer.ProspectiveCustomerName
                CompanyNameMultiTypeTextBox.Text = prospectivecustomer.CompanyName
                AddressMultiTypeTextBox.Text = prospectivecustomer.Address
                If prospectivecustomer.BirthDate.HasValue Then
                    Me.BirthDateTimePicker.Value = prospectivecustomer.BirthDate.Value
                End If
                PhoneMultiTypeTextBox.Text = prospectivecustomer.Phone
                HPMultiTypeTextBox.Text = prospectivecustomer.HP
                HP2MultiTypeTextBox.Text = prospectivecustomer.HP2
                HP3MultiTypeTextBox.Text = prospectivecustomer.HP3
                EmailMultiTypeTextBox.Text = prospectivecustomer.Email
                FaxMultiTypeTextBox.Text = prospectivecustomer.Fax
                DescriptionMultiTypeTextBox.Text = prospectivecustomer.Description
                If Not prospectivecustomer.SalesmanNo Is Nothing Then
                    SalesmanNoMultiColumnComboBox.SelectedValue = prospectivecustomer.SalesmanNo
                Else
                    SalesmanNoMultiColumnComboBox.SelectedIndex = -1
                End If
                If prospectivecustomer.RegionNo.HasValue Then
                    RegionNoMultiColumnComboBox.SelectedValue = prospectivecustomer.RegionNo
                Else
                    RegionNoMultiColumnComboBox.SelectedIndex = -1
                End If
                DescriptionMultiTypeTextBox.Text = prospectivecustomer.Description
            End If
        End If
        browser.Dispose()
    End Sub

    ''' <summary>
    ''' Does nothing unless a prospect was applied. Otherwise it blanks the fields that were filled
    ''' and unchecks the birth-date picker, so `Save` stores no birth date for the customer.
    ''' </summary>
    Private Sub CancelProspectCUstomerButton_Click(sender As Object, e As EventArgs) Handles CancelProspectCUstomerButton.Click
        If Not prospectivecustomer Is Nothing Then
            prospectivecustomer = Nothing
            CustomerNameMultiTypeTextBox.Text = ""
            CompanyNameMultiTypeTextBox.Text = ""
            AddressMultiTypeTextBox.Text = ""
            PhoneMultiTypeTextBox.Text = ""
            HPMultiTypeTextBox.Text = ""
            HP2MultiTypeTextBox.Text = ""
            HP3MultiTypeTextBox.Text = ""
            EmailMultiTypeTextBox.Text = ""
            DescriptionMultiTypeTextBox.Text = ""
            SalesmanNoMultiColumnComboBox.SelectedIndex = -1
            RegionNoMultiColumnComboBox.SelectedIndex = -1
            Me.BirthDateTimePicker.Value = GlobalModule.Now
            Me.BirthDateTimePicker.Checked = False
            FaxMultiTypeTextBox.Text = ""
            DescriptionMultiTypeTextBox.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Opens the contact editor for a row; the header row, which has index -1, is ignored. On the
    ''' new-row placeholder the editor starts empty, and only on OK is a real row added. The edited
    ''' `CustomerDetail` object is kept in the first-name cell's `Tag`, so a later double-click
    ''' edits the same object, but `Save` builds its details from the cell values, not from the
    ''' tags.
    ''' </summary>
    Private Sub VDataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        Dim dgvrow As DataGridViewRow = VDataGridView1.Rows(e.RowIndex)
        Dim detailForm As New CustomerDetailForm
        If Not dgvrow.IsNewRow Then
            detailForm.EditedObject = CType(dgvrow.Cells(FirstNameColumn.Index).Tag, ZENTAVIO.CustomerDetail)
        End If
        If detailForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            If dgvrow.IsNewRow Then
                Dim index As Integer = VDataGridView1.Rows.Add()
                dgvrow = VDataGridView1.Rows(index)
            End If
            dgvrow.Cells(FirstNameColumn.Index).Value = detailForm.EditedObject.FirstName
            dgvrow.Cells(LastNameColumn.Index).Value = detailForm.EditedObject.LastName
            dgvrow.Cells(PositionNameColumn.Index).Value = detailForm.EditedObject.PostitionName

            dgvrow.Cells(ContactBisnis1Column.Index).Value = detailForm.EditedObject.ContactBisnis1
            dgvrow.Cells(ContactBisnis2Column.Index).Value = detailForm.EditedObject.ContactBisnis2
            dgvrow.Cells(ContactExt1Column.Index).Value = detailForm.EditedObject.ContactExt1
            dgvrow.Cells(ContactExt2Column.Index).Value = detailForm.EditedObject.ContactExt2
            dgvrow.Cells(HpColumn.Index).Value = detailForm.EditedObject.HP
            dgvrow.Cells(FaxColumn.Index).Value = detailForm.EditedObject.Fax
            dgvrow.Cells(PagerColumn.Index).Value = detailForm.EditedObject.Pager
            dgvrow.Cells(PhoneHomeColumn.Index).Value = detailForm.EditedObject.PhoneHome
            dgvrow.Cells(EmailColumn.Index).Value = detailForm.EditedObject.Email
            dgvrow.Cells(FirstNameColumn.Index).Tag = detailForm.EditedObject
        End If
        detailForm.Dispose()
    End Sub
    ''' <summary>
    ''' Redraws the grid on every open `CustomerForm`, this one included.
    ''' </summary>
    Private Sub RefreshAllTab()
        Dim bCst = From bsn In My.Application.OpenForms.OfType(Of CustomerForm)() Select bsn
        If bCst.Count > 0 Then
            For Each frm As CustomerForm In bCst.ToList()
                frm.RedrawDatagridview()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Checks and saves the customer with its contact persons and extra column values. A new customer
    ''' takes a fresh number; an edited one is deleted and saved again in one posting. IsNext offers a
    ''' new entry afterwards.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)
        ' Commits any cell still being edited, so its value is seen by the details loop further
        ' down.
        VDataGridView1.EndEdit()
        ' Checks run in the order ID, name, type, currency, term. The first one that fails focuses
        ' its control and stops the save.
        If _State = StatusForm.View Or _State = StatusForm.None Then Exit Sub
        If CustomerIDMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowCustomerIDWarning()
            CustomerIDMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If CustomerNameMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowCustomerNameWarning()
            CustomerNameMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If CustomerTypeIDMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowTypeWarning()
            CustomerTypeIDMultiColumnComboBox.Focus()
            Exit Sub
        End If
        If CurrencyMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowCurrencyWarning()
            CurrencyMultiColumnComboBox.Focus()
            Exit Sub
        End If
        If TermsNoMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowTermWarning()
            TermsNoMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim obj As New ZENTAVIO.Customer
        ' For a new customer, an ID already in use can be swapped for a generated one if the user
        ' agrees; otherwise the save stops. `CustomerNo` is generated separately from the
        ' user-visible `CustomerID` and becomes the key used by the contacts and column values
        ' below.
        If _State = StatusForm.Add Then
            If GlobalModule.SQL.CheckCode(ZENTAVIO.AlriVio.DbTable.Customer, ZENTAVIO.AlriVio.DbColumns.CustomerID, CustomerIDMultiTypeTextBox.Text) Then
                If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    CustomerIDMultiTypeTextBox.Text = GlobalModule.SQL.GenerateID(ZENTAVIO.AlriVio.DbTable.Customer, ZENTAVIO.AlriVio.DbColumns.CustomerID, ZENTAVIO.AlriVio.PrimaryColumns.StrNoCustomer)
                Else
                    CustomerIDMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            obj.CustomerNo = GlobalModule.SQL.GenerateNo(ZENTAVIO.AlriVio.DbTable.Customer, ZENTAVIO.AlriVio.DbColumns.CustomerNo, ZENTAVIO.AlriVio.PrimaryColumns.StrNoCustomer, 10)
            obj.CreatedBy = GlobalModule.SQL.LoginUser.UserName
            obj.CreatedOn = Now
        Else
            ' In Edit the customer is reloaded by `CustomerNo`. If it no longer exists, the user
            ' may re-save it as new under the same number. If it exists, a clone becomes the
            ' delete target, and the reloaded row is filled from the form, so any property the
            ' form does not set keeps its stored value.
            Dim cur As ZENTAVIO.Customer = GlobalModule.SQL.SelectObject(Of ZENTAVIO.Customer)(ZENTAVIO.AlriVio.DbColumns.CustomerNo, _EditedObject.CustomerNo, "")
            If cur Is Nothing Then
                If MessageBox.ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                obj.CustomerNo = _EditedObject.CustomerNo
                obj.CreatedBy = GlobalModule.SQL.LoginUser.UserName
                obj.CreatedOn = Now
            Else
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(cur), ZENTAVIO.Customer)
                obj = cur
            End If
            ' The duplicate check runs only when the ID really changed ignoring case: renaming
            ' "c001" to "C001" skips it, while renaming to an ID held by another customer stops
            ' the save.
            If _EditedObject.CustomerID.ToUpper <> CustomerIDMultiTypeTextBox.Text.ToUpper AndAlso
               GlobalModule.SQL.CheckCode(ZENTAVIO.AlriVio.DbTable.Customer, ZENTAVIO.AlriVio.DbColumns.CustomerID, CustomerIDMultiTypeTextBox.Text) Then
                MessageBox.ShowIDHasBeenUsed()
                CustomerIDMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        obj.CustomerID = CustomerIDMultiTypeTextBox.Text
        obj.CustomerName = CustomerNameMultiTypeTextBox.Text
        obj.CustomerTypeNo = CInt(CustomerTypeIDMultiColumnComboBox.SelectedValue)
        obj.CompanyName = CompanyNameMultiTypeTextBox.Text
        obj.Address = AddressMultiTypeTextBox.Text
        obj.IsSuspended = IsSuspendCheckBox.Checked
        obj.ParentCustomerNo = If(ReferralMultiColumnComboBox.SelectedValue Is Nothing, Nothing, ReferralMultiColumnComboBox.SelectedValue.ToString)
        ' A birth date is stored only when the picker is checked, and only its date part is kept.
        obj.BirthDate = If(BirthDateTimePicker.Checked, BirthDateTimePicker.Value.Date, CType(Nothing, Date?))
        ' `ComboValue` turns an empty selection into Nothing and any other value into its string.
        obj.DPAccountNo = ComboValue(DPAccountNoMultiColumnComboBox)
        obj.SalesReturnAccountNo = ComboValue(PurchaseReturnAccountMultiColumnComboBox)
        obj.ForeignExchangeAccountNo = ComboValue(ForeignExchangeAccountMultiColumnComboBox)
        obj.SalesDiscountAccountNo = ComboValue(PurchaseDiscountMultiColumnComboBox)
        obj.PaymentDiscountAccountNo = ComboValue(PaymentMultiColumnComboBox)
        obj.ARAccountNo = ComboValue(ARAccountMultiColumnComboBox)
        obj.FineAccountNo = ComboValue(FineAccountMultiColumnComboBox)
        obj.FineDiscountAccountNo = ComboValue(FineDiscountAccountMultiColumnComboBox)
        obj.SalesmanNo = ComboValue(SalesmanNoMultiColumnComboBox)
        obj.RegionNo = If(RegionNoMultiColumnComboBox.SelectedValue Is Nothing, CType(Nothing, Integer?), CInt(RegionNoMultiColumnComboBox.SelectedValue))
        ' The first radio button stores 1; in every other case 2 is stored.
        obj.TaxCalcTypeNo = If(TaxCalcTypeNo1RadioButton.Checked, CByte(1), CByte(2))
        obj.Phone = PhoneMultiTypeTextBox.Text
        obj.HP = HPMultiTypeTextBox.Text
        obj.HP2 = HP2MultiTypeTextBox.Text
        obj.HP3 = HP3MultiTypeTextBox.Text
        obj.Fax = FaxMultiTypeTextBox.Text
        obj.NPPKP = NPPKPMultiTypeTextBox.Text
        obj.NPWP = NPWPMultiTypeTextBox.Text
        obj.Email = EmailMultiTypeTextBox.Text
        obj.TermNo = CByte(TermsNoMultiColumnComboBox.SelectedValue)
        obj.CurrencyNo = CInt(CurrencyMultiColumnComboBox.SelectedValue)
        ' Text that is not numeric falls back to zero: "1500" gives 1500, while "abc" or an empty
        ' box gives 0.
        obj.LimitBalance = If(IsNumeric(LimitBalanceMultiTypeTextBox.Text), CDec(LimitBalanceMultiTypeTextBox.Text), 0D)
        obj.OverdueDays = If(IsNumeric(OverdueDaysMultiTypeTextBox.Text), CInt(OverdueDaysMultiTypeTextBox.Text), 0)
        obj.Description = DescriptionMultiTypeTextBox.Text
        obj.MemberNo = MemberNoMultiTypeTextBox.Text
        ' The level is the combo position plus one: index 0 gives 1 and index 2 gives 3.
        obj.SalesPriceLevel = CByte(SalesPriceLevelMultiColumnComboBox.SelectedIndex + 1)
        ' Tax is optional, and a selection that is not numeric is stored as no tax.
        If TaxMultiColumnComboBox.SelectedValue IsNot Nothing AndAlso IsNumeric(TaxMultiColumnComboBox.SelectedValue) Then
            obj.TaxNo = CInt(TaxMultiColumnComboBox.SelectedValue)
        Else
            obj.TaxNo = Nothing
        End If
        obj.DefaultDiscount = DefaultDiscountMultiTypeTextBox.Text
        obj.UpdateBy = GlobalModule.SQL.LoginUser.UserName
        obj.UpdateOn = Now

        ' The picture is kept in the image folder under its own file name; no picture clears it.
        If ActualImage Is Nothing Then
            obj.FileName = Nothing
        ElseIf ImagePath <> "" AndAlso System.IO.File.Exists(ImagePath) Then
            Dim fi As New System.IO.FileInfo(ImagePath)
            Dim target As String = ZENTAVIO.AlriVio.MySettings.ImageFolder & "\" & fi.Name
            If fi.FullName <> target AndAlso Not System.IO.File.Exists(target) Then System.IO.File.Copy(fi.FullName, target)
            obj.FileName = fi.Name
        End If

        ' Rows with a blank first name are skipped, and numbering counts only the rows that are
        ' kept. For customer number X, two kept rows become "X-0001" and "X-0002" with no gaps. A
        ' missing last name is stored as "".
        Dim details As New List(Of ZENTAVIO.CustomerDetail)
        For Each row As DataGridViewRow In VDataGridView1.Rows
            If row.IsNewRow OrElse row.Cells(FirstNameColumn.Index).Value Is Nothing OrElse CStr(row.Cells(FirstNameColumn.Index).Value).Trim = "" Then Continue For
            details.Add(New ZENTAVIO.CustomerDetail With {.CustomerDetailNo = obj.CustomerNo & "-" & (details.Count + 1).ToString("0000"),
                                                           .CustomerNo = obj.CustomerNo,
                                                           .FirstName = CStr(row.Cells(FirstNameColumn.Index).Value),
                                                           .LastName = If(CStr(row.Cells(LastNameColumn.Index).Value), ""),
                                                           .PostitionName = CStr(row.Cells(PositionNameColumn.Index).Value),
                                                           .ContactBisnis1 = CStr(row.Cells(ContactBisnis1Column.Index).Value),
                                                           .ContactBisnis2 = CStr(row.Cells(ContactBisnis2Column.Index).Value),
                                                           .ContactExt1 = CStr(row.Cells(ContactExt1Column.Index).Value),
                                                           .ContactExt2 = CStr(row.Cells(ContactExt2Column.Index).Value),
                                                           .HP = CStr(row.Cells(HpColumn.Index).Value),
                                                           .Fax = CStr(row.Cells(FaxColumn.Index).Value),
                                                           .Pager = CStr(row.Cells(PagerColumn.Index).Value),
                                                           .PhoneHome = CStr(row.Cells(PhoneHomeColumn.Index).Value),
                                                           .Email = CStr(row.Cells(EmailColumn.Index).Value)})
        Next

        ' The extra column values entered in `KolomLainPanel` are collected under the customer's
        ' number.
        Dim values As List(Of ZENTAVIO.ColumnReferencesValue) = BISGlobalFunction.GetColumnReferencesValues(KolomLainPanel, _TabSource, obj.CustomerNo)
        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' A new customer is inserted. An existing one is first deleted and then saved again with
        ' the new data; because of `AndAlso`, the save is skipped when the delete fails. The same
        ' `oldxml` variable is passed to both calls.
        If _State = StatusForm.Add Then
            result = GlobalModule.SQL.SaveCustomer(obj, Nothing, Nothing, details, values, oldxml, True)
        Else
            result = GlobalModule.SQL.DeleteCustomer(_EditedObject, False, oldxml, False) AndAlso
                     GlobalModule.SQL.SaveCustomer(obj, Nothing, Nothing, details, values, oldxml, False)
        End If
        ' On failure the form stays open, with its mode and fields unchanged, so the user can
        ' retry.
        If Not result Then
            MessageBox.ShowSaveFailed()
            Exit Sub
        End If
        ' The saved object becomes the edited one, so that another save in Edit deletes this
        ' version.
        _EditedObject = obj
        ' Continuing marks that something was saved, so the customer list is refreshed on close
        ' even if the form is later cancelled. It then resets the form to Add with an empty grid
        ' and no picture.
        If IsNext AndAlso MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
            _HasSaved = True
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
            VDataGridView1.Rows.Clear()
            PictureBox1.Image = Nothing
            ActualImage = Nothing
            ImagePath = ""
            RedrawDatagridview()
        Else
            ' Setting OK closes the form and makes the closing handler refresh the customer list.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing for an empty selection, so optional account, salesman and other combos store
    ''' null instead of failing on `ToString`.
    ''' </summary>
    Private Function ComboValue(ByVal cb As IxroRel.Control.MultiColumnComboBox) As String
        If cb.SelectedValue Is Nothing Then Return Nothing
        Return cb.SelectedValue.ToString
    End Function
End Class
