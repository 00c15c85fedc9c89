' Saves the settings form when Save is clicked, writing to two stores. Local values go into
' MySettings and are written by MyConfig.SaveSettings. Company-wide values are collected as
' setting statements in one query string and saved inside one SQL transaction, together with the
' company profile and the invoice templates. The handler first copies controls into MySettings,
' then opens the transaction, builds and runs the settings query, updates the profile, deletes and
' re-saves the templates and logs the edit before committing. Only after a successful commit does
' it save the local config, apply the theme, reload the cached settings and templates, and
' recolour every open form.
Imports System.Linq
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.MySettings
Imports DevExpress.XtraEditors
Imports DevExpress.LookAndFeel
Imports System.Data.SqlClient
Imports IxroRel.Control.VTypeEditor.DateType
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native

Partial Public Class SettingForm
    Inherits XtraForm

    ''' <summary>
    ''' Runs the whole save. It closes the form only when every database step succeeded and was
    ''' committed; each failure path exits early and leaves the form open with the user's edits
    ''' still in it.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        ' OPERATING & POINTING'
        MySettings.Theme = ThemeComboBox.Text
        ' These MySettings values are copied straight from the controls with no validation; only
        ' ReminderDay below is converted.
        MySettings.EmptyMessage = EmptyTextBox.Text


        ' The list view font is taken from BrowseButton.Font, so whatever font that button
        ' currently shows is the one saved.
        MySettings.ListViewFont = BrowseButton.Font
        MySettings.Transparancy = TransparancyTrackBar.Value
        MySettings.RefreshWhenQuickFilter = RefreshWhenQuickFilterCheckBox.Checked
        MySettings.PressEnterToSearch = PressEnterToSearchCheckBox.Checked
        MySettings.ToolBar = ToolbarCheckBox.Checked
        MySettings.SearchCueText = CueTextBox.Text

        ' The default server and database are stored as plain text; nothing here checks that they
        ' can be reached.
        MySettings.DefaultServerName = ServerNameTextBox.Text
        MySettings.DefaultDatabase = DatabaseTextBox.Text


        ' When online storage is chosen, ImageFolder and IsDefaultImagePath keep their earlier
        ' values rather than being cleared.
        If LocalRadioButton.Checked Then
            MySettings.ImageFolder = ImageTextBox.Text
            MySettings.IsDefaultImagePath = IsDefaultImageCheckBox.Checked
        End If

        ' ReportFolder is saved whatever IsDefaultReportCheckBox says, so a folder typed while the
        ' default path is on is still kept.
        MySettings.ReportFolder = ReportPathTextBox.Text

        MySettings.IsDefaultPrinter = IsDefaultPrinterCheckBox.Checked
        MySettings.IsDefaultReportPath = IsDefaultReportCheckBox.Checked
        MySettings.PrintReturBeliSNTerpisah = PrintReturBeliSNTerpisahCheckBox.Checked
        ' CInt runs before the transaction opens, so text that is not a number throws here before
        ' any database work. A decimal is rounded to even: "2.5" gives 2 and "3.5" gives 4.
        MySettings.ReminderDay = CInt(ReminderDayTextBox.Text)
        MySettings.AbaikanDefaultJikaAdaProduk = AbaikanProdukMultiTypeTextBox.Text
        ' With the default printer on, DefaultPrinterName is cleared to an empty string. Otherwise
        ' the printer chosen in PrinterComboBox is kept. IsDefaultPrinter is assigned a few lines
        ' earlier, so this reads the new value.
        If Not MySettings.IsDefaultPrinter Then MySettings.DefaultPrinterName = PrinterComboBox.Text Else MySettings.DefaultPrinterName = ""
        MySettings.LicenseManagerIP = LicenseManagerIPTextBox.Text
        MySettings.PopUpForm = PopUpFormCheckBox.Checked
        MySettings.AutoSignInToChatServer = AutoSignInCheckBox.Checked

        ' A blank or all-space delivery cost is written back into the text box as "0", so the
        ' DefaultDeliveryCost setting saved later reads "0" instead of an empty string. For
        ' example, "  " becomes "0".
        If DeliveryCostMultiTypeTextBox.Text.Trim = "" Then DeliveryCostMultiTypeTextBox.Text = "0"
        ' Everything from here to Commit belongs to this transaction. The early exits below, and the
        ' Catch for an error on the way (a chat port that is no number, a database error), call
        ' RollBack before leaving.
        SQL.BeginTransaction()
        Try
            ' SQuery starts empty and is handed to every CreateSettingQuery call below. It is the
            ' only text executed at the single ExecuteNonQuery, so a setting reaches the database
            ' only through what those calls add to it.
            Dim SQuery As String = ""

            ' Combo indexes are saved one-based: the first item (index 0) stores 1, the second
            ' stores 2, and no selection (index -1) stores 0. The other model and type combos use
            ' the same +1. Perhitungan, ConfirmationInvoice and Periode are the exceptions and
            ' store the raw index.
            CreateSettingQuery(SQuery, EnumSettings.DefaultDeliveryCostType, DeliveryCostTypeMultiColumnComboBox.SelectedIndex + 1)
            CreateSettingQuery(SQuery, EnumSettings.DeliveryCostByKM, DeliveryCostByKMMultiTypeTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.DeliveryCostFormula, DeliveryFormulaMultiTypeTextBox.Text)

            ' Rich editors are saved as HTML through GetHtmlText, while the SMS templates further
            ' down use the plain Text property, so markup is kept only for mail and report bodies.
            CreateSettingQuery(SQuery, EnumSettings.TechnicianFieldReportReportBody, TechnicianFieldReportHtmlRichTextbox.GetHtmlText)
            CreateSettingQuery(SQuery, EnumSettings.TechnicianFieldReportReportTitle, TechnicianFieldReportTitleTextBox.Text)

            ' SYSTEM ACCOUNT NO'
            CreateSettingQuery(SQuery, EnumSettings.InventoryAccountNo, InventoryAccountNoMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.SalesAccountNo, SalesAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.SalesReturnAccountNo, SalesReturnAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.CustomerAccountNo, DefaultCustomerComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.DefaultPOSAkunSelisihKurs, AkunSelisihKursComboBox.SelectedValue)

            CreateSettingQuery(SQuery, EnumSettings.SalesDiscountAccountNo, SalesDiscountAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.GoodsInTransitAccountNo, GoodsInTransitAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.COGSAccountNo, COGSAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.AkunReturPembelian, PurchaseReturnAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.UnBilledGoodsAccountNo, UnBilledGoodsAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.BebanAccountNo, BebanMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.DPAccountNo, DPAccountNoMultiColumnComboBox.SelectedValue)
            ' MultiColumnComboBox2 feeds AkunReturJual and MultiColumnComboBox1 feeds
            ' AkunReturBeli. Rebinding either control changes which account these settings
            ' receive.
            CreateSettingQuery(SQuery, EnumSettings.AkunReturJual, MultiColumnComboBox2.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.ForeignExchangeAccountNo, ForeignExchangeAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.AkunDiscPenjualan, SalesDiscountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.PaymentAccountTypeAccountNo, PaymentMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.ARAccountNo, ARAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.FineAccountNo, FineAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.FineDiscountAccountNo, FineDiscountAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.PurchaseAccountNo, PurchaseAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.AkunReturBeli, MultiColumnComboBox1.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.PurchaseDiscountAccountNo, PurchaseDiscountAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.PurchaseDownPaymentAccountNo, PurchaseDPMultiColumnComboBox.SelectedValue)


            ' DELIVERY
            CreateSettingQuery(SQuery, EnumSettings.DefaultDeliveryCost, DeliveryCostMultiTypeTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.DefaultDeliveryChargeSalesAccountNo, DeliveryAccountMultiColumnComboBox.SelectedValue)


            ' PRODUCTION 
            CreateSettingQuery(SQuery, EnumSettings.ProductionAccountNo, ProductionAccountMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.QtyMinusAccountNo, QtyMinusAccountNoMultiColumnComboBox.SelectedValue)

            ' POS
            CreateSettingQuery(SQuery, EnumSettings.POSHeader, PosHeaderTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.POSFooter, POSFooterTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.DefaultDeliveryCostTaxAccountNo, DeliveryCostTaxMultiColumnComboBox.SelectedValue)
            CreateSettingQuery(SQuery, EnumSettings.QuickPointFormula, PointFormulaMultiTypeTextBox.Text)


            ' INVENTORY
            CreateSettingQuery(SQuery, EnumSettings.COGS, COGSComboBox.SelectedIndex + 1)
            ' Perhitungan keeps the raw index (0 or 1). After the commit, that same index chooses
            ' SQL.TransactionType.
            CreateSettingQuery(SQuery, EnumSettings.Perhitungan, PerhitunganComboBox.SelectedIndex)
            ' PriorityPurchase stores the Boolean of YesRadioButton alone; the other radio button
            ' of the pair is not read.
            CreateSettingQuery(SQuery, EnumSettings.PriorityPurchase, YesRadioButton.Checked)


            ' SALES
            CreateSettingQuery(SQuery, EnumSettings.SalesFormat, SalesNoFormatTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.SalesreturnFormat, SalesReturnNoFormatTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.SalesquotationFormat, SalesQuotationNoFormatTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.SalesOrderFormat, SalesOrderNoFormatTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.DeliveryOrderFormat, DeliveryOrderNoFormatTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.ShipmentFormat, ShippingNoFormatTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.CustomerPaymentFormat, CustomerPaymentNoFormatTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.CustomerDownPaymentFormat, CustomerDownPaymentNoFormatTextBox.Text)

            ' PURCHASE

            CreateSettingQuery(SQuery, EnumSettings.PurchaseFormat, PurchaseNoFormatTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.PurchaseReturnFormat, PurchaseReturnFormatNoTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.PurchaseQuotationFormat, PurchaseQuotationFormatNoTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.PurchaseOrderFormat, PurchaseOrderFormatNoTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.ReceivedItemFormat, ReceivedItemFormatNoTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.ReceivingFormat, ReceivingFormatNoTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.SupplierPaymentFormat, SupplierPaymentFormatNoTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.SupplierDownPaymentFormat, SupplierDPFormatNoTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.TicketFormat, TicketNoFormatTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.SWOFormat, ServiceWorkOrderFormatTextBox.Text)


            CreateSettingQuery(SQuery, EnumSettings.CustomerTypeMembership, CustomerTypeMembershipTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.Present_Variable_AddOn_Spa, AddOnSpaTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.Present_Variable_AddOn_Karoke, AddonKarokeTextbox.Text)

            CreateSettingQuery(SQuery, EnumSettings.Present_Variable_Karoke, KarokeTextbox.Text)
            CreateSettingQuery(SQuery, EnumSettings.Present_Variable_Spa, SpaTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.ProductDefaultMembership, ProductDefaultMembershipMultiColumnComboBox.SelectedValue)

            CreateSettingQuery(SQuery, EnumSettings.PaymentCalculationCollectorKomisi, KolektorKomisiMultiTypeTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.PaymentCalculationSalesmanKomisi, SalesmanKomisiMultiTypeTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.DiscFormula, DiscFormulaMultiTypeTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.ShipmentModel, ShippingModelComboBox.SelectedIndex + 1)
            CreateSettingQuery(SQuery, EnumSettings.ReceivingModel, ReceivingModelComboBox.SelectedIndex + 1)


            ''BEGIN CREATE QUERY VOUCHER POS
            CreateSettingQuery(SQuery, EnumSettings.VoucherFormula, VoucherFormulaMultiTypeTextBox.Text)
            ''END CREATE QUERY VOUCHER POS

            CreateSettingQuery(SQuery, EnumSettings.POSDebitCardFee, POSDebitCardMultiTypeTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.POSCreditCardFee, POSCreditCardMultiTypeTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.NilaiTukarPoinToUang, NilaiTukarPoinMultiTypeTextBox.Text)

            ' VerificationMetode, TaxCalculationType, FingerCount and PriceLevel all follow the
            ' one-based rule: a first choice is saved as 1.
            CreateSettingQuery(SQuery, EnumSettings.VerificationMetode, VerificationMetodComboBox.SelectedIndex + 1)

            CreateSettingQuery(SQuery, EnumSettings.TaxCalculationType, TaxCalcTypeMultiColumnComboBox.SelectedIndex + 1)

            CreateSettingQuery(SQuery, EnumSettings.FingerCount, JumlahJariComboBox.SelectedIndex + 1)

            CreateSettingQuery(SQuery, EnumSettings.PriceLevel, PriceLevelComboBox.SelectedIndex + 1)

            ' Currency stores SelectedValue, like the account combos, and not an index.
            CreateSettingQuery(SQuery, EnumSettings.Currency, CurrencyComboBox.SelectedValue)

            CreateSettingQuery(SQuery, EnumSettings.BeforeExpiredReminder, BeforeTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.AfterExpiredAlert, AfterExpiredTextBox.Text)


            CreateSettingQuery(SQuery, EnumSettings.LotteryFormula, LotteryFormulaMultiTypeTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.GuestDiscount, GuestmemberdiscountMultiTypeTextBox.Text)


            CreateSettingQuery(SQuery, EnumSettings.SMTPHost, SMTPHostTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.SMTPPort, SMTPPortTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.FromEmail, FromEmailTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.EmailPassword, EmailPasswordTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.ToEmail, ToEmailTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.CCEmail, CCTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.BCCEmail, BCCTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.SubjectEmail, SubjectTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.CancelPOSTemplate, CancelMailHtmlRichTextbox.GetHtmlText)
            CreateSettingQuery(SQuery, EnumSettings.VoidPOSTemplate, VoidMailHtmlRichTextbox.GetHtmlText)
            CreateSettingQuery(SQuery, EnumSettings.TicketEmailTemplate, TicketMailHtmlRichTextbox.GetHtmlText)
            CreateSettingQuery(SQuery, EnumSettings.SMSTicketTemplate, SMSTicketRichTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.TicketResponseEmailTemplate, TicketResponseTemplateHtmlRichTextbox.GetHtmlText)
            CreateSettingQuery(SQuery, EnumSettings.SWOEmailTemplate, SWOMailHtmlRichTextbox.GetHtmlText)
            CreateSettingQuery(SQuery, EnumSettings.SWOFromTicketEmailTemplate, SWOMailFromTicketHtmlRichTextbox.GetHtmlText)
            ' Check boxes are passed as Booleans here and at AmbilMemberOnline and
            ' ServiceIncludeTax. AllowMinus below is instead converted to 1 or 0 before the call.
            CreateSettingQuery(SQuery, EnumSettings.CancelPOSMustSameUser, CancelPOSMustSameUserCheckBox.Checked)
            ' Text.ToString on these SMS templates returns the same plain string as Text.
            CreateSettingQuery(SQuery, EnumSettings.BirthDaySMSTemplate, BirthdaySMSRichTextBox.Text.ToString)
            CreateSettingQuery(SQuery, EnumSettings.ReminderSMSTemplate, ReminderSalesDueDateRichTextBox.Text.ToString)
            CreateSettingQuery(SQuery, EnumSettings.MemberExpiredSMSTemplate, MemberExpiredRichTextBox.Text.ToString)

            CreateSettingQuery(SQuery, EnumSettings.DefaultSalesmanORFormula, DefaultSalesmanORFormulaMultiTypeTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.TicketSubject, TicketSubjectTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.TicketRespone, TicketResponeseSubjectTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.SWOSubject, ServiceWorkOrderSubjectTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.SWOFromTicketSubject, ServiceWorkOrderFromTicketSubjectTextBox.Text)

            ' ConfirmationInvoice stores the raw zero-based index, unlike ServerType on the next
            ' line, which adds 1.
            CreateSettingQuery(SQuery, EnumSettings.ConfirmationInvoice, ConfirmationDefaultSettingComboBox.SelectedIndex)
            CreateSettingQuery(SQuery, EnumSettings.ServerType, ServerTypeMultiColumnComboBox.SelectedIndex + 1)
            CreateSettingQuery(SQuery, EnumSettings.AmbilMemberOnline, AmbilMemberOnlineCheckBox.Checked)
            CreateSettingQuery(SQuery, EnumSettings.ServerConnectionString, ServerConnectionStringMultiTypeTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.ModPoin, ModPoinMultiTypeTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.POSQueueType, POSQueueTypeMultiColumnComboBox.SelectedIndex + 1)
            ' NumericUpDown.Value is a Decimal, so this delay and the compression percent below
            ' are passed as numbers, not text.
            CreateSettingQuery(SQuery, EnumSettings.PrintTimeDelay, PrintTimeNumericUpDown.Value)
            ' The CC list is trimmed of outer spaces before saving; spaces between addresses stay
            ' as typed.
            CreateSettingQuery(SQuery, EnumSettings.CCEmailPOSByModule, PrintCCMultiTypeTextBox.Text.Trim)
            CreateSettingQuery(SQuery, EnumSettings.POSDiscountType, POSDiscountTypeMultiColumnComboBox.SelectedIndex + 1)
            CreateSettingQuery(SQuery, EnumSettings.DiscountMemberValidFor, DiscountMemberValidForMultiColumnComboBox.SelectedIndex + 1)

            CreateSettingQuery(SQuery, EnumSettings.ServiceTaxCalcType, ServiceTaxCalcTypeMultiColumnComboBox.SelectedIndex + 1)
            CreateSettingQuery(SQuery, EnumSettings.PB1CalKType, PB1CalcTypeMultiColumnComboBox.SelectedIndex + 1)

            CreateSettingQuery(SQuery, EnumSettings.ServiceIncludeTax, ServiceIncludeTaxCheckBox.Checked)


            ' A blank chat port is stored as 0. Any other text must parse as an integer, or CInt
            ' throws and the save is rolled back.
            CreateSettingQuery(SQuery, EnumSettings.ChatPort, If(ChatPortTextBox.Text.Trim <> "", CInt(ChatPortTextBox.Text), 0))
            ' The chat address is saved as typed and pairs with the port stored just above.
            CreateSettingQuery(SQuery, EnumSettings.ChatAddress, ChatAddressTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.ImageCompressionPercent, ImageCompressionPercentNumericUpDown.Value)

            CreateSettingQuery(SQuery, EnumSettings.SMSAPI, SMSAPITextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.SMSUsername, SMSUserNameTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.SMSPassword, SMSPasswordMultiTypeTextBox.Text)

            ' Periode also stores the raw index, so the first dashboard period is saved as 0.
            CreateSettingQuery(SQuery, EnumSettings.Periode, PeriodeDashboardComboBox.SelectedIndex)

            CreateSettingQuery(SQuery, EnumSettings.QRCodeFormat, QRCodeFormatTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.SMSPenjualanHarian, SMSPenjualanHarianRichTextBox.Text)

            CreateSettingQuery(SQuery, EnumSettings.ForgotPasswordSubject, ForgetPaswwordSubjectTextBox.Text)
            CreateSettingQuery(SQuery, EnumSettings.ForgotPasswordEmailTemplate, ForgotPasswordHtmlRichTextbox.GetHtmlText)
            CreateSettingQuery(SQuery, EnumSettings.ForgotPasswordSMSTemplate, ForgetPasswordSMSRichTextBox.Text)

            ' Converted explicitly: checked stores 1, unchecked stores 0.
            CreateSettingQuery(SQuery, EnumSettings.AllowMinus, If(AllowMinusCheckBox.Checked, 1, 0))

            ' LoadPictureOnline is "0" for local and "1" for online. The upload and image URLs are written
            ' only for online storage. If neither radio button is checked, no LoadPictureOnline row is
            ' written. The local image folder is likewise saved only when LocalRadioButton is checked.
            If LocalRadioButton.Checked Then
                CreateSettingQuery(SQuery, EnumSettings.LoadPictureOnline, "0")
            ElseIf OnlineRadioButton.Checked Then
                CreateSettingQuery(SQuery, EnumSettings.LoadPictureOnline, "1")
                CreateSettingQuery(SQuery, EnumSettings.UploadImageURL, UploadImageURLTextBox.Text)
                CreateSettingQuery(SQuery, EnumSettings.ImageURL, ImageURLTextBox.Text)

            End If


            ' All setting statements run in one call within the open transaction. If any earlier
            ' CreateSettingQuery call throws, control jumps to the Catch before this line and
            ' nothing from the batch runs.
            SQL.ExecuteNonQuery(CommandType.Text, SQuery, Nothing, True)


            ' The company profile is updated only when one is loaded. With none, this part is
            ' skipped and the save carries on without it.
            If SQL.TheCompanyProfile IsNot Nothing Then
                SQL.TheCompanyProfile.CompanyName = CompanyNameTextBox.Text
                SQL.TheCompanyProfile.Address = AddressTextBox.Text
                SQL.TheCompanyProfile.FirstPhoneNumber = Phone1MultiTypeTextBox.Text
                SQL.TheCompanyProfile.SecondPhoneNumber = Phone2MultiTypeTextBox.Text
                SQL.TheCompanyProfile.FirstFaxNumber = FaxMultiTypeTextBox.Text
                SQL.TheCompanyProfile.Email = EmailTextBox.Text
                SQL.TheCompanyProfile.WebAddress = WebsiteTextBox.Text
                SQL.TheCompanyProfile.Logo = LogoTextBox.Text
                SQL.TheCompanyProfile.NPWP = CompanyNPWPTextBox.Text
                SQL.TheCompanyProfile.MerchantID = MerchantIDTextBox.Text

                ' The profile is handed over while the transaction is still open, before Commit,
                ' so a later failure rolls it back along with the settings.
                SQL.AddUpdateTransactionObject(SQL.TheCompanyProfile)
            End If


            ' Gathers the templates of every document kind into one list. OfType keeps only
            ' InvoiceTemplate items, so any other object in a list box is dropped. The Count
            ' checks merely skip empty boxes.
            Dim listInvoice As New List(Of ZENTAVIO.InvoiceTemplate)

            ' The order of these AddRange calls is the order of templates in the list given to
            ' SaveInvoiceTemplate.
            If SalesInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(SalesInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If PurchaseInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(PurchaseInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If SalesReturnInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(SalesReturnInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If PurchaseReturnInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(PurchaseReturnInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If ProductionInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(ProductionInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)

            If SWOInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(SWOInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)

            If SalesDOInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(SalesDOInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If FakturPajakListBox.Items.Count > 0 Then listInvoice.AddRange(FakturPajakListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If CustomerDPInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(CustomerDPInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If SalesQuotationInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(SalesQuotationInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If SOListBox.Items.Count > 0 Then listInvoice.AddRange(SOListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If DOInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(DOInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If ShippingInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(ShippingInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If CustomerPaymentInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(CustomerPaymentInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If CustomerPaymentInstallmentInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(CustomerPaymentInstallmentInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)

            If SupplierDPInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(SupplierDPInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If PurchaseRequistionInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(PurchaseRequistionInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If POInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(POInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If RIInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(RIInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If ReceivingInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(ReceivingInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If SupplierPaymentInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(SupplierPaymentInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If OtherDepositInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(OtherDepositInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If OtherPaymentInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(OtherPaymentInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)

            If JournalInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(JournalInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)

            If ItemTransferINInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(ItemTransferINInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If ItemTransferOutInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(ItemTransferOutInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If AdjustmentInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(AdjustmentInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)

            If BOMInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(BOMInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If WOInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(WOInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If WOFormulaInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(WOFormulaInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If WOMaterialInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(WOMaterialInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If MaterialReleaseInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(MaterialReleaseInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)
            If MaterialResultInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(MaterialResultInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)

            If SWOProsesListBox.Items.Count > 0 Then listInvoice.AddRange(SWOProsesListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)

            If TicketInvoiceListBox.Items.Count > 0 Then listInvoice.AddRange(TicketInvoiceListBox.Items.OfType(Of ZENTAVIO.InvoiceTemplate).ToList)

            ' Deletion runs before saving. If either call returns False, everything done so far is
            ' rolled back, settings and profile included, and the handler leaves with no message,
            ' keeping the form open. An empty listInvoice is still passed to SaveInvoiceTemplate.
            If SQL.DeleteInvoiceTemplate(False) Then
                If Not SQL.SaveInvoiceTemplate(listInvoice, False) Then
                    SQL.RollBack()
                    Exit Sub
                End If
            Else
                SQL.RollBack()
                Exit Sub
            End If

            ' The edit log entry is written inside the transaction, so it is kept only if Commit
            ' succeeds.
            SQL.InsertLog(EnumActionType.Edit)

            ' Past this point the database holds the new settings, profile and templates.
            SQL.Commit()
        Catch ex As Exception
            ' This covers thrown errors and a failing Commit alike. After the message the handler
            ' leaves, so the local config, theme and caches below are untouched. MySettings
            ' properties assigned before the transaction keep their new in-memory values.
            SQL.RollBack()
            MsgBox(ex.Message, MsgBoxStyle.Critical, MessageboxTitle)
            Exit Sub
        End Try
        ' Local MySettings values are written out only here, after the database commit.
        MyConfig.SaveSettings()
        ' Setting the default skin changes the look of controls that follow the DevExpress default
        ' look and feel.
        UserLookAndFeel.Default.SkinName = ThemeComboBox.Text

        ' The main form's buttons are recoloured first; the loop below does the same for every
        ' open form.
        MainForm.SetbuttonBackColor()


        'refresh All setting and invoice template
        SQL.AllSettings = SQL.SelectTable(Of ZENTAVIO.Setting)()
        SQL.AllInvoiceTemplate = SQL.SelectTable(Of ZENTAVIO.InvoiceTemplate)()
        ' Mirrors the one-based COGS value saved in the transaction.
        SQL.COGSMethode = COGSComboBox.SelectedIndex + 1

        ' Index 0 maps to Automaticjurnal and 1 to Real. Any other index, such as -1 with nothing
        ' selected, leaves TransactionType as it was.
        If PerhitunganComboBox.SelectedIndex = 0 Then
            SQL.TransactionType = TransactionTypes.Automaticjurnal
        ElseIf PerhitunganComboBox.SelectedIndex = 1 Then
            SQL.TransactionType = TransactionTypes.Real
        End If


        ' Visits every open form, this one included, since it has not closed yet. FindListView
        ' runs outside the inner Try, so an exception from it is not caught there.
        For Each F In My.Application.OpenForms
            FindListView(F)
            ' Any exception from SetbuttonBackColor is swallowed, so one form failing does not
            ' stop the loop over the rest.
            Try
                F.SetbuttonBackColor()
            Catch ex As Exception

            End Try
        Next

        ' Reached only after a committed save; every failure path exited earlier with the form
        ' still open.
        Me.Close()
    End Sub

End Class
