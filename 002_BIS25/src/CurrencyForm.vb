' Edits one currency record and the ledger accounts linked to it, in one of three modes: add,
' edit, or read-only view of a logged old copy. The caller sets EditedObject or EditedUserLog and
' Status before the form loads, because Load reads the private state to decide how to fill the
' fields. Save builds a Currency from the text boxes and account combo boxes, writes it through
' SQL, and then either closes with OK or resets the form for another new entry. The _HasSaved flag
' links that save-and-continue path to FormClosing, so currencies are refreshed even when the form
' is later cancelled.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.Query

Public Class CurrencyForm

    ''' <summary>
    ''' None is the initial mode; while the form is in it, Save does nothing and Load fills no
    ''' fields.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Log entry whose OldObject holds a serialized earlier copy of a currency; it is used only in
    ''' View mode.
    ''' </summary>
    Public Property EditedUserLog As UserLog

    ''' <summary>
    ''' Record being edited; Load and Save read its backing field directly in Edit mode, so it must
    ''' be set before Edit is used.
    ''' </summary>
    Public Property EditedObject As Currency


    ''' <summary>
    ''' Raised by the Status setter with the new mode, before the private state is updated.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Applies the shared theme colour to the three buttons and sets the window opacity from a
    ''' percentage setting, for example 85 gives an opacity of 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' The current mode is stored here; the Status property is the only member that raises the
    ''' change event when it is set.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only after a successful save-and-continue; it is never reset, so a later Cancel still
    ''' triggers a refresh.
    ''' </summary>
    Private _HasSaved As Boolean = False

    ''' <summary>
    ''' Currencies are refreshed after a successful save, and on Cancel only when currencies were
    ''' saved earlier with save-and-continue.
    ''' </summary>
    Private Sub CurrencyForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = DialogResult.OK OrElse _HasSaved Then
            RefreshCurrency()
        End If
    End Sub

    Private Sub CurrencyForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The loading and ready status calls are both skipped while the form is initializing, so
        ' they always come in pairs.
        If Me.IsInitializing = False Then SetStatusLoading()
        Me.SetbuttonBackColor()
        GlobalModule.SetFormIcon(Me)

        ' Every combo box is bound before any of the mode branches below assign SelectedValue,
        ' because a selection needs the bound list to exist first.
        BindAccountToComboBox(DPAccountNoMultiColumnComboBox, EnumAccountType.All)

        BindAccountToComboBox(SalesReturnAccountMultiColumnComboBox, EnumAccountType.All)
        BindAccountToComboBox(ForeignExchangeAccountMultiColumnComboBox, EnumAccountType.All)

        BindAccountToComboBox(SalesDiscountMultiColumnComboBox, EnumAccountType.All)
        BindAccountToComboBox(PaymentMultiColumnComboBox, EnumAccountType.All)

        ' Only the receivables combo box is given a narrower account filter; all the others list
        ' every account type.
        BindAccountToComboBox(ARAccountMultiColumnComboBox, EnumAccountType.AkunPiutang)

        BindAccountToComboBox(FineAccountMultiColumnComboBox, EnumAccountType.All)
        BindAccountToComboBox(FineDiscountAccountMultiColumnComboBox, EnumAccountType.All)

        BindAccountToComboBox(PurchaseAccountMultiColumnComboBox, EnumAccountType.All)
        BindAccountToComboBox(PurchaseReturnAccountMultiColumnComboBox, EnumAccountType.All)
        BindAccountToComboBox(PurchaseDiscountAccountMultiColumnComboBox, EnumAccountType.All)

        BindAccountToComboBox(PurchaseDPMultiColumnComboBox, EnumAccountType.All)

        ' Edit mode copies the stored record into the controls; it does not touch EditedUserLog.
        If _State = StatusForm.Edit Then
            ' Both save buttons depend on the update permission for this master item, so a user
            ' without it can open the record but not save it.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.MataUang, ObjectTypes.Master)
            NextButton.Enabled = SaveButton.Enabled
            CurrencyNameMultiTypeTextBox.Text = _EditedObject.CurrencyName
            SymbolMultiTypeTextBox.Text = _EditedObject.CurrencySymbol
            ' A Nothing account number is skipped, so that combo box keeps whatever it showed
            ' after binding instead of being cleared.
            If _EditedObject.SalesDPAccountNo IsNot Nothing Then DPAccountNoMultiColumnComboBox.SelectedValue = _EditedObject.SalesDPAccountNo
            If _EditedObject.SalesReturnAccountNo IsNot Nothing Then SalesReturnAccountMultiColumnComboBox.SelectedValue = _EditedObject.SalesReturnAccountNo
            If _EditedObject.ForeignExchangeAccountNo IsNot Nothing Then ForeignExchangeAccountMultiColumnComboBox.SelectedValue = _EditedObject.ForeignExchangeAccountNo
            If _EditedObject.SalesDiscountAccountNo IsNot Nothing Then SalesDiscountMultiColumnComboBox.SelectedValue = _EditedObject.SalesDiscountAccountNo
            If _EditedObject.PaymentDiscountAccountNo IsNot Nothing Then PaymentMultiColumnComboBox.SelectedValue = _EditedObject.PaymentDiscountAccountNo
            If _EditedObject.ARAccountNo IsNot Nothing Then ARAccountMultiColumnComboBox.SelectedValue = _EditedObject.ARAccountNo
            If _EditedObject.FineAccountNo IsNot Nothing Then FineAccountMultiColumnComboBox.SelectedValue = _EditedObject.FineAccountNo
            If _EditedObject.FineDiscountAccountNo IsNot Nothing Then FineDiscountAccountMultiColumnComboBox.SelectedValue = _EditedObject.FineDiscountAccountNo

            If _EditedObject.PurchaseDPAccountNo IsNot Nothing Then PurchaseDPMultiColumnComboBox.SelectedValue = _EditedObject.PurchaseDPAccountNo
            If _EditedObject.PurchaseAccountNo IsNot Nothing Then PurchaseAccountMultiColumnComboBox.SelectedValue = _EditedObject.PurchaseAccountNo
            If _EditedObject.PurchaseReturnAccountNo IsNot Nothing Then PurchaseReturnAccountMultiColumnComboBox.SelectedValue = _EditedObject.PurchaseReturnAccountNo
            If _EditedObject.PurchaseDiscountAccountNo IsNot Nothing Then PurchaseDiscountAccountMultiColumnComboBox.SelectedValue = _EditedObject.PurchaseDiscountAccountNo

        ElseIf _State = StatusForm.View Then
            ' In View mode without a log entry the fields stay empty, but the buttons are still
            ' disabled below.
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject Is Nothing = False Then
                    ' The stored XML is turned back into a list of objects, and LoadLogData picks
                    ' the currency out of it.
                    Dim Allobj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(Allobj)
                End If
                ' Clearing the edited record means a View session never carries an object into
                ' Save.
                _EditedObject = Nothing
            End If
            ' Save also returns early in View mode, so disabling the buttons here is a second
            ' layer on top of that check.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        ElseIf _State = StatusForm.Add Then
            ' For a new currency each account combo box is preselected from the matching
            ' application setting.
            SetStringSetting(DPAccountNoMultiColumnComboBox, EnumSettings.DPSalesAccount, False)
            SetStringSetting(SalesReturnAccountMultiColumnComboBox, EnumSettings.AkunReturJual, False)
            SetStringSetting(ForeignExchangeAccountMultiColumnComboBox, EnumSettings.ForeignExchangesAccount, False)

            SetStringSetting(SalesDiscountMultiColumnComboBox, EnumSettings.AkunDiscPenjualan, False)
            SetStringSetting(PaymentMultiColumnComboBox, EnumSettings.PaymentDiscountAccount, False)

            SetStringSetting(ARAccountMultiColumnComboBox, EnumSettings.ARAccount, False)

            SetStringSetting(FineAccountMultiColumnComboBox, EnumSettings.FineIncomeAccount, False)
            SetStringSetting(FineDiscountAccountMultiColumnComboBox, EnumSettings.FineDiscountAccount, False)

            SetStringSetting(PurchaseAccountMultiColumnComboBox, EnumSettings.PurchaseAccount, False)
            SetStringSetting(PurchaseReturnAccountMultiColumnComboBox, EnumSettings.PurchaseReturnAccount, False)
            SetStringSetting(PurchaseDiscountAccountMultiColumnComboBox, EnumSettings.PurchaseDiscountAccount, False)
            SetStringSetting(PurchaseDPMultiColumnComboBox, EnumSettings.DPPurchasingAccount, False)
        End If
        If Me.IsInitializing = False Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Fills the controls from the first Currency found in a deserialized log list; an empty list,
    ''' a Nothing list, or a list with no Currency leaves the form unchanged.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count <= 0 Then Return
        If Allobj IsNot Nothing Then
            Dim logObject As Currency = Allobj.OfType(Of Currency).FirstOrDefault()
            If logObject Is Nothing Then
                Exit Sub
            End If
            CurrencyNameMultiTypeTextBox.Text = logObject.CurrencyName
            SymbolMultiTypeTextBox.Text = logObject.CurrencySymbol
            If logObject.SalesDPAccountNo IsNot Nothing Then DPAccountNoMultiColumnComboBox.SelectedValue = logObject.SalesDPAccountNo
            If logObject.SalesReturnAccountNo IsNot Nothing Then SalesReturnAccountMultiColumnComboBox.SelectedValue = logObject.SalesReturnAccountNo
            If logObject.ForeignExchangeAccountNo IsNot Nothing Then ForeignExchangeAccountMultiColumnComboBox.SelectedValue = logObject.ForeignExchangeAccountNo
            If logObject.SalesDiscountAccountNo IsNot Nothing Then SalesDiscountMultiColumnComboBox.SelectedValue = logObject.SalesDiscountAccountNo
            If logObject.PaymentDiscountAccountNo IsNot Nothing Then PaymentMultiColumnComboBox.SelectedValue = logObject.PaymentDiscountAccountNo
            If logObject.ARAccountNo IsNot Nothing Then ARAccountMultiColumnComboBox.SelectedValue = logObject.ARAccountNo
            If logObject.FineAccountNo IsNot Nothing Then FineAccountMultiColumnComboBox.SelectedValue = logObject.FineAccountNo
            If logObject.FineDiscountAccountNo IsNot Nothing Then FineDiscountAccountMultiColumnComboBox.SelectedValue = logObject.FineDiscountAccountNo

            If logObject.PurchaseDPAccountNo IsNot Nothing Then PurchaseDPMultiColumnComboBox.SelectedValue = logObject.PurchaseDPAccountNo
            If logObject.PurchaseAccountNo IsNot Nothing Then PurchaseAccountMultiColumnComboBox.SelectedValue = logObject.PurchaseAccountNo
            If logObject.PurchaseReturnAccountNo IsNot Nothing Then PurchaseReturnAccountMultiColumnComboBox.SelectedValue = logObject.PurchaseReturnAccountNo
            If logObject.PurchaseDiscountAccountNo IsNot Nothing Then PurchaseDiscountAccountMultiColumnComboBox.SelectedValue = logObject.PurchaseDiscountAccountNo
        End If
    End Sub

    ''' <summary>
    ''' Sets the window title from the new mode; any value other than Add or View, None included,
    ''' shows the edit title.
    ''' </summary>
    Private Sub CurrencyForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged

        If e = StatusForm.Add Then
            Me.Text = "Mata Uang [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Mata Uang [View]"
        Else
            Me.Text = "Mata Uang [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Setting the same mode again raises no event, so the title changes only on a real transition.
    ''' </summary>
    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property


    ''' <summary>
    ''' Closing with Cancel skips the refresh in FormClosing, unless a currency was saved with
    ''' save-and-continue.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the name and symbol are cleared; the account combo boxes keep their selections, so the
    ''' next new currency starts with the same accounts.
    ''' </summary>
    Private Sub ClearField()
        Me.CurrencyNameMultiTypeTextBox.Clear()
        Me.SymbolMultiTypeTextBox.Clear()
        CurrencyNameMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Validates, builds and stores one currency; IsNext selects the save-and-continue flow. The
    ''' Save button passes False and the Next button passes True.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)
        If _State <> StatusForm.View Then
            If Not _State = StatusForm.None Then
                ' The name is checked before the symbol, so only the first empty field gets its
                ' warning and focus; input that is only spaces counts as empty.
                If Me.CurrencyNameMultiTypeTextBox.Text.Trim = "" Then
                    MessageBox.ShowCurrencyNameWarning()
                    CurrencyNameMultiTypeTextBox.Focus()
                    Exit Sub
                ElseIf Me.SymbolMultiTypeTextBox.Text.Trim = "" Then
                    MessageBox.ShowCurrencySymbolWarning()
                    SymbolMultiTypeTextBox.Focus()
                    Exit Sub
                Else
                    ' In Add mode a fresh number is generated; in Edit mode the record is reloaded
                    ' by its existing number before any fields are overwritten.
                    Dim obj As New Currency
                    If _State = StatusForm.Add Then
                        obj.CurrencyNo = SQL.GenerateNo(DbTable.Currency, DbColumns.CurrencyNo)
                    Else
                        obj.CurrencyNo = _EditedObject.CurrencyNo
                        ' Reloading makes any Currency fields this form does not show come from
                        ' the database copy rather than the possibly stale one passed in.
                        Dim objDB = SQL.SelectObject(Of Currency)(DbColumns.CurrencyNo, _EditedObject.CurrencyNo, "")
                        If objDB Is Nothing Then
                            ' When the record no longer exists, answering Yes switches to Add, but
                            ' obj keeps the old CurrencyNo. It is then saved through the add
                            ' branch below with that number instead of a newly generated one.
                            If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                                Status = StatusForm.Add
                            Else
                                Exit Sub
                            End If
                        Else
                            ' The database copy replaces both the edited record and the object to
                            ' be saved, so the delete below targets what is currently stored.
                            _EditedObject = objDB
                            obj = objDB
                        End If
                    End If

                    ' Name and symbol are stored as typed; the Trim above is used only for the
                    ' empty check.
                    obj.CurrencyName = CurrencyNameMultiTypeTextBox.Text
                    obj.CurrencySymbol = SymbolMultiTypeTextBox.Text

                    ' Each account follows the same rule: an empty selection stores Nothing,
                    ' otherwise the selected value is stored as a string.
                    If DPAccountNoMultiColumnComboBox.SelectedValue IsNot Nothing Then
                        obj.SalesDPAccountNo = DPAccountNoMultiColumnComboBox.SelectedValue.ToString
                    Else
                        obj.SalesDPAccountNo = Nothing
                    End If

                    If SalesDiscountMultiColumnComboBox.SelectedValue IsNot Nothing Then
                        obj.SalesDiscountAccountNo = SalesDiscountMultiColumnComboBox.SelectedValue.ToString
                    Else
                        obj.SalesDiscountAccountNo = Nothing
                    End If

                    If SalesReturnAccountMultiColumnComboBox.SelectedValue IsNot Nothing Then
                        obj.SalesReturnAccountNo = SalesReturnAccountMultiColumnComboBox.SelectedValue.ToString
                    Else
                        obj.SalesReturnAccountNo = Nothing
                    End If

                    If ForeignExchangeAccountMultiColumnComboBox.SelectedValue IsNot Nothing Then
                        obj.ForeignExchangeAccountNo = ForeignExchangeAccountMultiColumnComboBox.SelectedValue.ToString
                    Else
                        obj.ForeignExchangeAccountNo = Nothing
                    End If

                    If PaymentMultiColumnComboBox.SelectedValue IsNot Nothing Then
                        obj.PaymentDiscountAccountNo = PaymentMultiColumnComboBox.SelectedValue.ToString
                    Else
                        obj.PaymentDiscountAccountNo = Nothing
                    End If

                    If ARAccountMultiColumnComboBox.SelectedValue IsNot Nothing Then
                        obj.ARAccountNo = ARAccountMultiColumnComboBox.SelectedValue.ToString
                    Else
                        obj.ARAccountNo = Nothing
                    End If

                    If FineDiscountAccountMultiColumnComboBox.SelectedValue IsNot Nothing Then
                        obj.FineDiscountAccountNo = FineDiscountAccountMultiColumnComboBox.SelectedValue.ToString
                    Else
                        obj.FineDiscountAccountNo = Nothing
                    End If
                    If FineAccountMultiColumnComboBox.SelectedValue IsNot Nothing Then
                        obj.FineAccountNo = FineAccountMultiColumnComboBox.SelectedValue.ToString
                    Else
                        obj.FineAccountNo = Nothing
                    End If


                    If PurchaseDPMultiColumnComboBox.SelectedValue IsNot Nothing Then
                        obj.PurchaseDPAccountNo = PurchaseDPMultiColumnComboBox.SelectedValue.ToString
                    Else
                        obj.PurchaseDPAccountNo = Nothing
                    End If

                    If PurchaseAccountMultiColumnComboBox.SelectedValue IsNot Nothing Then
                        obj.PurchaseAccountNo = PurchaseAccountMultiColumnComboBox.SelectedValue.ToString
                    Else
                        obj.PurchaseAccountNo = Nothing
                    End If

                    If PurchaseDiscountAccountMultiColumnComboBox.SelectedValue IsNot Nothing Then
                        obj.PurchaseDiscountAccountNo = PurchaseDiscountAccountMultiColumnComboBox.SelectedValue.ToString
                    Else
                        obj.PurchaseDiscountAccountNo = Nothing
                    End If

                    If PurchaseReturnAccountMultiColumnComboBox.SelectedValue IsNot Nothing Then
                        obj.PurchaseReturnAccountNo = PurchaseReturnAccountMultiColumnComboBox.SelectedValue.ToString
                    Else
                        obj.PurchaseReturnAccountNo = Nothing
                    End If


                    Dim Success As Boolean = False
                    Dim listUserLog As New List(Of Currency)
                    ' An add saves directly with the third argument True; an edit passes False.
                    If _State = StatusForm.Add Then
                        Success = SQL.SaveCurrency(obj, Nothing, True)
                    Else
                        ' For an edit the current stored row is passed in a one-item list to the
                        ' delete call, and y, which starts as Nothing, is then handed to
                        ' SaveCurrency. Only SaveCurrency's result decides Success.
                        Dim y As XElement = Nothing
                        listUserLog.Add(_EditedObject)
                        SQL.DeleteCurrencyWithSP(listUserLog, y, False)
                        Success = SQL.SaveCurrency(obj, y, False)
                    End If

                    ' The Try covers only the prompts and closing that follow the save; exceptions
                    ' from the SQL calls above are not caught here.
                    Try
                        If Success Then
                            If IsNext Then
                                ' Yes keeps the form open in Add mode with no edited record, so
                                ' the next save generates a new number; No closes with OK just as
                                ' a plain save does.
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
                            ' On failure the form stays open with the user's input intact, so the
                            ' save can be retried.
                            MessageBox.ShowSaveFailed()
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End If
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Me.Save(False)
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    ''' <summary>
    ''' Same validation and storage as SaveButton, but the user is then asked whether to continue
    ''' entering new currencies.
    ''' </summary>
    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Me.Save(True)
    End Sub
End Class
