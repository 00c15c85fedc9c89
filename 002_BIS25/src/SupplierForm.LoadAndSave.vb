' Fills and saves a supplier entry form. On load, currencies, supplier types, terms, taxes and
' accounts are bound to combo boxes, and then, depending on the form state, a stored supplier is
' reloaded, a user-log snapshot is shown read-only, or a fresh supplier ID is proposed. A stored
' supplier is handed to LoadData, while a log snapshot goes through LoadLogData, which also
' rebuilds the bank grid and the picture. Save validates the fields and builds a Supplier with its
' bank rows, extra column values and picture file name, then either inserts it or deletes and
' re-saves it. The form state, the edited supplier, ActualImage and ImagePath are shared by the
' load code, the picture buttons and Save, so every picture handler keeps ActualImage (full size)
' and ImagePath (source file) in step with the scaled copy shown in PictureBox1.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Accountings
Imports ZENTAVIO.AlriVio.Helper
Imports System.IO
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.UserLogs
Imports ZENTAVIO.AlriVio
Partial Public Class SupplierForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "User Log"

#Region "Properties"
#End Region

#Region "Functions"
    ''' <summary>
    ''' Fills the controls from a deserialized log snapshot. The first Supplier in the list supplies
    ''' the field values, and any SupplierBank objects in the same list become grid rows. A null or
    ''' empty list, or one without a Supplier, leaves the form unchanged.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then
            Dim tmpobj As Supplier = Nothing
            tmpobj = Allobj.OfType(Of Supplier)().FirstOrDefault
            If Not tmpobj Is Nothing Then
                SupplierIDMultiTypeTextBox.Text = tmpobj.SupplierID
                SupplierNameMultiTypeTextBox.Text = tmpobj.SupplierName
                SupplierTypeIDMultiColumnComboBox.SelectedValue = tmpobj.SupplierTypeNo
                CompanyNameMultiTypeTextBox.Text = tmpobj.CompanyName
                AddressMultiTypeTextBox.Text = tmpobj.Address
                IsSuspendCheckBox.Checked = tmpobj.IsSuspended

                ' The picker's check box records whether a birth date exists; Save reads it back
                ' the same way, writing Nothing when the box is unchecked.
                If tmpobj.BirthDate.HasValue Then
                    BirthDateTimePicker.Checked = True
                    BirthDateTimePicker.Value = tmpobj.BirthDate.Value
                Else
                    BirthDateTimePicker.Checked = False
                End If

                ' A zero balance shows a plain "0" instead of the DecimalFormat rendering; any
                ' other amount is formatted with DecimalFormat.
                If tmpobj.Balance = 0 Then
                    BalanceMultiTypeTextBox.Text = "0"
                Else
                    BalanceMultiTypeTextBox.Text = tmpobj.Balance.ToString(DecimalFormat)
                End If

                ' Account combos are only set when the snapshot holds an account number. A null
                ' keeps the combo's current selection, which may be a default copied from the
                ' first currency selected during load.
                If Not tmpobj.DPAccountNo Is Nothing Then
                    DPAccountNoMultiColumnComboBox.SelectedValue = tmpobj.DPAccountNo
                End If

                If Not tmpobj.PurchaseAccountNo Is Nothing Then
                    PurchaseAccountMultiColumnComboBox.SelectedValue = tmpobj.PurchaseAccountNo
                End If

                If Not tmpobj.PurchaseReturnAccountNo Is Nothing Then
                    PurchaseReturnAccountMultiColumnComboBox.SelectedValue = tmpobj.PurchaseReturnAccountNo
                End If

                If Not tmpobj.ForeignExchangeAccountNo Is Nothing Then
                    ForeignExchangeAccountMultiColumnComboBox.SelectedValue = tmpobj.ForeignExchangeAccountNo
                End If

                If Not tmpobj.PurchaseDiscountAccountNo Is Nothing Then
                    PurchaseDiscountMultiColumnComboBox.SelectedValue = tmpobj.PurchaseDiscountAccountNo
                End If

                PhoneMultiTypeTextBox.Text = tmpobj.Phone
                HPMultiTypeTextBox.Text = tmpobj.HP
                HP2MultiTypeTextBox.Text = tmpobj.HP2
                HP3MultiTypeTextBox.Text = tmpobj.HP3
                FaxMultiTypeTextBox.Text = tmpobj.Fax
                TKPMultiTypeTextBox.Text = tmpobj.TKP

                If tmpobj.LimitBalance = 0 Then
                    LimitBalanceMultiTypeTextBox.Text = "0"
                Else
                    LimitBalanceMultiTypeTextBox.Text = tmpobj.LimitBalance.ToString(DecimalFormat)
                End If

                ' With no tax number the empty value is selected; Save later treats that
                ' non-numeric value as no tax.
                If tmpobj.TaxNo.HasValue Then
                    TaxMultiColumnComboBox.SelectedValue = tmpobj.TaxNo.Value
                Else
                    TaxMultiColumnComboBox.SelectedValue = ""
                End If
                OverdueDaysMultiTypeTextBox.Text = tmpobj.OverdueDays.ToString
                DescriptionMultiTypeTextBox.Text = tmpobj.Description

                ' The picture is only looked up when the snapshot names a file. Any exception from
                ' the settings lookup or the image load is caught below and leaves the form with
                ' no picture.
                If Not tmpobj.FileName Is Nothing Then
                    Try
                        Dim IsUseSupplierExternalDirectory As Boolean = False

                        ' The setting's text is converted implicitly to Boolean (e.g. "True" gives
                        ' True), and a blank value keeps False. Text that cannot convert throws,
                        ' which the Catch turns into "no picture".
                        Dim mylist As IEnumerable(Of Setting) = (From x As Setting In SQL.AllSettings
                                                                 Where x.SettingNo = CInt(EnumSettings.IsUseSuplierExternalDirectory)
                                                                 Select x)
                        If Not mylist Is Nothing AndAlso mylist.Count > 0 Then
                            Dim tmpset As Setting = mylist(0)
                            If tmpset.SettingValue.Trim <> "" Then
                                IsUseSupplierExternalDirectory = tmpset.SettingValue
                            End If
                        End If

                        Dim RootFolder As String = SQL.GetSetting(EnumSettings.ExternalDirectorySuplier)
                        ' A root without a trailing "/" gets one appended, so the file name can be
                        ' concatenated directly to form the image address.
                        RootFolder = If(Strings.Right(RootFolder, 1) = "/", RootFolder, RootFolder & "/")

                        ' Local mode reads from the configured image folder, adding a trailing
                        ' backslash when missing. A missing file clears the picture instead of
                        ' throwing.
                        If Not IsUseSupplierExternalDirectory Then
                            Dim ImgFolder As String = If(Strings.Right(MySettings.ImageFolder, 1) = "\",
                                                               MySettings.ImageFolder, MySettings.ImageFolder & "\")
                            If File.Exists(ImgFolder & tmpobj.FileName) Then
                                ' ActualImage keeps the full-size image and the box shows a scaled
                                ' copy. ImagePath remembers the source so Save can find the file
                                ' again.
                                ActualImage = System.Drawing.Image.FromFile(ImgFolder & tmpobj.FileName)
                                PictureBox1.Image = GlobalModule.ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                                ImagePath = ImgFolder & tmpobj.FileName
                            Else
                                ActualImage = Nothing
                                PictureBox1.Image = Nothing
                            End If
                        Else
                            ' External mode lets the PictureBox fetch the image from root plus
                            ' file name. The fetched image becomes ActualImage, and the box is
                            ' switched to a scaled copy of it.
                            Dim ImageUrl As String = RootFolder & tmpobj.FileName
                            PictureBox1.Load(ImageUrl)
                            ActualImage = PictureBox1.Image
                            PictureBox1.Image = GlobalModule.ScaleImage(PictureBox1.Image, PictureBox1.Height, PictureBox1.Width)
                            ImagePath = ImageUrl
                        End If
                    Catch ex As Exception
                        PictureBox1.Image = Nothing
                        ActualImage = Nothing
                    End Try
                End If

                ' The bank numbers of all SupplierBank objects are joined into a comma list (e.g.
                ' banks 3 and 7 give "3,7") and read with a single IN query. Each supplier bank is
                ' then matched against that result.
                Dim mylistObject As List(Of SupplierBank) = Allobj.OfType(Of SupplierBank)().ToList
                If Not mylistObject Is Nothing AndAlso mylistObject.Count > 0 Then

                    Dim strID As String = ""
                    Dim mylistObjectNo As IEnumerable(Of Integer) = (From x As SupplierBank In mylistObject
                                                   Select x.BankNo)
                    strID = String.Join(",", mylistObjectNo.ToArray)

                    Dim ListBank As List(Of Bank) = SQL.SelectTable(Of Bank)(DbColumns.BankNo & " IN (" & strID & ")")
                    For Each item In mylistObject
                        Dim BankObj As Bank = Nothing
                        Dim mylistBank = (From x As Bank In ListBank
                                          Where x.BankNo = item.BankNo
                                          Select x)
                        If Not mylistBank Is Nothing AndAlso mylistBank.Count > 0 Then
                            BankObj = mylistBank(0)
                        End If

                        ' A supplier bank whose bank is not in the query result gets no grid row.
                        If Not BankObj Is Nothing Then
                            Dim rowindex As Integer = VDataGridView1.Rows.Add()
                            Dim mybankr As DataGridViewRow = VDataGridView1.Rows(rowindex)
                            mybankr.Cells(Me.BankNoColumn.Index).Value = BankObj.BankNo
                            mybankr.Cells(Me.BankNameColumn.Index).Value = BankObj.BankName
                            mybankr.Cells(Me.BankAccountNoColumn.Index).Value = item.BankAccountNo
                            mybankr.Cells(Me.BankBranchNameColumn.Index).Value = item.BankBranch
                            mybankr.Cells(Me.BankAccountNameColumn.Index).Value = item.BankAccountName
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. Defaults and combo bindings come first, then the first currency, term
    ''' and type are selected, and only then is the state-specific data loaded, so loaded values
    ''' override the defaults. Selecting currency index 0 fires SelectedValueChanged, which
    ''' pre-fills the account combos from that currency.
    ''' </summary>
    Private Sub CustomerQForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetCurrencyFormat()
        SetFormIcon(Me)

        BalanceMultiTypeTextBox.Text = "0"
        LimitBalanceMultiTypeTextBox.Text = "0"
        OverdueDaysMultiTypeTextBox.Text = "0"

        ' One call reads all rows of five tables (empty filter), and OfType then splits the mixed
        ' list by type for each binding.
        Dim AllObj As List(Of Object) = SQL.SelectTable(Of Currency, SupplierType, Term, Tax, Account)("")

        Binding.BindCurrencyToComboBox(CurrencyMultiColumnComboBox, AllObj.OfType(Of Currency)().ToList)
        Binding.BindSupplierTypeToComboBox(SupplierTypeIDMultiColumnComboBox, AllObj.OfType(Of SupplierType)().ToList)
        Binding.BindTermsToComboBox(TermsNoMultiColumnComboBox, AllObj.OfType(Of Term)().ToList)
        Binding.BindTaxToComboBox(TaxMultiColumnComboBox, AllObj.OfType(Of Tax)().ToList)
        ' Only accounts with AccountTypeNo 2 are offered.
        Dim MyAccount As List(Of Account) = (From x As Account In AllObj.OfType(Of Account)()
                                             Where x.AccountTypeNo = 2).ToList

        ' The same filtered account list feeds five combos. Each gets its own list from ToList, so
        ' the bindings do not share one list instance.
        Binding.BindAccountToComboBox(DPAccountNoMultiColumnComboBox, MyAccount.ToList)
        Binding.BindAccountToComboBox(PurchaseAccountMultiColumnComboBox, MyAccount.ToList)
        Binding.BindAccountToComboBox(PurchaseReturnAccountMultiColumnComboBox, MyAccount.ToList)
        Binding.BindAccountToComboBox(ForeignExchangeAccountMultiColumnComboBox, MyAccount.ToList)
        Binding.BindAccountToComboBox(PurchaseDiscountMultiColumnComboBox, MyAccount.ToList)

        ' The setup button is disabled whenever HasOtherModule reports the given module item for
        ' the bank list object type.
        SetupButton.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.DisableSetupKolomSupplier,
                                                      BISFramework.Query.ObjectTypes.BankList)

        ' The currency combo also requires a DataSource before its first item is selected.
        If Not CurrencyMultiColumnComboBox.DataSource Is Nothing AndAlso CurrencyMultiColumnComboBox.Items.Count > 0 Then
            CurrencyMultiColumnComboBox.SelectedIndex = 0
        End If

        If TermsNoMultiColumnComboBox.Items.Count > 0 Then
            TermsNoMultiColumnComboBox.SelectedIndex = 0
        End If
        If SupplierTypeIDMultiColumnComboBox.Items.Count > 0 Then
            SupplierTypeIDMultiColumnComboBox.SelectedIndex = 0
        End If

        ' Edit re-reads the supplier by SupplierNo so the form shows current database values. If
        ' the row is gone, _EditedObject keeps the object passed in and the fields keep their
        ' defaults.
        If _State = StatusForm.Edit Then
            Dim tmpSupplier As Supplier = SQL.SelectObject(Of Supplier)(DbColumns.SupplierNo, _EditedObject.SupplierNo)

            If Not tmpSupplier Is Nothing Then
                _EditedObject = tmpSupplier
                Me.LoadData(tmpSupplier)
            End If
        ElseIf _State = StatusForm.View Then
            ' View shows the log's old object, deserialized with ListType, and clears
            ' _EditedObject when a log is present. Save and Next are disabled, so nothing can be
            ' written from this state.
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    SalesObj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(SalesObj)
                End If
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled

        ElseIf _State = StatusForm.Add Then
            ' Add proposes a generated ID. In dialog mode Next is disabled, so the dialog closes
            ' after a single save.
            SupplierIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Supplier, DbColumns.SupplierID,
                                                            PrimaryColumns.StrNoSupplier)

            If _IsDialog Then
                NextButton.Enabled = False
            End If
        End If

        ' The grid is redrawn only after the state-specific loading has finished.
        RedrawDatagridview()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub SupplierIDMultiTypeTextBox_KeyPress(sender As Object,
                                                    e As KeyPressEventArgs) Handles SupplierIDMultiTypeTextBox.KeyPress
        ' Pressing Enter in the ID box runs the same lookup as leaving the box.
        If e.KeyChar = ChrW(Keys.Return) Then
            FindData()
        End If
    End Sub

    Private Sub SupplierIDMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles SupplierIDMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    ''' <summary>
    ''' Looks up the typed ID and, if a supplier exists, switches the form to Edit and loads it; an
    ''' unknown ID changes nothing. Editing with an unchanged ID, compared ignoring case and outer
    ''' spaces ("abc " vs "ABC"), skips the lookup, as does viewing a log. Typing an existing ID
    ''' while adding turns the form into an edit of that supplier.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.SupplierID.ToUpper.Trim = SupplierIDMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                Exit Sub
            End If
        End If

        Dim tmpSupplier As Supplier = SQL.SelectObject(Of Supplier)(DbColumns.SupplierID, SupplierIDMultiTypeTextBox.Text)

        If Not tmpSupplier Is Nothing Then
            Status = StatusForm.Edit
            _EditedObject = tmpSupplier
            Me.LoadData(tmpSupplier)
        End If
    End Sub

    Private Sub SupplierIDMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles SupplierIDMultiTypeTextBox.TextChanged

    End Sub


#End Region
#End Region


    Private Sub SupplierForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Open supplier lists are refreshed when the form closes with OK, or when suppliers were saved
        ' earlier through save-and-continue, even if the form is then closed with Tutup.
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshSupplier()
        End If
    End Sub

    Private Sub CurrencyMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CurrencyMultiColumnComboBox.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Selecting a currency copies its default purchase accounts into the five account combos. A
    ''' null default leaves that combo's selection as it was.
    ''' </summary>
    Private Sub CurrencyMultiColumnComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles CurrencyMultiColumnComboBox.SelectedValueChanged
        If Not CurrencyMultiColumnComboBox.SelectedValue Is Nothing Then
            ' The cast assumes the combo is bound to Currency objects, so SelectedItem is a
            ' Currency.
            Dim CurrencyObj As Currency = CType(CurrencyMultiColumnComboBox.SelectedItem, Currency)
            If Not CurrencyObj.PurchaseDPAccountNo Is Nothing Then
                Me.DPAccountNoMultiColumnComboBox.SelectedValue = CurrencyObj.PurchaseDPAccountNo
            End If

            If Not CurrencyObj.PurchaseDiscountAccountNo Is Nothing Then
                Me.PurchaseDiscountMultiColumnComboBox.SelectedValue = CurrencyObj.PurchaseDiscountAccountNo
            End If


            If Not CurrencyObj.PurchaseAccountNo Is Nothing Then
                Me.PurchaseAccountMultiColumnComboBox.SelectedValue = CurrencyObj.PurchaseAccountNo
            End If

            If Not CurrencyObj.PurchaseReturnAccountNo Is Nothing Then
                Me.PurchaseReturnAccountMultiColumnComboBox.SelectedValue = CurrencyObj.PurchaseReturnAccountNo
            End If

            If Not CurrencyObj.ForeignExchangeAccountNo Is Nothing Then
                Me.ForeignExchangeAccountMultiColumnComboBox.SelectedValue = CurrencyObj.ForeignExchangeAccountNo
            End If
        End If
    End Sub

    Private Sub AddCurrencyButton_Click(sender As Object, e As EventArgs) Handles AddCurrencyButton.Click
        ' After a new currency is created, the combo is rebound and its last item selected. That
        ' selection fires SelectedValueChanged and copies that currency's default accounts.
        If BISGlobalFunction.CreateNewCurrencyDialog() = DialogResult.OK Then
            Binding.BindCurrencyToComboBox(CurrencyMultiColumnComboBox)
            CurrencyMultiColumnComboBox.SelectedIndex = CurrencyMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    Private Sub AddTermsButton_Click(sender As Object, e As EventArgs) Handles AddTermsButton.Click
        ' Same pattern for terms: rebind after the dialog and select the last entry.
        If BISGlobalFunction.CreateNewTermDialog() = DialogResult.OK Then
            Binding.BindTermsToComboBox(TermsNoMultiColumnComboBox, Nothing)
            TermsNoMultiColumnComboBox.SelectedIndex = TermsNoMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    Private Sub AddSupplierTypeButton_Click(sender As Object, e As EventArgs) Handles AddSupplierTypeButton.Click
        ' Same pattern for supplier types: rebind after the dialog and select the last entry.
        If BISGlobalFunction.CreateNewSupplierTypeDialog() = DialogResult.OK Then
            Binding.BindSupplierTypeToComboBox(SupplierTypeIDMultiColumnComboBox, Nothing)
            SupplierTypeIDMultiColumnComboBox.SelectedIndex = SupplierTypeIDMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Clears the picture and disposes both the scaled and the full-size image. With ActualImage
    ''' Nothing, the next Save writes no file name. ImagePath is left as it is, but Save checks
    ''' ActualImage first.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Dim oldImage As System.Drawing.Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If Not oldImage Is Nothing Then oldImage.Dispose()
        If Not ActualImage Is Nothing Then ActualImage.Dispose()
        ActualImage = Nothing
    End Sub

    ''' <summary>
    ''' The new image is loaded and shown before the old ones are disposed, so the box never holds a
    ''' disposed image. ImagePath points to the picked file, which Save copies into the image
    ''' folder.
    ''' </summary>
    Private Sub BrowseImageButton_Click(sender As Object, e As EventArgs) Handles BrowseImageButton.Click
        Using ofd As OpenFileDialog = New OpenFileDialog
            ofd.FileName = ""
            ofd.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg"
            ofd.Multiselect = False
            If ofd.ShowDialog() = DialogResult.OK Then
                Dim oldActual As System.Drawing.Image = ActualImage
                Dim oldScaled As System.Drawing.Image = PictureBox1.Image
                ActualImage = System.Drawing.Image.FromFile(ofd.FileName)
                PictureBox1.Image = GlobalModule.ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                ImagePath = ofd.FileName
                If Not oldScaled Is Nothing Then oldScaled.Dispose()
                If Not oldActual Is Nothing Then oldActual.Dispose()
            End If
        End Using


    End Sub

    ''' <summary>
    ''' The preview form returns the path of the captured image, which is then loaded like a browsed
    ''' file. Any exception, including from loading, is reported in a message box.
    ''' </summary>
    Private Sub CaptureButton_Click(sender As Object, e As EventArgs) Handles CaptureButton.Click
        Try
            Using myform As PreviewForm = New PreviewForm
                If myform.ShowDialog = DialogResult.OK Then
                    ImagePath = myform.Path
                    PictureBox1.Image = Nothing
                    ActualImage = System.Drawing.Image.FromFile(ImagePath)
                    PictureBox1.Image = GlobalModule.ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                End If
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Only the bank-name column's button opens the bank browser. A chosen bank is added as a new
    ''' row holding just its number and name, and the account fields are left for the user to type.
    ''' </summary>
    Private Sub VDataGridView1_TextBoxButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = BankNameColumn.Index Then
            Dim myfrm As BrowseForm = New BrowseForm
            myfrm.BrowseType = BrowseForm.BrowseTypes.Bank
            If myfrm.ShowDialog = DialogResult.OK Then
                If Not myfrm.SelectedObject Is Nothing Then
                    Dim BankObj As Bank = myfrm.SelectedObject
                    Dim rowindex As Integer = VDataGridView1.Rows.Add()
                    Dim myrow As DataGridViewRow = VDataGridView1.Rows(rowindex)
                    myrow.Cells(Me.BankNoColumn.Index).Value = BankObj.BankNo
                    myrow.Cells(Me.BankNameColumn.Index).Value = BankObj.BankName
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Redraws the grid of every open SupplierForm, not just this one.
    ''' </summary>
    Private Sub RefreshAllTab()
        Dim query = From frm As SupplierForm In My.Application.OpenForms.OfType(Of SupplierForm)()
        If query.Count > 0 Then
            For Each frm As SupplierForm In query.ToList
                frm.RedrawDatagridview()
            Next
        End If

    End Sub
    ''' <summary>
    ''' Checks and saves the supplier with its bank accounts, extra column values and picture. A new
    ''' supplier takes a fresh number; an edited one is deleted and saved again in one posting. IsNext
    ''' offers a new entry afterwards.
    ''' </summary>
    Public Sub Save(ByVal IsNext As Boolean)
        ' Committing the current cell edit first ensures a value still being typed is included in
        ' the bank rows read below.
        VDataGridView1.EndEdit()
        ' Nothing is saved in View or None state.
        If _State = StatusForm.View Or _State = StatusForm.None Then Exit Sub
        If SupplierIDMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowSupplierIDWarning()
            SupplierIDMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If SupplierNameMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowSupplierNameWarning()
            SupplierNameMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If SupplierTypeIDMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowSupplierTypeWarning()
            SupplierTypeIDMultiColumnComboBox.Focus()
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

        Dim obj As New Supplier
        ' In Add, a taken ID can be swapped for a newly generated one or the save cancelled.
        ' SupplierNo is always generated fresh, independent of the ID.
        If _State = StatusForm.Add Then
            If SQL.CheckCode(DbTable.Supplier, DbColumns.SupplierID, SupplierIDMultiTypeTextBox.Text) Then
                If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    SupplierIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Supplier, DbColumns.SupplierID, PrimaryColumns.StrNoSupplier)
                Else
                    SupplierIDMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            obj.SupplierNo = SQL.GenerateNo(DbTable.Supplier, DbColumns.SupplierNo, PrimaryColumns.StrNoSupplier, 10)
            obj.CreatedBy = SQL.LoginUser.UserName
            obj.CreatedOn = Now
        Else
            ' In Edit, the current row is re-read. If it was deleted meanwhile, the user may
            ' re-save it as a new record under the same SupplierNo, which switches the state to
            ' Add.
            Dim cur As Supplier = SQL.SelectObject(Of Supplier)(DbColumns.SupplierNo, _EditedObject.SupplierNo, "")
            If cur Is Nothing Then
                If MessageBox.ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                obj.SupplierNo = _EditedObject.SupplierNo
                obj.CreatedBy = SQL.LoginUser.UserName
                obj.CreatedOn = Now
            Else
                ' A clone of the database row becomes _EditedObject for the delete step. obj
                ' starts from that row, so fields the form never sets keep their stored values.
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(cur), Supplier)
                obj = cur
            End If
            ' The uniqueness check runs only when the ID actually changed, ignoring case; renaming
            ' "s01" to "S01" skips it.
            If _EditedObject.SupplierID.ToUpper <> SupplierIDMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.Supplier, DbColumns.SupplierID, SupplierIDMultiTypeTextBox.Text) Then
                MessageBox.ShowIDHasBeenUsed()
                SupplierIDMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        obj.SupplierID = SupplierIDMultiTypeTextBox.Text
        obj.SupplierName = SupplierNameMultiTypeTextBox.Text
        obj.SupplierTypeNo = CInt(SupplierTypeIDMultiColumnComboBox.SelectedValue)
        obj.CompanyName = CompanyNameMultiTypeTextBox.Text
        obj.Address = AddressMultiTypeTextBox.Text
        obj.IsSuspended = IsSuspendCheckBox.Checked
        ' Only the date part is kept; an unchecked picker stores Nothing.
        obj.BirthDate = If(BirthDateTimePicker.Checked, BirthDateTimePicker.Value.Date, CType(Nothing, Date?))
        obj.DPAccountNo = If(DPAccountNoMultiColumnComboBox.SelectedValue Is Nothing, Nothing, DPAccountNoMultiColumnComboBox.SelectedValue.ToString)
        obj.PurchaseAccountNo = If(PurchaseAccountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, PurchaseAccountMultiColumnComboBox.SelectedValue.ToString)
        obj.PurchaseReturnAccountNo = If(PurchaseReturnAccountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, PurchaseReturnAccountMultiColumnComboBox.SelectedValue.ToString)
        obj.ForeignExchangeAccountNo = If(ForeignExchangeAccountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, ForeignExchangeAccountMultiColumnComboBox.SelectedValue.ToString)
        obj.PurchaseDiscountAccountNo = If(PurchaseDiscountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, PurchaseDiscountMultiColumnComboBox.SelectedValue.ToString)
        obj.Phone = PhoneMultiTypeTextBox.Text
        obj.HP = HPMultiTypeTextBox.Text
        obj.HP2 = HP2MultiTypeTextBox.Text
        obj.HP3 = HP3MultiTypeTextBox.Text
        obj.Fax = FaxMultiTypeTextBox.Text
        obj.TKP = TKPMultiTypeTextBox.Text
        ' The term number is converted to Byte, so it must fit in 0 to 255.
        obj.TermNo = CByte(TermsNoMultiColumnComboBox.SelectedValue)
        obj.CurrencyNo = CInt(CurrencyMultiColumnComboBox.SelectedValue)
        ' Non-numeric text falls back to zero (e.g. "abc" gives 0); numeric text is parsed with
        ' CDec.
        obj.LimitBalance = If(IsNumeric(LimitBalanceMultiTypeTextBox.Text), CDec(LimitBalanceMultiTypeTextBox.Text), 0D)
        ' The empty value selected for "no tax" is not numeric, so it ends up as Nothing here.
        If TaxMultiColumnComboBox.SelectedValue IsNot Nothing AndAlso IsNumeric(TaxMultiColumnComboBox.SelectedValue) Then
            obj.TaxNo = CInt(TaxMultiColumnComboBox.SelectedValue)
        Else
            obj.TaxNo = Nothing
        End If
        obj.OverdueDays = If(IsNumeric(OverdueDaysMultiTypeTextBox.Text), CInt(OverdueDaysMultiTypeTextBox.Text), 0)
        obj.Description = DescriptionMultiTypeTextBox.Text
        obj.UpdateBy = SQL.LoginUser.UserName
        obj.UpdateOn = Now

        ' The picture is kept in the image folder under its own file name; no picture clears it.
        If ActualImage Is Nothing Then
            obj.FileName = Nothing
        ElseIf ImagePath <> "" AndAlso System.IO.File.Exists(ImagePath) Then
            Dim fi As New System.IO.FileInfo(ImagePath)
            Dim target As String = BISFramework.MySettings.ImageFolder & "\" & fi.Name
            If fi.FullName <> target AndAlso Not System.IO.File.Exists(target) Then System.IO.File.Copy(fi.FullName, target)
            obj.FileName = fi.Name
        End If

        ' The placeholder new row and rows without a bank number are skipped. Empty text cells
        ' become "" instead of Nothing.
        Dim banks As New List(Of SupplierBank)
        For Each row As DataGridViewRow In VDataGridView1.Rows
            If row.IsNewRow OrElse row.Cells(BankNoColumn.Index).Value Is Nothing Then Continue For
            banks.Add(New SupplierBank With {.SupplierNo = obj.SupplierNo,
                                              .BankNo = CInt(row.Cells(BankNoColumn.Index).Value),
                                              .BankAccountNo = If(CStr(row.Cells(BankAccountNoColumn.Index).Value), ""),
                                              .BankBranch = If(CStr(row.Cells(BankBranchNameColumn.Index).Value), ""),
                                              .BankAccountName = If(CStr(row.Cells(BankAccountNameColumn.Index).Value), "")})
        Next

        ' Values of the extra columns panel are collected and keyed by the supplier number.
        Dim values As List(Of ColumnReferencesValue) = BISGlobalFunction.GetColumnReferencesValues(KolomLainPanel, _TabSource, obj.SupplierNo)

        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' Add inserts directly. Edit deletes the stored row and saves the new one, and the save
        ' only runs if the delete succeeded because AndAlso short-circuits. oldxml is handed to
        ' both calls. On failure the form stays open with its data.
        If _State = StatusForm.Add Then
            result = SQL.SaveSupplier(obj, banks, values, oldxml, True)
        Else
            result = SQL.DeleteSupplier(_EditedObject, oldxml, False) AndAlso SQL.SaveSupplier(obj, banks, values, oldxml, False)
        End If
        If Not result Then
            MessageBox.ShowSaveFailed()
            Exit Sub
        End If
        ' After a successful save, the saved object becomes the edited one. Save-and-continue
        ' resets to an empty Add entry and sets _HasSaved, so closing later still refreshes
        ' supplier lists; otherwise the form closes with OK.
        _EditedObject = obj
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
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
