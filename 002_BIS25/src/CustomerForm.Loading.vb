' Fills the customer form's controls, either with defaults for a new entry or with a stored
' customer. ClearField resets every input, generates a new customer ID and empties the contact
' grid. LoadData copies a saved Customer and its CustomerDetail rows, read through SQL, into the
' controls. LoadLogData does the same from a list of logged objects, taking the first Customer and
' every CustomerDetail in it. Both loaders share the ActualImage and ImagePath fields and
' VDataGridView1, and they append grid rows without removing existing ones, so the grid only
' starts empty if ClearField ran first.
Imports DevExpress.XtraEditors.Controls
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.FormLog
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio.DbColumns
Imports ZENTAVIO.AlriVio.PrimaryColumns
Imports ZENTAVIO.AlriVio.DbTable
Imports ZENTAVIO.AlriVio.DialogWindow
Imports System.Data.SqlClient

Partial Public Class CustomerForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Resets the form for a new customer. Combos are set to their first item or to no selection,
    ''' text and numeric boxes are emptied, the picture and the prospective-customer link are
    ''' dropped, and a fresh ID is generated.
    ''' </summary>
    Private Sub ClearField()
        BalanceMultiTypeTextBox.Text = "0"
        LimitBalanceMultiTypeTextBox.Text = "0"
        OverdueDaysMultiTypeTextBox.Text = "0"
        ' Index 0 selects the first list item for currency, terms, price level and customer type.
        ' The referral, salesman and region combos below use -1, which leaves nothing selected.
        CurrencyMultiColumnComboBox.SelectedIndex = 0
        TermsNoMultiColumnComboBox.SelectedIndex = 0
        SalesPriceLevelMultiColumnComboBox.SelectedIndex = 0
        CustomerTypeIDMultiColumnComboBox.SelectedIndex = 0
        ReferralMultiColumnComboBox.SelectedIndex = -1
        DefaultDiscountMultiTypeTextBox.Text = "0"



        ' Blanking the Text of these combos runs after the SelectedIndex assignments above, so the
        ' empty text is what the box shows last.
        CurrencyMultiColumnComboBox.Text = ""
        TermsNoMultiColumnComboBox.Text = ""
        TaxMultiColumnComboBox.Text = ""
        CustomerTypeIDMultiColumnComboBox.Text = ""
        DPAccountNoMultiColumnComboBox.Text = ""
        PurchaseReturnAccountMultiColumnComboBox.Text = ""
        ForeignExchangeAccountMultiColumnComboBox.Text = ""
        PurchaseDiscountMultiColumnComboBox.Text = ""
        SalesmanNoMultiColumnComboBox.SelectedIndex = -1
        RegionNoMultiColumnComboBox.SelectedIndex = -1
        PaymentMultiColumnComboBox.Text = ""
        ARAccountMultiColumnComboBox.Text = ""

        CustomerNameMultiTypeTextBox.Text = ""

        UsernameMultiTypeTextBox.Text = ""
        PasswordMultiTypeTextBox.Text = ""
        ConfirmationMultiTypeTextBox.Text = ""


        CompanyNameMultiTypeTextBox.Text = ""
        ' An empty birth date is shown as the current date and time.
        BirthDateTimePicker.Value = Now()
        AddressMultiTypeTextBox.Text = ""
        PhoneMultiTypeTextBox.Text = ""
        HP2MultiTypeTextBox.Text = ""
        HP3MultiTypeTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        FaxMultiTypeTextBox.Text = ""
        EmailMultiTypeTextBox.Text = ""
        IsSuspendCheckBox.Checked = False
        DescriptionMultiTypeTextBox.Text = ""
        NPWPMultiTypeTextBox.Text = ""
        NPPKPMultiTypeTextBox.Text = ""

        ' The balance box was set to "0" at the top of this method; this later assignment leaves
        ' it empty.
        BalanceMultiTypeTextBox.Text = ""
        MemberNoMultiTypeTextBox.Text = ""
        TotalPointMultiTypeTextBox.Text = ""

        ' Focus is moved to the ID box before it gets its newly generated value below.
        CustomerIDMultiTypeTextBox.Focus()

        PictureBox1.Image = Nothing
        ActualImage = Nothing
        ' The new ID is produced by SQL.GenerateID from the customer table, the CustomerID column
        ' and the StrNoCustomer primary-column value.
        CustomerIDMultiTypeTextBox.Text = SQL.GenerateID(BISFramework.DbTable.Customer, ZENTAVIO.AlriVio.DbColumns.CustomerID, BISFramework.PrimaryColumns.StrNoCustomer)
        prospectivecustomer = Nothing
        ' Removes contact rows left from a previous customer, because both loaders only append
        ' rows.
        VDataGridView1.Rows.Clear()
    End Sub
    ''' <summary>
    ''' Copies one stored Customer into the controls and then adds its contact rows to the grid. If
    ''' Obj is Nothing, only the Save and Next buttons are updated.
    ''' </summary>
    Private Sub LoadData(Obj As Customer)
        ' Save and Next follow the update right for this menu, and a dialog keeps Next off. They
        ' are set before the Nothing check, so they hold even when no customer is loaded.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Pelanggan, ObjectTypes.Menu)
        NextButton.Enabled = SaveButton.Enabled AndAlso Not IsDialog
        If Obj Is Nothing Then Exit Sub
        ' When a stored customer is shown, the buttons for browsing or cancelling a prospective
        ' customer are disabled.
        BrowseProspectCustomerButton.Enabled = False

        CancelProspectCUstomerButton.Enabled = False
        CustomerIDMultiTypeTextBox.Text = Obj.CustomerID
        CustomerNameMultiTypeTextBox.Text = Obj.CustomerName

        CustomerTypeIDMultiColumnComboBox.SelectedValue = Obj.CustomerTypeNo
        CompanyNameMultiTypeTextBox.Text = Obj.CompanyName

        AddressMultiTypeTextBox.Text = Obj.Address
        IsSuspendCheckBox.Checked = Obj.IsSuspended
        ' Optional foreign keys are assigned only when present. When a value is Nothing, the combo
        ' keeps whatever selection it already had, for example the one set by ClearField.
        If Obj.ParentCustomerNo IsNot Nothing Then
            ReferralMultiColumnComboBox.SelectedValue = Obj.ParentCustomerNo
        End If

        ' BirthDate is nullable. The picker's check state records whether a date is stored, and
        ' its Value is left as it was when no date exists.
        If Obj.BirthDate IsNot Nothing Then
            BirthDateTimePicker.Checked = True
            BirthDateTimePicker.Value = Obj.BirthDate
        Else
            BirthDateTimePicker.Checked = False
        End If

        ' A zero balance is written as the integer 0, which VB converts to the text "0". Any other
        ' amount is formatted with DecimalFormat.
        If Obj.Balance = 0 Then
            BalanceMultiTypeTextBox.Text = 0
        Else
            BalanceMultiTypeTextBox.Text = Obj.Balance.ToString(DecimalFormat)
        End If

        If Obj.TotalPoint = 0 Then
            TotalPointMultiTypeTextBox.Text = 0
        Else
            TotalPointMultiTypeTextBox.Text = Obj.TotalPoint.ToString(DecimalFormat)
        End If

        If Obj.DPAccountNo IsNot Nothing Then
            DPAccountNoMultiColumnComboBox.SelectedValue = Obj.DPAccountNo
        End If

        ' ByMaster checks the first tax-calculation radio button. Every other value checks the
        ' second one.
        If Obj.TaxCalcTypeNo = EnumTaxCalcType.ByMaster Then
            TaxCalcTypeNo1RadioButton.Checked = True
        Else
            TaxCalcTypeNo2RadioButton.Checked = True
        End If

        ' The customer's SalesReturnAccountNo is shown in the combo named PurchaseReturnAccount.
        ' The next two blocks pair SalesDiscount with PurchaseDiscount and PaymentDiscount with
        ' Payment in the same way.
        If Obj.SalesReturnAccountNo IsNot Nothing Then
            PurchaseReturnAccountMultiColumnComboBox.SelectedValue = Obj.SalesReturnAccountNo
        End If

        If Obj.ForeignExchangeAccountNo IsNot Nothing Then
            ForeignExchangeAccountMultiColumnComboBox.SelectedValue = Obj.ForeignExchangeAccountNo
        End If
        If Obj.SalesDiscountAccountNo IsNot Nothing Then
            PurchaseDiscountMultiColumnComboBox.SelectedValue = Obj.SalesDiscountAccountNo
        End If
        If Obj.PaymentDiscountAccountNo IsNot Nothing Then
            PaymentMultiColumnComboBox.SelectedValue = Obj.PaymentDiscountAccountNo
        End If

        If Obj.SalesmanNo IsNot Nothing Then
            SalesmanNoMultiColumnComboBox.SelectedValue = Obj.SalesmanNo
        End If
        If Obj.RegionNo IsNot Nothing Then
            RegionNoMultiColumnComboBox.SelectedValue = Obj.RegionNo
        End If

        If Obj.ARAccountNo IsNot Nothing Then
            ARAccountMultiColumnComboBox.SelectedValue = Obj.ARAccountNo
        End If

        If Obj.FineAccountNo IsNot Nothing Then
            FineAccountMultiColumnComboBox.SelectedValue = Obj.FineAccountNo
        End If

        If Obj.FineDiscountAccountNo IsNot Nothing Then
            FineDiscountAccountMultiColumnComboBox.SelectedValue = Obj.FineDiscountAccountNo
        End If

        ' KONTAK

        PhoneMultiTypeTextBox.Text = Obj.Phone
        HPMultiTypeTextBox.Text = Obj.HP
        HP2MultiTypeTextBox.Text = Obj.HP2
        HP3MultiTypeTextBox.Text = Obj.HP3

        FaxMultiTypeTextBox.Text = Obj.Fax

        NPPKPMultiTypeTextBox.Text = Obj.NPPKP
        NPWPMultiTypeTextBox.Text = Obj.NPWP
        EmailMultiTypeTextBox.Text = Obj.Email

        ' TERM PAYMENT

        TermsNoMultiColumnComboBox.SelectedValue = Obj.TermNo

        ' Terms and currency are assigned without a Nothing check, unlike the optional account
        ' combos above.
        CurrencyMultiColumnComboBox.SelectedValue = Obj.CurrencyNo

        If Obj.LimitBalance = 0 Then
            LimitBalanceMultiTypeTextBox.Text = 0
        Else
            LimitBalanceMultiTypeTextBox.Text = Obj.LimitBalance.ToString(DecimalFormat)
        End If

        ' Overdue days are shown with a plain ToString and no DecimalFormat, so a value of 30 is
        ' shown as "30".
        OverdueDaysMultiTypeTextBox.Text = Obj.OverdueDays.ToString


        DescriptionMultiTypeTextBox.Text = Obj.Description

        MemberNoMultiTypeTextBox.Text = Obj.MemberNo

        ' SalesPriceLevel counts from 1 and the combo index counts from 0, so level 1 selects
        ' index 0 and level 3 selects index 2.
        SalesPriceLevelMultiColumnComboBox.SelectedIndex = Obj.SalesPriceLevel - 1
        ' With no TaxNo, an empty value is assigned. This replaces any earlier tax selection
        ' instead of keeping it, as the account combos do.
        If Obj.TaxNo IsNot Nothing Then
            TaxMultiColumnComboBox.SelectedValue = Obj.TaxNo.Value
        Else
            TaxMultiColumnComboBox.SelectedValue = ""
        End If
        DefaultDiscountMultiTypeTextBox.Text = Obj.DefaultDiscount

        ' Looks up the picture-storage setting by name. The enum name is lowercased and its
        ' underscores are replaced by spaces before it is compared with each lowercased
        ' SettingName. PictureOfDatabase stays False when no setting matches.
        Dim PictureOfDatabase As Boolean = False
        Dim MultiSetting = From item As Setting In SQL.AllSettings
                               Where item.SettingName.ToLower = EnumSettings.IsPictureOfDatabase.ToString.ToLower.Replace("_", " ")
                               Select item
        If MultiSetting IsNot Nothing AndAlso MultiSetting.Count > 0 Then
            Dim setting As Setting = MultiSetting(0)
            ' A blank value keeps the False default. Other text is turned into a Boolean by VB's
            ' implicit String-to-Boolean conversion.
            If setting.SettingValue.Trim() <> "" Then
                PictureOfDatabase = setting.SettingValue
            End If
        End If
        Dim UrlImagesPath As String = SQL.GetSetting(EnumSettings.UrlImagesPath)

        ' Ensures the base address ends in "/" so the file name can be appended directly, for
        ' example "images" becomes "images/" and "images/" is left as it is.
        UrlImagesPath = If(Strings.Right(UrlImagesPath, 1) = "/", UrlImagesPath, UrlImagesPath & "/")

        ' Any failure while loading the picture, such as a missing file or an unreachable address,
        ' is caught here. Both the shown and the full-size image are cleared and the rest of the
        ' load continues.
        Try
            If Obj.FileName IsNot Nothing Then
                'If setting of Picture of Database Is false then show the picture from network location
                If Not PictureOfDatabase Then
                    ' Local mode builds the folder path with a trailing backslash and then appends
                    ' the stored file name.
                    Dim ImagePath2 As String = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")

                    If File.Exists(ImagePath2 + Obj.FileName) Then

                        ' ActualImage keeps the full-size picture. The PictureBox shows a copy
                        ' that ScaleImage fits to the box's height and width.
                        ActualImage = System.Drawing.Image.FromFile(ImagePath2 + Obj.FileName)
                        PictureBox1.Image = ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                        ' In local mode the ImagePath field is given only the folder, not the file
                        ' name.
                        ImagePath = ImagePath2
                    Else
                        ' A file name whose file does not exist in the folder leaves the box
                        ' empty, but ActualImage and ImagePath are not reset here.
                        PictureBox1.Image = Nothing
                    End If

                Else

                    Dim ImagePath As String = UrlImagesPath & Obj.FileName
                    ' PictureBox.Load reads the image from the combined address and blocks until
                    ' it finishes. A failure jumps to the Catch below.
                    PictureBox1.Load(ImagePath)


                    ' The full-size loaded image is saved before the box is given its scaled copy.
                    ' In this branch ImagePath gets the full address including the file name.
                    ActualImage = PictureBox1.Image
                    PictureBox1.Image = ScaleImage(PictureBox1.Image, PictureBox1.Height, PictureBox1.Width)
                    Me.ImagePath = ImagePath

                End If
            End If
        Catch ex As Exception
            PictureBox1.Image = Nothing
            ActualImage = Nothing
        End Try


        ' The user tab is checked only while it is visible. If any user record has this customer's
        ' number in UserRefNo, the tab is hidden so no second login can be created here.
        If UserXtraTabPage.PageVisible = True Then
            Dim userlist = SQL.SelectTable(Of User)(UserRefNo, Obj.CustomerNo, "")
            If userlist.Count > 0 Then UserXtraTabPage.PageVisible = False
        End If


        ' Contact rows are read from the database by customer number, and each one is appended as
        ' a new grid row.
        Dim ldcustomerdetaillist As List(Of CustomerDetail) = SQL.SelectTable(Of CustomerDetail)(CustomerNo, Obj.CustomerNo, "")
        If Not ldcustomerdetaillist Is Nothing AndAlso ldcustomerdetaillist.Count > 0 Then
            For Each customerdetail As CustomerDetail In ldcustomerdetaillist
                Dim Index As Integer = VDataGridView1.Rows.Add()
                Dim Row As DataGridViewRow = VDataGridView1.Rows(Index)

                Row.Cells(FirstNameColumn.Index).Value = customerdetail.FirstName
                Row.Cells(LastNameColumn.Index).Value = customerdetail.LastName
                Row.Cells(PositionNameColumn.Index).Value = customerdetail.PostitionName
                Row.Cells(ContactBisnis1Column.Index).Value = customerdetail.ContactBisnis1
                Row.Cells(ContactBisnis2Column.Index).Value = customerdetail.ContactBisnis2
                Row.Cells(ContactExt1Column.Index).Value = customerdetail.ContactExt1
                Row.Cells(ContactExt2Column.Index).Value = customerdetail.ContactExt2
                Row.Cells(HpColumn.Index).Value = customerdetail.HP
                Row.Cells(FaxColumn.Index).Value = customerdetail.Fax
                Row.Cells(PagerColumn.Index).Value = customerdetail.Pager
                Row.Cells(PhoneHomeColumn.Index).Value = customerdetail.PhoneHome
                Row.Cells(EmailColumn.Index).Value = customerdetail.Email
                ' The first-name cell's Tag keeps the CustomerDetail object, so the row stays
                ' linked to the record it came from.
                Row.Cells(FirstNameColumn.Index).Tag = customerdetail
            Next
        End If

    End Sub
    ''' <summary>
    ''' Shows a customer from a list of logged objects instead of the database. The first Customer
    ''' in ALLobj supplies the form fields, and every CustomerDetail in the same list becomes a grid
    ''' row. An empty list, or one with no Customer, changes nothing. Unlike LoadData, this method
    ''' does not change the Save or Next buttons.
    ''' </summary>
    Private Sub LoadLogData(ALLobj As List(Of Object))
        If ALLobj IsNot Nothing AndAlso ALLobj.Count > 0 Then
            Dim Obj As Customer = Nothing


            ' OfType skips objects of other types, so the order of the list matters only when it
            ' holds more than one Customer.
            Obj = ALLobj.OfType(Of Customer)().FirstOrDefault
            If Obj Is Nothing Then Exit Sub

            BrowseProspectCustomerButton.Enabled = False

            CancelProspectCUstomerButton.Enabled = False
            CustomerIDMultiTypeTextBox.Text = Obj.CustomerID
            CustomerNameMultiTypeTextBox.Text = Obj.CustomerName

            CustomerTypeIDMultiColumnComboBox.SelectedValue = Obj.CustomerTypeNo
            CompanyNameMultiTypeTextBox.Text = Obj.CompanyName

            AddressMultiTypeTextBox.Text = Obj.Address
            IsSuspendCheckBox.Checked = Obj.IsSuspended
            ' As in LoadData, optional keys that are Nothing leave their combos unchanged.
            If Obj.ParentCustomerNo IsNot Nothing Then
                ReferralMultiColumnComboBox.SelectedValue = Obj.ParentCustomerNo
            End If

            If Obj.BirthDate IsNot Nothing Then
                BirthDateTimePicker.Checked = True
                BirthDateTimePicker.Value = Obj.BirthDate
            Else
                BirthDateTimePicker.Checked = False
            End If

            If Obj.Balance = 0 Then
                BalanceMultiTypeTextBox.Text = 0
            Else
                BalanceMultiTypeTextBox.Text = Obj.Balance.ToString(DecimalFormat)
            End If

            If Obj.TotalPoint = 0 Then
                TotalPointMultiTypeTextBox.Text = 0
            Else
                TotalPointMultiTypeTextBox.Text = Obj.TotalPoint.ToString(DecimalFormat)
            End If

            If Obj.DPAccountNo IsNot Nothing Then
                DPAccountNoMultiColumnComboBox.SelectedValue = Obj.DPAccountNo
            End If

            ' ByMaster checks the first radio button and any other tax-calculation type checks the
            ' second.
            If Obj.TaxCalcTypeNo = EnumTaxCalcType.ByMaster Then
                TaxCalcTypeNo1RadioButton.Checked = True
            Else
                TaxCalcTypeNo2RadioButton.Checked = True
            End If

            If Obj.SalesReturnAccountNo IsNot Nothing Then
                PurchaseReturnAccountMultiColumnComboBox.SelectedValue = Obj.SalesReturnAccountNo
            End If

            If Obj.ForeignExchangeAccountNo IsNot Nothing Then
                ForeignExchangeAccountMultiColumnComboBox.SelectedValue = Obj.ForeignExchangeAccountNo
            End If

            ' SalesDiscountAccountNo is shown in the PurchaseDiscount combo, matching LoadData.
            If Obj.SalesDiscountAccountNo IsNot Nothing Then
                PurchaseDiscountMultiColumnComboBox.SelectedValue = Obj.SalesDiscountAccountNo
            End If
            If Obj.PaymentDiscountAccountNo IsNot Nothing Then
                PaymentMultiColumnComboBox.SelectedValue = Obj.PaymentDiscountAccountNo
            End If

            If Obj.SalesmanNo IsNot Nothing Then
                SalesmanNoMultiColumnComboBox.SelectedValue = Obj.SalesmanNo
            End If
            If Obj.RegionNo IsNot Nothing Then
                RegionNoMultiColumnComboBox.SelectedValue = Obj.RegionNo
            End If


            If Obj.ARAccountNo IsNot Nothing Then
                ARAccountMultiColumnComboBox.SelectedValue = Obj.ARAccountNo
            End If

            If Obj.FineAccountNo IsNot Nothing Then
                FineAccountMultiColumnComboBox.SelectedValue = Obj.FineAccountNo
            End If

            If Obj.FineDiscountAccountNo IsNot Nothing Then
                FineDiscountAccountMultiColumnComboBox.SelectedValue = Obj.FineDiscountAccountNo
            End If

            ' KONTAK

            PhoneMultiTypeTextBox.Text = Obj.Phone
            HPMultiTypeTextBox.Text = Obj.HP
            HP2MultiTypeTextBox.Text = Obj.HP2
            HP3MultiTypeTextBox.Text = Obj.HP3

            FaxMultiTypeTextBox.Text = Obj.Fax

            NPPKPMultiTypeTextBox.Text = Obj.NPPKP
            NPWPMultiTypeTextBox.Text = Obj.NPWP
            EmailMultiTypeTextBox.Text = Obj.Email

            ' TERM PAYMENT

            TermsNoMultiColumnComboBox.SelectedValue = Obj.TermNo

            CurrencyMultiColumnComboBox.SelectedValue = Obj.CurrencyNo

            If Obj.LimitBalance = 0 Then
                LimitBalanceMultiTypeTextBox.Text = 0
            Else
                LimitBalanceMultiTypeTextBox.Text = Obj.LimitBalance.ToString(DecimalFormat)
            End If

            OverdueDaysMultiTypeTextBox.Text = Obj.OverdueDays.ToString


            DescriptionMultiTypeTextBox.Text = Obj.Description

            MemberNoMultiTypeTextBox.Text = Obj.MemberNo

            ' This uses the same 1-based to 0-based conversion as LoadData, so level 2 selects
            ' index 1.
            SalesPriceLevelMultiColumnComboBox.SelectedIndex = Obj.SalesPriceLevel - 1
            If Obj.TaxNo IsNot Nothing Then
                TaxMultiColumnComboBox.SelectedValue = Obj.TaxNo.Value
            Else
                TaxMultiColumnComboBox.SelectedValue = ""
            End If
            DefaultDiscountMultiTypeTextBox.Text = Obj.DefaultDiscount

            ' The picture lookup below repeats LoadData's: the same setting match, the same local
            ' or URL choice, and clearing on any error.
            Dim PictureOfDatabase As Boolean = False
            Dim MultiSetting = From item As Setting In SQL.AllSettings
                               Where item.SettingName.ToLower = EnumSettings.IsPictureOfDatabase.ToString.ToLower.Replace("_", " ")
                               Select item
            If MultiSetting IsNot Nothing AndAlso MultiSetting.Count > 0 Then
                Dim setting As Setting = MultiSetting(0)
                If setting.SettingValue.Trim() <> "" Then
                    PictureOfDatabase = setting.SettingValue
                End If
            End If

            Dim UrlImagesPath As String = SQL.GetSetting(EnumSettings.UrlImagesPath)

            UrlImagesPath = If(Strings.Right(UrlImagesPath, 1) = "/", UrlImagesPath, UrlImagesPath & "/")

            Try
                If Obj.FileName IsNot Nothing Then
                    'If setting of Picture of Database Is false then show the picture from network location
                    If Not PictureOfDatabase Then
                        Dim ImagePath2 As String = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")

                        ' A missing local file only empties the box and leaves ActualImage and
                        ' ImagePath as they were.
                        If File.Exists(ImagePath2 + Obj.FileName) Then

                            ActualImage = System.Drawing.Image.FromFile(ImagePath2 + Obj.FileName)
                            PictureBox1.Image = ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                            ImagePath = ImagePath2
                        Else
                            PictureBox1.Image = Nothing
                        End If

                    Else

                        Dim ImagePath As String = UrlImagesPath & Obj.FileName
                        PictureBox1.Load(ImagePath)


                        ' The full-size image is saved before scaling, and ImagePath gets the full
                        ' address.
                        ActualImage = PictureBox1.Image
                        PictureBox1.Image = ScaleImage(PictureBox1.Image, PictureBox1.Height, PictureBox1.Width)
                        Me.ImagePath = ImagePath

                    End If
                End If
            Catch ex As Exception
                PictureBox1.Image = Nothing
                ActualImage = Nothing
            End Try

            If UserXtraTabPage.PageVisible = True Then
                ' Users are counted with a single SelectRecord "Count" query on UserName filtered
                ' by UserRefNo, instead of loading the user list. Any count above zero hides the
                ' user tab.
                Dim listcount As Double = SQL.SelectRecord("Count", DbTable.Users, DbColumns.UserName, DbColumns.UserRefNo, Obj.CustomerNo)
                If listcount > 0 Then UserXtraTabPage.PageVisible = False
            End If


            ' Contact rows come from the same logged list and are not read from the database.
            ' ToList never returns Nothing, so only the Count test can skip the loop.
            Dim ListCustomerDetail As List(Of CustomerDetail) = ALLobj.OfType(Of CustomerDetail)().ToList()
            If ListCustomerDetail IsNot Nothing AndAlso ListCustomerDetail.Count > 0 Then
                For Each customerdetail As CustomerDetail In ListCustomerDetail
                    Dim Index As Integer = VDataGridView1.Rows.Add()
                    Dim Row As DataGridViewRow = VDataGridView1.Rows(Index)

                    Row.Cells(FirstNameColumn.Index).Value = customerdetail.FirstName
                    Row.Cells(LastNameColumn.Index).Value = customerdetail.LastName
                    Row.Cells(PositionNameColumn.Index).Value = customerdetail.PostitionName
                    Row.Cells(ContactBisnis1Column.Index).Value = customerdetail.ContactBisnis1
                    Row.Cells(ContactBisnis2Column.Index).Value = customerdetail.ContactBisnis2
                    Row.Cells(ContactExt1Column.Index).Value = customerdetail.ContactExt1
                    Row.Cells(ContactExt2Column.Index).Value = customerdetail.ContactExt2
                    Row.Cells(HpColumn.Index).Value = customerdetail.HP
                    Row.Cells(FaxColumn.Index).Value = customerdetail.Fax
                    Row.Cells(PagerColumn.Index).Value = customerdetail.Pager
                    Row.Cells(PhoneHomeColumn.Index).Value = customerdetail.PhoneHome
                    Row.Cells(EmailColumn.Index).Value = customerdetail.Email
                    ' As in LoadData, the Tag links the row to its CustomerDetail object.
                    Row.Cells(FirstNameColumn.Index).Tag = customerdetail
                Next
            End If
        End If

    End Sub

End Class
