' Fills a supplier edit form from data and theme settings. ClearField empties every input for a
' new record and fills the ID box with a value from SQL.GenerateID. LoadData copies a Supplier
' into the controls, shows its image from either a local folder or a configured bank folder, and
' adds grid rows for the supplier's banks. Setting Status raises StatusFormChanged only on a real
' change, and its handler retitles the window. SetbuttonBackColor and SetCurrencyFormat apply the
' theme color, opacity and decimal format, and the form disposes itself once closed.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Partial Public Class SupplierForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property EditedUserLog As UserLog
        Get
            Return Me._EditedUserLog
        End Get
        Set(value As UserLog)
            Me._EditedUserLog = value
        End Set
    End Property

    Public Property IsDialog As Boolean
        Get
            Return Me._IsDialog
        End Get
        Set(value As Boolean)
            Me._IsDialog = value
        End Set
    End Property
    Public Property EditedObject() As Supplier
        Get
            Return Me._EditedObject
        End Get
        Set(ByVal value As Supplier)
            Me._EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' Opacity is the transparency setting read as a percent, so a setting of 80 gives 80 / 100 =
    ''' 0.8.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        AddSupplierTypeButton.BackColor = MainForm.ThemeColor
        BrowseImageButton.BackColor = MainForm.ThemeColor
        DeleteButton.BackColor = MainForm.ThemeColor
        AddTermsButton.BackColor = MainForm.ThemeColor
        AddCurrencyButton.BackColor = MainForm.ThemeColor
        CaptureButton.BackColor = MainForm.ThemeColor
        SetupButton.BackColor = MainForm.ThemeColor
        Me.Opacity = BISFramework.MySettings.Transparancy / 100
    End Sub
    ''' <summary>
    ''' Uses the same DecimalFormat that LoadData applies to nonzero amounts, so typed and loaded
    ''' values look alike.
    ''' </summary>
    Public Sub SetCurrencyFormat()
        BalanceMultiTypeTextBox.FormatString = DecimalFormat
        LimitBalanceMultiTypeTextBox.FormatString = DecimalFormat
    End Sub

    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised before _State is stored, so a handler reading Status during the
            ' event still sees the old value. Assigning the current value raises nothing.
            If (value <> _State) Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    ''' <summary>
    ''' The form is disposed on close, so an instance cannot be shown again afterwards.
    ''' </summary>
    Private Sub SupplierForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub SupplierForm_StatusFormChanged(ByVal sender As System.Object, ByVal e As SupplierForm.StatusForm) Handles Me.StatusFormChanged
        ' Add and View each get their own title, and any other status falls through to the third
        ' title.
        If e = StatusForm.Add Then
            Me.Text = "Supplier [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Supplier [View]"
        Else
            Me.Text = "Supplier [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Setting DialogResult before Close lets a caller that opened the form with ShowDialog
        ' receive Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ClearField()
        SupplierIDMultiTypeTextBox.Text = ""
        SupplierNameMultiTypeTextBox.Text = ""
        SupplierTypeIDMultiColumnComboBox.SelectedIndex = 0
        CompanyNameMultiTypeTextBox.Text = ""
        AddressMultiTypeTextBox.Text = ""
        IsSuspendCheckBox.Checked = False

        ' An unchecked picker means no birth date, matching LoadData's case where BirthDate is
        ' Nothing.
        BirthDateTimePicker.Checked = False
        BalanceMultiTypeTextBox.Text = "0"
        LimitBalanceMultiTypeTextBox.Text = "0"
        PhoneMultiTypeTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        HP2MultiTypeTextBox.Text = ""
        HP3MultiTypeTextBox.Text = ""
        FaxMultiTypeTextBox.Text = ""
        ' Terms and currency go back to the first entry, as a new form starts.
        If TermsNoMultiColumnComboBox.Items.Count > 0 Then TermsNoMultiColumnComboBox.SelectedIndex = 0
        If CurrencyMultiColumnComboBox.Items.Count > 0 Then CurrencyMultiColumnComboBox.SelectedIndex = 0
        ' An empty SelectedValue clears the tax choice, as LoadData does when TaxNo is Nothing.
        TaxMultiColumnComboBox.SelectedValue = ""
        TKPMultiTypeTextBox.Text = ""
        DPAccountNoMultiColumnComboBox.Text = ""
        PurchaseAccountMultiColumnComboBox.Text = ""
        PurchaseReturnAccountMultiColumnComboBox.Text = ""
        ForeignExchangeAccountMultiColumnComboBox.Text = ""
        PurchaseDiscountMultiColumnComboBox.Text = ""
        OverdueDaysMultiTypeTextBox.Text = ""
        DescriptionMultiTypeTextBox.Text = ""
        SupplierIDMultiTypeTextBox.Focus()
        ' The ID box is filled last, after focus moves to it, so a new record starts with a
        ' generated ID instead of the blank set above.
        SupplierIDMultiTypeTextBox.Text = SQL.GenerateID(BISFramework.DbTable.Supplier, DbColumns.SupplierID, PrimaryColumns.StrNoSupplier)
    End Sub

    Private Sub LoadData(ByVal obj As Supplier)
        ' Save and Next are enabled only when SQL.CanUpdate grants update rights on suppliers.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Supplier, BISFramework.Query.ObjectTypes.Supplier)
        NextButton.Enabled = SaveButton.Enabled

        SupplierIDMultiTypeTextBox.Text = obj.SupplierID
        SupplierNameMultiTypeTextBox.Text = obj.SupplierName
        SupplierTypeIDMultiColumnComboBox.SelectedValue = obj.SupplierTypeNo
        CompanyNameMultiTypeTextBox.Text = obj.CompanyName
        AddressMultiTypeTextBox.Text = obj.Address
        IsSuspendCheckBox.Checked = obj.IsSuspended
        ' BirthDate is nullable. When it is Nothing the picker is unchecked and its Value is left
        ' as it was.
        If obj.BirthDate IsNot Nothing Then
            BirthDateTimePicker.Checked = True
            BirthDateTimePicker.Value = obj.BirthDate.Value
        Else
            BirthDateTimePicker.Checked = False
        End If

        ' A zero balance shows as plain "0" whatever DecimalFormat is; any other balance is
        ' formatted with it.
        If obj.Balance = 0 Then
            BalanceMultiTypeTextBox.Text = "0"
        Else
            BalanceMultiTypeTextBox.Text = obj.Balance.ToString(DecimalFormat)
        End If

        ' Each account combo is set only when its number is present. A Nothing account leaves the
        ' combo's current selection unchanged.
        If obj.DPAccountNo IsNot Nothing Then
            DPAccountNoMultiColumnComboBox.SelectedValue = obj.DPAccountNo
        End If

        If obj.PurchaseAccountNo IsNot Nothing Then
            PurchaseAccountMultiColumnComboBox.SelectedValue = obj.PurchaseAccountNo
        End If

        If obj.PurchaseReturnAccountNo IsNot Nothing Then
            PurchaseReturnAccountMultiColumnComboBox.SelectedValue = obj.PurchaseReturnAccountNo
        End If

        If obj.ForeignExchangeAccountNo IsNot Nothing Then
            ForeignExchangeAccountMultiColumnComboBox.SelectedValue = obj.ForeignExchangeAccountNo
        End If

        If obj.PurchaseDiscountAccountNo IsNot Nothing Then
            PurchaseDiscountMultiColumnComboBox.SelectedValue = obj.PurchaseDiscountAccountNo
        End If

        PhoneMultiTypeTextBox.Text = obj.Phone
        HPMultiTypeTextBox.Text = obj.HP
        HP2MultiTypeTextBox.Text = obj.HP2
        HP3MultiTypeTextBox.Text = obj.HP3
        FaxMultiTypeTextBox.Text = obj.Fax
        TKPMultiTypeTextBox.Text = obj.TKP
        TermsNoMultiColumnComboBox.SelectedValue = obj.TermNo
        CurrencyMultiColumnComboBox.SelectedValue = obj.CurrencyNo
        If obj.LimitBalance = 0 Then
            LimitBalanceMultiTypeTextBox.Text = "0"
        Else
            LimitBalanceMultiTypeTextBox.Text = obj.LimitBalance.ToString(DecimalFormat)
        End If
        ' The nullable TaxNo is unwrapped with Value; when absent, the empty value clears the
        ' combo as in ClearField.
        If obj.TaxNo IsNot Nothing Then
            TaxMultiColumnComboBox.SelectedValue = obj.TaxNo.Value
        Else
            TaxMultiColumnComboBox.SelectedValue = ""
        End If
        OverdueDaysMultiTypeTextBox.Text = obj.OverdueDays.ToString
        DescriptionMultiTypeTextBox.Text = obj.Description
        Dim ImageFolder As String
        ' With no FileName the picture box and ActualImage keep whatever they already held.
        If obj.FileName IsNot Nothing Then
            Try
                Dim usebankimportimage As Boolean = False
                ' The first ImageBankSupplierImport setting picks the image source. A blank value
                ' keeps False, and a value CBool cannot convert throws into the Catch below,
                ' leaving no image.
                Dim mysettingusebankimportimage As IEnumerable(Of Setting) = (From str In SQL.AllSettings Where str.SettingNo = EnumSettings.ImageBankSupplierImport Select str)
                If mysettingusebankimportimage IsNot Nothing AndAlso mysettingusebankimportimage.Count > 0 Then

                    Dim mysetting = mysettingusebankimportimage(0)
                    If mysetting.SettingValue.Trim <> "" Then
                        usebankimportimage = CBool(mysetting.SettingValue)
                    End If

                End If

                ImageFolder = SQL.GetSetting(EnumSettings.ImageBankSupplierPath)
                ' The bank folder is made to end in "/", so "img" plus "a.jpg" gives "img/a.jpg".
                ImageFolder = If(Microsoft.VisualBasic.Right(ImageFolder, 1) = "/", ImageFolder, ImageFolder & "/")

                If Not usebankimportimage Then
                    ' The local folder from MySettings gets a trailing "\" if it lacks one, so
                    ' "img" plus "a.jpg" gives "img\a.jpg".
                    Dim filepath As String = If(Microsoft.VisualBasic.Right(BISFramework.MySettings.ImageFolder, 1) = "\", BISFramework.MySettings.ImageFolder, BISFramework.MySettings.ImageFolder & "\")
                    Dim filename As String = filepath & obj.FileName

                    ' A missing local file clears both images instead of raising an error.
                    If System.IO.File.Exists(filename) Then
                        ' ActualImage keeps the full-size picture, and the box shows a copy scaled
                        ' to its height and width. ImagePath remembers the source.
                        ActualImage = Image.FromFile(filename)
                        PictureBox1.Image = ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                        ImagePath = filename
                    Else
                        ActualImage = Nothing
                        PictureBox1.Image = Nothing
                    End If
                Else

                    Dim strUrl As String = ImageFolder & obj.FileName

                    ' PictureBox.Load fetches the path or URL. The full-size image is kept in
                    ' ActualImage and _EditedImage before the box gets a scaled copy.
                    PictureBox1.Load(strUrl)
                    ActualImage = PictureBox1.Image
                    _EditedImage = PictureBox1.Image
                    PictureBox1.Image = ScaleImage(PictureBox1.Image, PictureBox1.Height, PictureBox1.Width)
                    ImagePath = strUrl
                End If

            Catch ex As Exception
                ' Any failure in reading settings, loading or scaling ends with no image rather
                ' than an error.
                PictureBox1.Image = Nothing
                ActualImage = Nothing
            End Try
        End If

        ' The grid is not cleared here, so rows are appended to any already present. A
        ' SupplierBank whose BankNo finds no Bank is skipped.
        Dim datasupplierbanks = SQL.SelectTable(Of SupplierBank)(DbColumns.SupplierNo, obj.SupplierNo, "")
        If datasupplierbanks IsNot Nothing AndAlso datasupplierbanks.Count > 0 Then
            For Each datasupplierbank In datasupplierbanks
                Dim bank = SQL.SelectObject(Of Bank)(DbColumns.BankNo, datasupplierbank.BankNo, "")
                If bank IsNot Nothing Then
                    ' Rows.Add returns the new row's index, and cells are addressed by column
                    ' Index, so the grid's column order does not matter.
                    Dim index = VDataGridView1.Rows.Add()
                    Dim row = VDataGridView1.Rows(index)
                    row.Cells(BankNoColumn.Index).Value = bank.BankNo
                    row.Cells(BankNameColumn.Index).Value = bank.BankName
                    row.Cells(BankAccountNoColumn.Index).Value = datasupplierbank.BankAccountNo
                    row.Cells(BankBranchNameColumn.Index).Value = datasupplierbank.BankBranch
                    row.Cells(BankAccountNameColumn.Index).Value = datasupplierbank.BankAccountName
                End If
            Next
        End If

    End Sub

End Class
