' A Windows Forms dialog for adding, editing or viewing a customer type: its name, discount (a
' fixed value or a formula), sales price level, tax, tax calculation type and service tax. Callers
' set Status, together with EditedObject or EditedUserLog, before the form loads. The Load handler
' then fills the controls from a fresh database read in Edit mode, or from the deserialized old
' object of a user log in View mode. Save builds a CustomerType from the controls and runs the
' four Check functions, which may ask the user about price level, discount, tax and tax
' calculation type changes. It passes those answers to SQL.SaveCustomerType, and in Edit mode it
' first deletes the stored record. Closing after an OK save, or after any save-and-continue,
' refreshes the customer type list.
Imports IxroRel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Public Class CustomerTypeForm
    ''' <summary>
    ''' Identifies the record in Edit mode. Save replaces it with the freshly read row, and View
    ''' mode or save-and-continue set it to Nothing.
    ''' </summary>
    Private _EditedObject As CustomerType
    ''' <summary>
    ''' Used only in View mode; its OldObject holds the serialized snapshot that is shown read-only.
    ''' </summary>
    Private _EditedUserLog As UserLog
    Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Property EditedObject As CustomerType
        Get
            Return _EditedObject
        End Get
        Set(value As CustomerType)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' Transparancy is treated as a percentage, so a setting of 80 gives an opacity of 0.8.
    ''' </summary>
    Sub SetbuttonBackColor()
        Me.NextButton.BackColor = My.Forms.MainForm.ThemeColor
        Me.SaveButton.BackColor = My.Forms.MainForm.ThemeColor
        Me.CloseButton.BackColor = My.Forms.MainForm.ThemeColor
        Me.FormulaEditorButton.BackColor = My.Forms.MainForm.ThemeColor
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub
#Region "Form Status"
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' In None, Load fills no fields and Save does nothing, so callers must choose a mode before
    ''' showing the form.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only by save-and-continue, so that closing with Cancel afterwards still refreshes the
    ''' list.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Public Event StatusFormChanged(sender As Object, e As StatusForm)
    ''' <summary>
    ''' The event fires before the field is stored, so handlers get the new mode in e while _State
    ''' still holds the old one. Writing _State directly skips the event and the title update.
    ''' </summary>
    Public Property Status() As StatusForm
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

    Public Sub New()
        InitializeComponent()
    End Sub
