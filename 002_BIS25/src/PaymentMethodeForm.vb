' A Windows Forms dialog that adds, edits or shows one payment method record, together with the
' discount categories it applies to. The caller sets Status, and for Edit also EditedObject, or
' for View EditedUserLog, before the form loads. Load binds the account combo boxes and the
' category grid, then fills the fields for that mode. Save and Save & Next validate the inputs and
' build a PaymentMethod from them. In Edit mode the stored record is deleted and then saved again.
' Closing with OK refreshes the shared payment method list.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class PaymentMethodeForm
    ''' <summary>
    ''' Raised only by the Status setter, and only when the mode really changes. It fires before
    ''' _state is updated, so handlers must read the new mode from e and not from Status.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' The mode starts as None, and Save does nothing in None or View. Code that writes _state
    ''' directly, rather than through Status, skips the title update done by the StatusFormChanged
    ''' handler.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Read only in View mode. Its OldObject is deserialized and shown through LoadLogData.
    ''' </summary>
    Property EditedUserLog As UserLog
    Private _EditedObject As PaymentMethod
    Property EditedObject() As PaymentMethod
        Get
            Return _EditedObject
        End Get
        Set(ByVal Value As PaymentMethod)
            _EditedObject = Value
        End Set
    End Property
    Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal Value As StatusForm)
            ' The event fires before the assignment, so a handler that reads Status still sees the
            ' old mode.
            If (Value <> _state) Then
                RaiseEvent StatusFormChanged(Me, Value)
            End If
            _state = Value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Cancel makes FormClosing skip the global refresh of payment methods.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' Transparancy is a percentage, for example 80 gives an Opacity of 0.8.
        Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub PaymentMethodeForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself once closed, so an instance can't be shown a second time.
        Me.Dispose()
    End Sub

    Private Sub PaymentMethodeForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a successful Save sets DialogResult OK, so a cancelled dialog never triggers the
        ' refresh.
        If (Me.DialogResult = Windows.Forms.DialogResult.OK) Then
            BISGlobalFunction.RefreshPaymentMethode()
        End If
    End Sub
    ''' <summary>
    ''' Rebinds the category grid for the current mode. Add loads the plain category list, and Edit
    ''' loads the list for this method number with its IsChecked state. View and None leave the grid
    ''' empty.
    ''' </summary>
    Private Sub RefreshCategory()
        If (VDataGridView1.Rows.Count > 0) Then
            ' A bound DataGridView throws if Rows.Clear is called while DataSource is set, so the
            ' grid is unbound first.
            VDataGridView1.DataSource = Nothing
            VDataGridView1.Rows.Clear()
        End If

        If (_state = StatusForm.Add) Then
            VDataGridView1.DataSource = GlobalModule.SQL.CreatePaymentMethodDiscountCatgeory()

        ElseIf (_state = StatusForm.Edit) Then
            ' Needs _EditedObject to be set already, so EditedObject must be assigned before the
            ' form loads in Edit mode.
            VDataGridView1.DataSource = GlobalModule.SQL.CreatePaymentMethodDiscountCategoryUpdate(_EditedObject.PaymentMethodNo)
        End If
    End Sub
    Private Sub PaymentMethodeForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsInitializing Then
            ' Loading and ready status calls are paired around the whole load and are skipped
            ' while IsInitializing is true.
            GlobalModule.SetStatusLoading()
        End If
        GlobalModule.SetFormIcon(Me)
        SetbuttonBackColor()
        ' All four account pickers are bound to the same KasBank account type.
        Binding.BindAccountToComboBox(AccountBankMultiColumnComboBox, EnumAccountType.KasBank)
        Binding.BindAccountToComboBox(FeeAccountMultiColumnComboBox, EnumAccountType.KasBank)
        Binding.BindAccountToComboBox(DiscountAccountMultiColumnComboBox, EnumAccountType.KasBank)
        Binding.BindAccountToComboBox(IncomeAccountMultiColumnComboBox, EnumAccountType.KasBank)
        ' The discount controls start visible only when the box is checked. Setting Checked later
        ' in Edit mode raises CheckedChanged, which recomputes their visibility.
        Label6.Visible = HasdiscountCheckBox.Checked
        Label7.Visible = HasdiscountCheckBox.Checked
        Label5.Visible = HasdiscountCheckBox.Checked
        PercentageMultiTypeTextBox.Visible = HasdiscountCheckBox.Checked
        ValueMultiTypeTextBox.Visible = HasdiscountCheckBox.Checked
        DiscountAccountMultiColumnComboBox.Visible = HasdiscountCheckBox.Checked
        MinimumMultiTypeTextBox.Visible = HasdiscountCheckBox.Checked
        MaximumMultiTypeTextBox.Visible = HasdiscountCheckBox.Checked
        ' The column mappings must be set before RefreshCategory binds the list, because automatic
        ' column generation is turned off.
        VDataGridView1.AutoGenerateColumns = False
        PilihKategoriLaporanDataGridViewCheckBoxColumn.DataPropertyName = BISFramework.DbColumns.IsChecked
        NamaKategoriLaporanDataGridViewTextBoxColumn.DataPropertyName = BISFramework.DbColumns.CategoryName

        RefreshCategory()

        If (_state = StatusForm.Edit) Then
            ' Both buttons follow the user's update permission for this menu item.
            SaveButton.Enabled = GlobalModule.SQL.CanUpdate(ModuleItemTypes.PaymentMethode, Query.ObjectTypes.Menu)
            NextButton.Enabled = SaveButton.Enabled
            MethodeNameMultiTypeTextBox.Text = _EditedObject.PaymentMethodName
            ' Fee and ActualFee are shown with the currency format, while the discount and
            ' purchase limit fields are assigned as they are.
            FeeTextBox.Text = _EditedObject.Fee.ToString(MySettings.CurrencyFormat)
            ' A combo box is set only when the record has an account number. Otherwise it keeps no
            ' selection.
            If (_EditedObject.BankAccountNo IsNot Nothing) Then
                AccountBankMultiColumnComboBox.SelectedValue = _EditedObject.BankAccountNo
            End If
            If (_EditedObject.FeeAccountNo IsNot Nothing) Then
                FeeAccountMultiColumnComboBox.SelectedValue = _EditedObject.FeeAccountNo
            End If

            HasdiscountCheckBox.Checked = _EditedObject.HasDiscount


            PercentageMultiTypeTextBox.Text = _EditedObject.DiscountPercentage
            ValueMultiTypeTextBox.Text = _EditedObject.DiscountValue
            If (_EditedObject.DiscountAccountNo IsNot Nothing) Then
                DiscountAccountMultiColumnComboBox.SelectedValue = _EditedObject.DiscountAccountNo
            End If
            ActualFeeMultiTypeTextBox.Text = _EditedObject.ActualFee.ToString(MySettings.CurrencyFormat)
            MinimumMultiTypeTextBox.Text = _EditedObject.MinimumPurchase
            MaximumMultiTypeTextBox.Text = _EditedObject.MaximumPurchase
            If (_EditedObject.IncomeAccountNo IsNot Nothing) Then
                IncomeAccountMultiColumnComboBox.SelectedValue = _EditedObject.IncomeAccountNo
            End If

        ElseIf (_state = StatusForm.Add) Then
        ElseIf (_state = StatusForm.View) Then
            If EditedUserLog IsNot Nothing Then
                If EditedUserLog.OldObject IsNot Nothing Then
                    ' The log stores the old object as XML. It is deserialized to a list, and
                    ' LoadLogData shows its first PaymentMethod.
                    Dim obj As List(Of Object) = GlobalModule.SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, GlobalModule.ListType)
                    LoadLogData(obj)
                End If

                ' Clearing the edited object means nothing in View mode refers to a live record,
                ' and saving is disabled in any case.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If Not IsInitializing Then
            GlobalModule.SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Resets the input fields for a new entry after Save &amp; Next. The category grid checks are
    ''' left as they are.
    ''' </summary>
    Private Sub ClearField()
        MethodeNameMultiTypeTextBox.Clear()
        IsSuspendCheckBox.Checked = False
        AccountBankMultiColumnComboBox.SelectedIndex = -1
        ActualFeeMultiTypeTextBox.Clear()
        FeeTextBox.Clear()
        IncomeAccountMultiColumnComboBox.SelectedIndex = -1
        FeeAccountMultiColumnComboBox.SelectedIndex = -1
        HasdiscountCheckBox.Checked = False
        PercentageMultiTypeTextBox.Clear()
        ValueMultiTypeTextBox.Clear()
        DiscountAccountMultiColumnComboBox.SelectedIndex = -1
        MinimumMultiTypeTextBox.Clear()
        MaximumMultiTypeTextBox.Clear()

    End Sub

    ''' <summary>
    ''' Fills the fields from the first PaymentMethod in the deserialized list. A null or empty
    ''' list, or one with no PaymentMethod, leaves the form unchanged. Unlike Edit mode, Fee and
    ''' ActualFee are shown without the currency format.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim obj As PaymentMethod = Allobj.OfType(Of PaymentMethod)().FirstOrDefault

            If obj Is Nothing Then
                Exit Sub
            End If
            MethodeNameMultiTypeTextBox.Text = obj.PaymentMethodName

            FeeTextBox.Text = obj.Fee
            If obj.BankAccountNo IsNot Nothing Then
                AccountBankMultiColumnComboBox.SelectedValue = obj.BankAccountNo
            End If
            If obj.FeeAccountNo IsNot Nothing Then
                FeeAccountMultiColumnComboBox.SelectedValue = obj.FeeAccountNo
            End If

            HasdiscountCheckBox.Checked = obj.HasDiscount

            PercentageMultiTypeTextBox.Text = obj.DiscountPercentage
            ValueMultiTypeTextBox.Text = obj.DiscountValue
            If obj.DiscountAccountNo IsNot Nothing Then
                DiscountAccountMultiColumnComboBox.SelectedValue = obj.DiscountAccountNo
            End If
            ActualFeeMultiTypeTextBox.Text = obj.ActualFee
            MinimumMultiTypeTextBox.Text = obj.MinimumPurchase
            MaximumMultiTypeTextBox.Text = obj.MaximumPurchase
            If obj.IncomeAccountNo IsNot Nothing Then
                IncomeAccountMultiColumnComboBox.SelectedValue = obj.IncomeAccountNo
            End If
        End If
    End Sub

    ''' <summary>
    ''' IsNext decides whether a successful save offers to continue with a new entry or closes the
    ''' form. The checks run in order, and the first failure shows its warning, focuses the control
    ''' and returns without saving.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)
        If Not (Status = StatusForm.None Or Status = StatusForm.View) Then
            If MethodeNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowMethodeNameWarning()
                MethodeNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If AccountBankMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowBankAccountNoWarning()
                AccountBankMultiColumnComboBox.Focus()
                Exit Sub
            End If
            ' A fee account is required only when a nonzero fee is entered. For example, a blank
            ' fee or "0" passes without one.
            If Not FeeTextBox.Text.Trim = "" AndAlso FeeTextBox.TextToDecimal <> 0 Then
                If FeeAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                    MessageBox.ShowFeeAccountNoWarning()
                    FeeAccountMultiColumnComboBox.Focus()
                    Exit Sub
                End If

            End If
            ' The same rule applies to the actual fee and the income account.
            If Not ActualFeeMultiTypeTextBox.Text.Trim = "" AndAlso ActualFeeMultiTypeTextBox.TextToDecimal <> 0 Then
                If IncomeAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                    MessageBox.ShowIncomeAccountNoWarning()
                    IncomeAccountMultiColumnComboBox.Focus()
                    Exit Sub
                End If

            End If
            If HasdiscountCheckBox.Checked Then
                ' Either a percentage or a value is enough. The check fails only when both are
                ' blank.
                If PercentageMultiTypeTextBox.Text.Trim = "" And ValueMultiTypeTextBox.Text.Trim = "" Then
                    MessageBox.ShowDiscountWarning()
                    PercentageMultiTypeTextBox.Focus()
                    Exit Sub
                End If
                If MinimumMultiTypeTextBox.Text.Trim = "" Then
                    MessageBox.ShowMinimumPurchaseWarning()
                    MinimumMultiTypeTextBox.Focus()
                    Exit Sub
                End If
                If MaximumMultiTypeTextBox.Text.Trim = "" Then
                    MessageBox.ShowMaximumPurchaseWarning()
                    MaximumMultiTypeTextBox.Focus()
                    Exit Sub
                End If
                ' A discount account is required when either the percentage or the value is
                ' nonzero. Both blocks show the same warning.
                If Not PercentageMultiTypeTextBox.TextToDecimal = 0 Then

                    If DiscountAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                        MessageBox.ShowDiscountAccountNoWarning()
                        DiscountAccountMultiColumnComboBox.Focus()
                        Exit Sub
                    End If
                End If
                If Not ValueMultiTypeTextBox.TextToDecimal = 0 Then

                    If DiscountAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                        MessageBox.ShowDiscountAccountNoWarning()
                        DiscountAccountMultiColumnComboBox.Focus()
                        Exit Sub
                    End If
                End If
            End If

            Dim NewObj As New PaymentMethod, ContinueSave As Boolean
            If _state = StatusForm.Add Then
                ' A new record gets a freshly generated number from the PaymentMethods table.
                NewObj.PaymentMethodNo = SQL.GenerateNo(DbTable.PaymentMethods, DbColumns.PaymentMethodNo)
            Else
                NewObj.PaymentMethodNo = _EditedObject.PaymentMethodNo
                ' Edit re-reads the stored record so that fields not on this form keep their saved
                ' values.
                Dim s As PaymentMethod = SQL.SelectObject(Of PaymentMethod)(DbColumns.PaymentMethodNo, _EditedObject.PaymentMethodNo, "")
                If s Is Nothing Then
                    ' If the record has been removed meanwhile, the user may save it again as new.
                    ' Status switches to Add, which changes the title and sends the later save
                    ' down the insert path, while NewObj keeps the old number.
                    If MessageBox.ShowReSave = vbYes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else

                    _EditedObject = s
                    ' NewObj becomes the stored object itself. Properties not assigned below, such
                    ' as DiscountAccountNo when there is no discount, keep their stored values.
                    NewObj = s
                End If
            End If
            NewObj.PaymentMethodName = MethodeNameMultiTypeTextBox.Text
            ' A blank fee is stored as 0. Fee is read with TextToDecimal, while ActualFee and the
            ' discount fields use CDec, which throws if the text is not numeric.
            If Not FeeTextBox.Text.Trim = "" Then
                NewObj.Fee = FeeTextBox.TextToDecimal
            Else
                NewObj.Fee = 0
            End If

            If Not ActualFeeMultiTypeTextBox.Text = "" Then
                NewObj.ActualFee = CDec(ActualFeeMultiTypeTextBox.Text)
            Else
                NewObj.ActualFee = 0
            End If

            NewObj.HasDiscount = HasdiscountCheckBox.Checked

            ' With the discount unchecked, the value, percentage and purchase limits are stored as
            ' 0 or empty whatever text remains in the hidden boxes.
            If Not ValueMultiTypeTextBox.Text.Trim = "" Then
                If NewObj.HasDiscount Then
                    NewObj.DiscountValue = CDec(ValueMultiTypeTextBox.Text)
                Else
                    NewObj.DiscountValue = 0
                End If
            Else
                NewObj.DiscountValue = 0
            End If

            If Not PercentageMultiTypeTextBox.Text.Trim = "" Then
                If NewObj.HasDiscount Then
                    ' The percentage is stored as text, and an empty string means no percentage.
                    NewObj.DiscountPercentage = PercentageMultiTypeTextBox.Text
                Else
                    NewObj.DiscountPercentage = ""
                End If
            Else
                NewObj.DiscountPercentage = ""
            End If

            If MinimumMultiTypeTextBox.Text.Trim = "" Then
                NewObj.MinimumPurchase = 0
            Else
                If NewObj.HasDiscount Then
                    NewObj.MinimumPurchase = CDec(MinimumMultiTypeTextBox.Text)
                Else
                    NewObj.MinimumPurchase = 0
                End If
            End If


            If MaximumMultiTypeTextBox.Text.Trim = "" Then
                NewObj.MaximumPurchase = 0
            Else
                If NewObj.HasDiscount Then
                    NewObj.MaximumPurchase = CDec(MaximumMultiTypeTextBox.Text)
                Else
                    NewObj.MaximumPurchase = 0
                End If
            End If

            ' DiscountAccountNo is assigned only when the discount is on. Otherwise the value from
            ' the re-read record, or the new object's default, stays.
            If NewObj.HasDiscount Then
                If Not DiscountAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                    NewObj.DiscountAccountNo = CStr(DiscountAccountMultiColumnComboBox.SelectedValue)
                Else
                    NewObj.DiscountAccountNo = Nothing
                End If
            End If
            If IsSuspendCheckBox.Checked Then
                NewObj.IsSuspend = True
            Else
                NewObj.IsSuspend = False
            End If

            ' IsDiscount follows the checkbox, except that Poin and Voucher below are always saved
            ' with IsDiscount True.
            NewObj.IsDiscount = HasdiscountCheckBox.Checked

            If _state = StatusForm.Edit Then
                ' In Edit mode the Cash, Poin and Voucher methods are marked as system records.
                ' Every record saved in Add mode, including one re-saved after removal, gets
                ' IsSystem False.
                If _EditedObject.PaymentMethodNo = EnumPaymentMethod.Cash Then
                    NewObj.IsSystem = True
                End If
                If _EditedObject.PaymentMethodNo = EnumPaymentMethod.Poin Or _EditedObject.PaymentMethodNo = EnumPaymentMethod.Voucher Then
                    NewObj.IsSystem = True
                    NewObj.IsDiscount = True
                End If
            Else
                NewObj.IsSystem = False
            End If

            If Not AccountBankMultiColumnComboBox.SelectedValue Is Nothing Then
                NewObj.BankAccountNo = CStr(AccountBankMultiColumnComboBox.SelectedValue)
            Else
                NewObj.BankAccountNo = Nothing

            End If

            If Not FeeAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                NewObj.FeeAccountNo = CStr(FeeAccountMultiColumnComboBox.SelectedValue)
            Else
                NewObj.FeeAccountNo = Nothing

            End If
            If Not IncomeAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                NewObj.IncomeAccountNo = CStr(IncomeAccountMultiColumnComboBox.SelectedValue)
            Else
                NewObj.IncomeAccountNo = Nothing

            End If


            ' The grid's DataSource must be this list type. Only rows with IsChecked set are saved
            ' as discount categories. Without a discount Listdetail stays Nothing.
            Dim ListSource As List(Of PaymentMethodDiscountCategoryInherit) = VDataGridView1.DataSource
            Dim Listdetail As List(Of PaymentMethodDiscountCategoryInherit) = Nothing
            If NewObj.HasDiscount Then
                Listdetail = (From p As PaymentMethodDiscountCategoryInherit In ListSource Where p.IsChecked Select p).ToList
            End If
            ContinueSave = False
            Dim PaymentMethodeList As New List(Of PaymentMethod)
            If _state = StatusForm.Add Then
                ' The True flag marks this as a new insert.
                ContinueSave = SQL.SavePaymentMethode(NewObj, Listdetail, Nothing, True)
            Else
                Dim spName As XElement = Nothing
                PaymentMethodeList.Add(NewObj)
                ' An edit removes the existing record and saves it again. spName is passed from
                ' the delete call on to the save call.
                SQL.DeletePaymentMethodeWithSP(PaymentMethodeList, spName, False)
                ContinueSave = SQL.SavePaymentMethode(NewObj, Listdetail, spName, False)
            End If

            If ContinueSave Then
                If IsNext Then
                    ' Answering yes keeps the dialog open in Add mode with empty fields. Answering
                    ' no closes it with OK, which triggers the refresh.
                    If MessageBox.ShowSaveAndContinue = vbYes Then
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
                ' On failure the form stays open, so the user can correct the inputs and try
                ' again.
                MessageBox.ShowSaveFailed()
            End If
        End If

    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    ''' <summary>
    ''' The title follows the new mode. Edit and None share the same title text.
    ''' </summary>
    Private Sub PaymentMethodeForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Methode Pembayaran [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Methode Pembayaran [View]"
        Else
            Me.Text = "Methode Pembayaran [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' The discount controls are shown only while a discount is checked, and this handler also
    ''' toggles Label8 and Label9.
    ''' </summary>
    Private Sub HasdiscountCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HasdiscountCheckBox.CheckedChanged
        Label6.Visible = HasdiscountCheckBox.Checked
        Label7.Visible = HasdiscountCheckBox.Checked
        Label5.Visible = HasdiscountCheckBox.Checked
        PercentageMultiTypeTextBox.Visible = HasdiscountCheckBox.Checked
        ValueMultiTypeTextBox.Visible = HasdiscountCheckBox.Checked
        DiscountAccountMultiColumnComboBox.Visible = HasdiscountCheckBox.Checked
        MinimumMultiTypeTextBox.Visible = HasdiscountCheckBox.Checked
        MaximumMultiTypeTextBox.Visible = HasdiscountCheckBox.Checked
        Label8.Visible = HasdiscountCheckBox.Checked
        Label9.Visible = HasdiscountCheckBox.Checked

    End Sub

    Private Sub CheckBox13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox13.CheckedChanged
        ' Sets every category row's check cell to match CheckBox13. The commit then pushes the
        ' change into the bound items, where Save reads IsChecked.
        For I As Integer = 0 To VDataGridView1.Rows.Count - 1
            VDataGridView1.Rows(I).Cells(PilihKategoriLaporanDataGridViewCheckBoxColumn.Index).Value = CheckBox13.Checked
        Next
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Clicking a check box cell only changes the edit value. Committing right away writes
    ''' IsChecked to the bound item, so Save sees it even if the cell is still being edited.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = PilihKategoriLaporanDataGridViewCheckBoxColumn.Index Then
            If VDataGridView1.CurrentRow Is Nothing Then

            Else
                VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Else
        End If
    End Sub
End Class
