' A dialog for adding, editing or viewing one Tax record, whose behaviour is driven by the Status
' value that callers set before the form loads. The Load handler reads that state and fills the
' fields from EditedObject (Edit) or from the old object stored in EditedUserLog (View). Save
' checks the inputs and the code's uniqueness, then either inserts a new record or, in Edit,
' re-reads the row, deletes the old record and saves the new one. Changing Status raises
' StatusFormChanged, and the form's own handler for that event rewrites the window title.
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class TaxForm

    ''' <summary>
    ''' Save only acts in Add and Edit, so View and None make both buttons do nothing beyond what
    ''' Load disables.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Private _EditedObject As Tax
    Private _EditedUserLog As UserLog

    ''' <summary>
    ''' Starts as None. Assignments through Status raise the title event, but direct writes to this
    ''' field do not.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject As Tax
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Tax)
            _EditedObject = value
        End Set
    End Property

    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Public Sub SetCurrencyFormat()
        TaxValueMultiTypeTextBox.FormatString = DecimalFormat

    End Sub

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    ''' <summary>
    ''' The event fires only when the value changes and before the field is updated, so a handler
    ''' that reads Status sees the old state while e carries the new one.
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

    ''' <summary>
    ''' The form is disposed on close, so a closed instance cannot be shown again.
    ''' </summary>
    Private Sub TaxForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Any state other than Add or View, including None, gets the edit title.
    ''' </summary>
    Private Sub TaxForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Pajak [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Pajak [View]"
        Else
            Me.Text = "Pajak [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Save(IsNext As Boolean)

        ' Required fields are checked in order, code first and then name, and only the first blank
        ' one is reported.
        If Not _State = StatusForm.View And Not _State = StatusForm.None Then
            If TaxCodeMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowTaxCodeWarning()
                TaxCodeMultiTypeTextBox.Focus()
                Exit Sub
            End If

            If TaxNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowTaxNameWarning()
                TaxNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim tempTax As New Tax

            If _State = StatusForm.Add Then
                ' A True result from CheckCode is treated as the code already being taken.
                ' Otherwise a fresh TaxNo is generated.
                If Not SQL.CheckCode(DbTable.Tax, DbColumns.TaxCode, TaxCodeMultiTypeTextBox.Text) Then
                    tempTax.TaxNo = CInt(SQL.GenerateNo(DbTable.Tax, DbColumns.TaxNo))
                Else
                    MessageBox.ShowIDHasBeenUsed()
                    TaxCodeMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            ElseIf _State = StatusForm.Edit Then

                tempTax.TaxNo = _EditedObject.TaxNo

                'Cek Apakah pada saat terakhir tampil data ini ada perubahan data yg sudah terjadikan oleh user lain
                Dim tempTxObjectFromDb As Tax = SQL.SelectObject(Of Tax)(ZENTAVIO.AlriVio.DbColumns.TaxNo, _EditedObject.TaxNo, "")
                If tempTxObjectFromDb IsNot Nothing Then
                    'Replace Pajak lokal dengan Pajak yang sesungguhnya dari Db
                    _EditedObject = tempTxObjectFromDb
                    ' From here on, tempTax and _EditedObject refer to the same object read from
                    ' the database.
                    tempTax = tempTxObjectFromDb

                Else
                    'Berarti data telah dihapus oleh User lain sejak terakhir data ditampilkan 
                    'Data ini Akan Ditambahkan Kembali
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        ' Switching to Add here lets the flow continue, so the later branch at the
                        ' save step inserts a new record that still carries the TaxNo copied from
                        ' the edited object.
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If

                End If

                'Cek apakah Kode Pajak Berubah,Jika Tidak Berubah,tidak perlu cek dibawah
                If _EditedObject.TaxCode.ToUpper <> TaxCodeMultiTypeTextBox.Text.ToUpper Then
                    If Not SQL.CheckCode(DbTable.Tax, DbColumns.TaxCode, TaxCodeMultiTypeTextBox.Text) Then

                    Else
                        MessageBox.ShowIDHasBeenUsed()
                        TaxCodeMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If

            End If

            tempTax.TaxCode = TaxCodeMultiTypeTextBox.Text
            tempTax.TaxName = TaxNameMultiTypeTextBox.Text

            tempTax.Description = DescriptionMultiTypeTextBox.Text

            ' A blank value box is saved as 0, and any other text goes through TextToDecimal.
            If TaxValueMultiTypeTextBox.Text.Trim = "" Then
                tempTax.TaxValue = 0
            Else
                tempTax.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
            End If

            ' With no account selected, the account number is stored as Nothing rather than as an
            ' empty string.
            If PurchaseTaxAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                tempTax.PurchaseTaxAccountNo = Nothing
            Else
                tempTax.PurchaseTaxAccountNo = PurchaseTaxAccountMultiColumnComboBox.SelectedValue.ToString
            End If

            If SalesTaxAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                tempTax.SalesTaxAccountNo = Nothing
            Else
                tempTax.SalesTaxAccountNo = SalesTaxAccountMultiColumnComboBox.SelectedValue.ToString
            End If

            tempTax.Description = DescriptionMultiTypeTextBox.Text


            'Proses Penyimpanan ke DB
            Dim result As Boolean = False
            'Catat Objek yang akan Disave
            Dim ListOfTax As New List(Of Tax)

            ' Add inserts directly. Edit deletes the current record first and hands the same XDoc
            ' to both calls. The save runs only if the delete returned True, otherwise result
            ' stays False and the failure message is shown.
            If _State = StatusForm.Add Then
                result = SQL.SaveTax(tempTax, Nothing, True)
            Else

                Dim XDoc As System.Xml.Linq.XElement = Nothing

                'Kumpulkan Semua Objek Tax yang akan Disave
                ListOfTax.Add(_EditedObject)

                'Lakukan Delete Langsung Save, nanti gagal tinggal rollback
                If SQL.DeleteTaxWithSP(ListOfTax, XDoc, False) Then
                    result = SQL.SaveTax(tempTax, XDoc, False)
                End If
            End If

            If result Then
                If IsNext = True Then
                    ' Answering Yes keeps the form open for a new entry: the state becomes Add,
                    ' the edited object is dropped and the fields are reset. Any other answer
                    ' closes the form with OK.
                    If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                MessageBox.ShowSaveFailed()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resets the inputs for another Add. The value box goes back to "0" to match its default in
    ''' Load.
    ''' </summary>
    Private Sub ClearField()

        TaxCodeMultiTypeTextBox.Text = ""
        TaxNameMultiTypeTextBox.Text = ""
        TaxValueMultiTypeTextBox.Text = "0"

        DescriptionMultiTypeTextBox.Text = ""
        PurchaseTaxAccountMultiColumnComboBox.Text = ""
        SalesTaxAccountMultiColumnComboBox.SelectedValue = ""

        TaxCodeMultiTypeTextBox.Focus()

    End Sub

    ''' <summary>
    ''' The loading and ready status calls are skipped while IsInitializing is set.
    ''' </summary>
    Private Sub CustomerQForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not IsInitializing Then
            SetStatusLoading()
        End If

        'Warnai Warna background textbox dan button yg sesuai theme warna di setting.
        SetbuttonBackColor()

        'Set Format Desimal
        SetCurrencyFormat()

        'Set Icon Form
        SetFormIcon(Me)
        TaxValueMultiTypeTextBox.Text = "0"

        ' Both account lists are bound before the edit and view branches set SelectedValue, so
        ' those selections can resolve against the bound items.
        Binding.BindAccountToComboBox(SalesTaxAccountMultiColumnComboBox, EnumAccountType.AllWithNoParent)
        Binding.BindAccountToComboBox(PurchaseTaxAccountMultiColumnComboBox, EnumAccountType.AllWithNoParent)

        If _State = StatusForm.Edit Then
            ' Save and Next are enabled only when the user may update tax data.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Pajak, Query.ObjectTypes.SingleData)
            NextButton.Enabled = SaveButton.Enabled

            ' CChar turns the stored code into its first character, so the code box receives that
            ' single character.
            TaxCodeMultiTypeTextBox.Text = CChar(_EditedObject.TaxCode)
            TaxNameMultiTypeTextBox.Text = _EditedObject.TaxName

            ' A zero value is shown as "0" rather than in DecimalFormat, which is the same rule
            ' LoadLogData uses.
            If _EditedObject.TaxValue = 0 Then
                TaxValueMultiTypeTextBox.Text = "0"
            Else
                TaxValueMultiTypeTextBox.Text = _EditedObject.TaxValue.ToString(DecimalFormat)
            End If

            DescriptionMultiTypeTextBox.Text = _EditedObject.Description

            If _EditedObject.PurchaseTaxAccountNo IsNot Nothing Then
                PurchaseTaxAccountMultiColumnComboBox.SelectedValue = _EditedObject.PurchaseTaxAccountNo
            End If

            If _EditedObject.SalesTaxAccountNo IsNot Nothing Then
                SalesTaxAccountMultiColumnComboBox.SelectedValue = _EditedObject.SalesTaxAccountNo
            End If

        ElseIf _State = StatusForm.Add Then

        ElseIf _State = StatusForm.View Then

            ' View shows the logged old state. The edited object is cleared afterwards, and the
            ' buttons are disabled even when no log is supplied.
            If _EditedUserLog IsNot Nothing Then

                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim Allobj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(Allobj)
                End If
                _EditedObject = Nothing
            End If


            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled

        ElseIf _State = StatusForm.None Then

        End If
        If Not IsInitializing Then
            SetStatusReady()
        End If

    End Sub
    ''' <summary>
    ''' Shows the first Tax found in the deserialized list. A null or empty list, or one with no
    ''' Tax, leaves the fields as they are.
    ''' </summary>
    Private Sub LoadLogData(Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim TaxObj As Tax = Allobj.OfType(Of Tax)().FirstOrDefault
            If TaxObj Is Nothing Then Exit Sub

            TaxCodeMultiTypeTextBox.Text = CChar(TaxObj.TaxCode)
            TaxNameMultiTypeTextBox.Text = TaxObj.TaxName
            If TaxObj.TaxValue = 0 Then
                TaxValueMultiTypeTextBox.Text = "0"
            Else
                TaxValueMultiTypeTextBox.Text = TaxObj.TaxValue.ToString(DecimalFormat)
            End If
            DescriptionMultiTypeTextBox.Text = TaxObj.Description

            If TaxObj.PurchaseTaxAccountNo IsNot Nothing Then
                PurchaseTaxAccountMultiColumnComboBox.SelectedValue = TaxObj.PurchaseTaxAccountNo
            End If

            If TaxObj.SalesTaxAccountNo IsNot Nothing Then
                SalesTaxAccountMultiColumnComboBox.SelectedValue = TaxObj.SalesTaxAccountNo
            End If
        End If


    End Sub


    ''' <summary>
    ''' Saves and closes on success.
    ''' </summary>
    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    ''' <summary>
    ''' Saves and then asks whether to continue with a new entry.
    ''' </summary>
    Private Sub NextButton_Click(sender As System.Object, e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

End Class