#End Region
#Region "Form Closing"
    ''' <summary>
    ''' Disposing on close means a closed instance cannot be shown again; callers need a new form
    ''' each time.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' OK is set only after a successful save, so the list is refreshed then, or when types
        ' were saved earlier with save-and-continue and the form is then closed.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshCustomerType()
        End If
    End Sub
#End Region
#Region "Form Load"

    Private Sub CustomerTypeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()

        SetFormIcon(Me)
        ' In formula mode the text box is read-only, so a formula can only be entered through the
        ' editor button.
        Me.FormulaEditorButton.Visible = Me.UseFomulaCheckBox.Checked
        Me.DiskonMultiTypeTextBox.ReadOnly = Me.UseFomulaCheckBox.Checked
        ' The tax list is read once. The second combo box gets a separate list instance through
        ' ToList.
        Dim taxList As List(Of Tax) = SQL.SelectTable(Of Tax)(Nothing)
        BindTaxToComboBox(Me.ServiceTaxMultiColumnComboBox, taxList)
        BindTaxToComboBox(Me.TaxMultiColumnComboBox, taxList.ToList)

        Dim editedobj As CustomerType
        If _State = StatusForm.Edit Then
            ' The edit permission drives both save buttons; without it the fields load but nothing
            ' can be saved.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.TipePelanggan, ObjectTypes.Form)
            NextButton.Enabled = SaveButton.Enabled
            If _EditedObject IsNot Nothing Then
                ' The record is read again by its number so the form shows the stored values
                ' rather than the caller's copy. If the row no longer exists, the fields stay
                ' empty.
                editedobj = SQL.SelectObject(Of CustomerType)(DbColumns.CustomerTypeNo, _EditedObject.CustomerTypeNo, "")
                If editedobj IsNot Nothing Then
                    LoadData(editedobj)
                End If
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' LoadLogData shows the first CustomerType found in the deserialized list.
                    Dim alllogs As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(alllogs)

                End If
                ' Clearing the edited object keeps View mode from being mistaken for an edit by
                ' the Check functions.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' The checkbox is set before the discount text because changing it fires CheckedChanged, which
    ''' clears the text box. PriceLevelNo is 1-based and the combo index is 0-based: level 3 selects
    ''' index 2, and Save adds the 1 back.
    ''' </summary>
    Private Sub LoadData(Obj As CustomerType)
        Me.CustomerTypeNameMultiTypeTextBox.Text = Obj.CustomerTypeName
        Me.UseFomulaCheckBox.Checked = Obj.UseFormula
        If Obj.UseFormula Then
            Me.DiskonMultiTypeTextBox.Text = Obj.DiscountFormula
        Else
            Me.DiskonMultiTypeTextBox.Text = Obj.DefaultSalesDiscount
        End If
        If Obj.PriceLevelNo IsNot Nothing Then
            Me.SalesPriceLevelMultiColumnComboBox.SelectedIndex = Obj.PriceLevelNo.Value - 1
        End If
        If Obj.TaxNo IsNot Nothing Then
            Me.TaxMultiColumnComboBox.SelectedValue = Obj.TaxNo.Value
        Else
            Me.TaxMultiColumnComboBox.SelectedValue = ""
        End If
        If Obj.TaxCalcTypeNo = EnumTaxCalcType.ByMaster Then
            Me.TaxCalcTypeNo1RadioButton.Checked = True
        Else
            Me.TaxCalcTypeNo2RadioButton.Checked = True
        End If
        If Obj.ServiceTaxNo IsNot Nothing Then
            Me.ServiceTaxMultiColumnComboBox.SelectedValue = Obj.ServiceTaxNo.Value
        Else
            Me.ServiceTaxMultiColumnComboBox.SelectedValue = ""
        End If
    End Sub
    ''' <summary>
    ''' Mirrors LoadData for a logged snapshot. It does nothing when the list is Nothing, empty, or
    ''' holds no CustomerType.
    ''' </summary>
    Private Sub LoadLogData(Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then

            Dim obj As CustomerType = Allobj.OfType(Of CustomerType).FirstOrDefault()
            If obj Is Nothing Then Exit Sub
            Me.CustomerTypeNameMultiTypeTextBox.Text = obj.CustomerTypeName
            Me.UseFomulaCheckBox.Checked = obj.UseFormula
            If obj.UseFormula Then
                Me.DiskonMultiTypeTextBox.Text = obj.DiscountFormula
            Else
                Me.DiskonMultiTypeTextBox.Text = obj.DefaultSalesDiscount
            End If
            If obj.PriceLevelNo IsNot Nothing Then
                Me.SalesPriceLevelMultiColumnComboBox.SelectedIndex = obj.PriceLevelNo.Value - 1
            End If
            If obj.TaxNo IsNot Nothing Then
                Me.TaxMultiColumnComboBox.SelectedValue = obj.TaxNo.Value
            Else
                Me.TaxMultiColumnComboBox.SelectedValue = ""
            End If
            If obj.TaxCalcTypeNo = EnumTaxCalcType.ByMaster Then
                Me.TaxCalcTypeNo1RadioButton.Checked = True
            Else
                Me.TaxCalcTypeNo2RadioButton.Checked = True
            End If
            If obj.ServiceTaxNo IsNot Nothing Then
                Me.ServiceTaxMultiColumnComboBox.SelectedValue = obj.ServiceTaxNo.Value
            Else
                Me.ServiceTaxMultiColumnComboBox.SelectedValue = ""
            End If

        End If
    End Sub
    Private Sub ClearField()
        Me.CustomerTypeNameMultiTypeTextBox.Clear()
        Me.CustomerTypeNameMultiTypeTextBox.Focus()
    End Sub
    ''' <summary>
    ''' Returns True only in Edit mode when the stored price level differs and the user answers Yes;
    ''' every other path falls through to the default False. If either side has no price level, the
    ''' nullable comparison yields Nothing, which the If treats as False, so no prompt is shown.
    ''' </summary>
    Private Function CheckPriceLevelChanged(NewCustomerType As CustomerType) As Boolean

        If _State = StatusForm.Edit Then
            If _EditedObject IsNot Nothing Then
                Dim editedobj As CustomerType = SQL.SelectObject(Of CustomerType)(DbColumns.CustomerTypeNo, _EditedObject.CustomerTypeNo, "")
                Dim Changed As Boolean? = editedobj.PriceLevelNo <> NewCustomerType.PriceLevelNo
                If Changed Then
                    If ShowCustomerTypePriceLevelChanged() = vbYes Then
                        Return True
                    Else

                    End If
                Else

                End If
            Else

            End If
        Else

        End If
    End Function
    ''' <summary>
    ''' Prompts when a stored fixed discount changes (ignoring case) or is replaced by a formula,
    ''' and when a stored formula changes (ignoring case) or is dropped. For example, "10" to "10"
    ''' gives no prompt, while "10" to a formula does. A record with neither a discount nor a
    ''' formula never prompts.
    ''' </summary>
    Private Function CheckDiscountChanged(NewCustomerType As CustomerType) As Boolean
        If _State = StatusForm.Edit Then
            If _EditedObject IsNot Nothing Then
                Dim editedobj As CustomerType = SQL.SelectObject(Of CustomerType)(DbColumns.CustomerTypeNo, _EditedObject.CustomerTypeNo, "")

                If editedobj.DefaultSalesDiscount IsNot Nothing AndAlso editedobj.DefaultSalesDiscount.Trim <> "" Then
                    If NewCustomerType.DefaultSalesDiscount IsNot Nothing AndAlso NewCustomerType.DefaultSalesDiscount.Trim <> "" Then
                        If editedobj.DefaultSalesDiscount.ToUpper <> NewCustomerType.DefaultSalesDiscount.ToUpper Then
                            If ShowCustomerTypeDiscountChanged() = vbYes Then
                                Return True
                            Else

                            End If
                        Else

                        End If
                    Else


                        If NewCustomerType.UseFormula Then
                            If ShowCustomerTypeDiscountChanged() = vbYes Then
                                Return True
                            Else

                            End If
                        Else

                        End If
                    End If
                Else

                    If editedobj.UseFormula Then
                        If NewCustomerType.UseFormula Then
                            If editedobj.DiscountFormula.ToUpper <> NewCustomerType.DiscountFormula.ToUpper Then
                                If ShowCustomerTypeDiscountChanged() = vbYes Then
                                    Return True
                                Else

                                End If
                            Else

                            End If
                        Else


                            If ShowCustomerTypeDiscountChanged() = vbYes Then
                                Return True
                            Else

                            End If
                        End If
                    Else

                    End If
                End If
            Else

            End If
        Else

        End If
    End Function

    ''' <summary>
    ''' Compares with _EditedObject, which Save has just refreshed from the database. When both
    ''' sides have a tax, a different value prompts; when both lack one, the result is Nothing and
    ''' there is no prompt. When only one side has a tax, the user is always asked.
    ''' </summary>
    Private Function CheckTaxChanged(NewCustomerType As CustomerType) As Boolean
        If _State = StatusForm.Edit Then
            If _EditedObject IsNot Nothing Then
                If _EditedObject.TaxNo.HasValue = NewCustomerType.TaxNo.HasValue Then
                    Dim Changed As Boolean? = _EditedObject.TaxNo <> NewCustomerType.TaxNo
                    If Changed Then
                        If ShowCustomerTaxChanged() = vbYes Then
                            Return True
                        End If
                    Else

                    End If
                Else

                    If ShowCustomerTaxChanged() = vbYes Then
                        Return True
                    End If
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Like the other checks, it returns True only when the user confirms and False in every other
    ''' case.
    ''' </summary>
    Private Function CheckTaxCalcTypeChanged(NewCustomerType As CustomerType) As Boolean
        If _State = StatusForm.Edit Then
            If _EditedObject IsNot Nothing Then
                If _EditedObject.TaxCalcTypeNo <> NewCustomerType.TaxCalcTypeNo Then
                    If ShowCustomerTaxCalcTypeChanged() = vbYes Then
                        Return True
                    End If
                Else

                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' IsNext is True for the save-and-continue button.
    ''' </summary>
    Private Sub Save(IsNext As Boolean)
        ' Runs only in Add or Edit mode.
        If Not _State = StatusForm.View And Not _State = StatusForm.None Then
            If Me.CustomerTypeNameMultiTypeTextBox.Text.Trim = "" Then
                ShowCustomerTypeNameWarning()
                Me.CustomerTypeNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim Obj As New CustomerType

            If _State = StatusForm.Add Then
                Obj.CustomerTypeNo = SQL.GenerateNo(DbTable.CustomerType, DbColumns.CustomerTypeNo)
            Else
                Obj.CustomerTypeNo = _EditedObject.CustomerTypeNo
                ' If the row was deleted meanwhile, the user may save it as new. Switching Status
                ' to Add also changes the title, and Obj keeps the old number.
                Dim CheckingObject As CustomerType = SQL.SelectObject(Of CustomerType)(DbColumns.CustomerTypeNo, _EditedObject.CustomerTypeNo, "")
                If CheckingObject Is Nothing Then
                    If ShowReSave() = vbYes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = CheckingObject

                    ' Working on a clone of the stored row keeps fields that the form does not
                    ' show at their stored values.
                    Obj = IxroRel.Objects.Reflection.Clone(CheckingObject)

                End If
            End If


            Obj.CustomerTypeName = Me.CustomerTypeNameMultiTypeTextBox.Text
            ' With no selection (index -1), PriceLevelNo keeps its cloned or default value.
            If Me.SalesPriceLevelMultiColumnComboBox.SelectedIndex > -1 Then
                Obj.PriceLevelNo = Me.SalesPriceLevelMultiColumnComboBox.SelectedIndex + 1
            End If

            Obj.UseFormula = Me.UseFomulaCheckBox.Checked
            ' Formula mode requires text and clears any fixed discount.
            If Obj.UseFormula Then
                If Me.DiskonMultiTypeTextBox.Text.Trim <> "" Then
                    Obj.DiscountFormula = Me.DiskonMultiTypeTextBox.Text
                    Obj.DefaultSalesDiscount = Nothing
                Else
                    ShowDiscountFormulaWarning()
                    Exit Sub
                End If
            ElseIf Me.DiskonMultiTypeTextBox.Text.Trim <> "" Then

                Obj.DefaultSalesDiscount = Me.DiskonMultiTypeTextBox.Text
            End If
            If Me.TaxMultiColumnComboBox.SelectedValue Is Nothing Then

                Obj.TaxNo = Nothing
            Else
                Obj.TaxNo = Me.TaxMultiColumnComboBox.SelectedValue
            End If
            ' If neither radio button is checked, TaxCalcTypeNo keeps its cloned or default value.
            If Me.TaxCalcTypeNo1RadioButton.Checked Then
                Obj.TaxCalcTypeNo = EnumTaxCalcType.ByMaster
            End If
            If Me.TaxCalcTypeNo2RadioButton.Checked Then
                Obj.TaxCalcTypeNo = EnumTaxCalcType.ByItem
            End If
            If Not Me.ServiceTaxMultiColumnComboBox.SelectedValue Is Nothing Then

                Obj.ServiceTaxNo = Me.ServiceTaxMultiColumnComboBox.SelectedValue
            Else
                Obj.ServiceTaxNo = Nothing
            End If
            ' All four checks run in this order before anything is written, and each may show its
            ' own prompt. Their answers are passed as flags to SaveCustomerType.
            Dim pricelevelchanged As Boolean = CheckPriceLevelChanged(Obj)
            Dim discountChanged As Boolean = CheckDiscountChanged(Obj)
            Dim taxChanged As Boolean = CheckTaxChanged(Obj)
            Dim taxcalctypechanged As Boolean = CheckTaxCalcTypeChanged(Obj)
            Dim xResult As Boolean = False

            Dim TaxChangedCustomers As New List(Of CustomerType)
            If _State = StatusForm.Add Then

                ' A new record is saved with no document element and a final flag of True.
                xResult = SQL.SaveCustomerType(Obj, pricelevelchanged, discountChanged, taxChanged, taxcalctypechanged, Nothing, True)

            Else
                ' Edit replaces the stored record: the same xDocNo variable is passed to the
                ' delete and then to the save.
                Dim xDocNo As XElement = Nothing
                TaxChangedCustomers.Add(_EditedObject)
                SQL.DeleteCustomerTypeWithSP(TaxChangedCustomers, xDocNo, False)
                xResult = SQL.SaveCustomerType(Obj, pricelevelchanged, discountChanged, taxChanged, taxcalctypechanged, xDocNo, False)

            End If
            Try
                If xResult Then
                    If IsNext Then
                        ' On Yes, the form stays open in Add mode with only the name cleared, so
                        ' the other fields carry over to the next type.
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
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' None and Edit both get the edit title.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Tipe Pelanggan [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Tipe Pelanggan [View]"
        Else
            Me.Text = "Tipe Pelanggan [Ubah]"
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Cancel makes FormClosing skip the refresh unless a save-and-continue already happened.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    ''' <summary>
    ''' Toggling formula mode discards the typed discount. It also fires when LoadData sets the
    ''' checkbox.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles UseFomulaCheckBox.CheckedChanged
        Me.DiskonMultiTypeTextBox.Clear()
        Me.FormulaEditorButton.Visible = Me.UseFomulaCheckBox.Checked
        Me.DiskonMultiTypeTextBox.ReadOnly = Me.UseFomulaCheckBox.Checked

    End Sub

    ''' <summary>
    ''' The editor starts with the current text, and only an OK result writes the trimmed text back.
    ''' A dialog shown with ShowDialog is not disposed on close, so it is disposed here.
    ''' </summary>
    Private Sub FormulaEditorButton_Click(sender As Object, e As EventArgs) Handles FormulaEditorButton.Click
        Dim FrmEditor As New FormulaEditorForm
        FrmEditor.FormulaType = FormulaEditorForm.FormulaTypes.Saleman
        FrmEditor.RichTextBox1.Text = Me.DiskonMultiTypeTextBox.Text
        If FrmEditor.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.DiskonMultiTypeTextBox.Text = FrmEditor.RichTextBox1.Text.Trim
        End If
        FrmEditor.Dispose()
    End Sub
End Class
