' Fills the settings form when it first loads, drawing on two stores: the MySettings object for
' interface, path and printer options, and database setting rows reached through SQL. A single
' SQL.SelectTable call fetches the lookup tables and the Setting rows together. That mixed result
' is split with OfType: the lookup rows feed the combo boxes, and the Setting rows replace the
' shared SQL.AllSettings. Stored values are then pushed into controls through SetStringSetting,
' SetIntegerSetting, SQL.GetSetting and direct LINQ lookups over SQL.AllSettings, so the binding
' and the AllSettings assignment have to come first. Invoice templates from SQL.AllInvoiceTemplate
' then fill one list box per document type, and the handler ends by removing one tab page and
' reporting ready status.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Query
Imports BIS.SQLFramework
Imports IxroRel
Imports IxroRel.Control
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio
Imports System.Linq
Imports System.Drawing.Printing

Partial Public Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Runs when the form raises Load, before it is first shown. Nothing in this handler writes a
    ''' setting back: it only copies stored values into controls and list boxes, so every control's
    ''' state after Load reflects the stores at that moment.
    ''' </summary>
    Private Sub SettingForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' SetStatusLoading is skipped while IsInitializing is True, but the closing SetStatusReady
        ' call has no condition. Status therefore ends as ready either way, provided no exception
        ' escapes the handler before its last line.
        If Not IsInitializing Then
            Call SetStatusLoading()
        End If

        ' Pinning both MaximumSize and MinimumSize to the current Size makes the size the form has
        ' at Load the only size it can take, so the user cannot resize it.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        Call SetButtonBackColor()
        Call SetFormIcon(Me)

        ' InstalledPrinters is read by position from 0 to Count − 1. With no printers installed
        ' Count is 0, the loop body never runs and the list stays empty. These items are added
        ' before PrinterComboBox.Text is assigned from MySettings further down.
        For i As Integer = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
            PrinterComboBox.Items.Add(System.Drawing.Printing.PrinterSettings.InstalledPrinters(i))
        Next

        ' The DevExpress default SkinManager supplies the registered skins, and only each SkinName
        ' string is added. ThemeComboBox therefore holds plain names, not skin objects, and
        ' MySettings.Theme is later applied to it as text.
        Dim _listSkin As DevExpress.Skins.SkinContainerCollection = DevExpress.Skins.SkinManager.Default.Skins
        For c As Integer = 0 To _listSkin.Count - 1
            ThemeComboBox.Items.Add(_listSkin(c).SkinName)
        Next


        Call TagToolStrip()

        ' XtraTabPage2 becomes the open page before any data is loaded. XtraTabPage4 is only
        ' removed from the tab control at the very end of this handler, so this selection is not
        ' disturbed by that removal.
        XtraTabControl1.SelectedTabPage = XtraTabPage2
        ' From here to AbaikanProdukMultiTypeTextBox, MySettings values are copied into controls
        ' as they stand, with no range or blank checks. Only the transparency and reminder-day
        ' values pass through a conversion first.
        ThemeComboBox.Text = MySettings.Theme
        EmptyTextBox.Text = MySettings.EmptyMessage
        BrowseButton.Font = MySettings.ListViewFont
        ' The track bar receives CInt of the stored value, while TransparancyLabel shows the
        ' value's own ToString. The label therefore shows the stored value even where CInt has
        ' rounded it for the bar.
        TransparancyTrackBar.Value = CInt(MySettings.Transparancy)
        RefreshWhenQuickFilterCheckBox.Checked = MySettings.RefreshWhenQuickFilter
        PressEnterToSearchCheckBox.Checked = MySettings.PressEnterToSearch
        TransparancyLabel.Text = MySettings.Transparancy.ToString
        ToolbarCheckBox.Checked = MySettings.ToolBar
        CueTextBox.Text = MySettings.SearchCueText
        ServerNameTextBox.Text = MySettings.DefaultServerName
        DatabaseTextBox.Text = MySettings.DefaultDatabase
        ReportPathTextBox.Text = MySettings.ReportFolder
        ImageTextBox.Text = MySettings.ImageFolder
        IsDefaultPrinterCheckBox.Checked = MySettings.IsDefaultPrinter
        IsDefaultImageCheckBox.Checked = MySettings.IsDefaultImagePath
        IsDefaultReportCheckBox.Checked = MySettings.IsDefaultReportPath
        ' PrinterComboBox.Text is assigned after the installed printers were added at the top of
        ' the handler, so the list and the saved name are both in place once Load finishes.
        PrinterComboBox.Text = MySettings.DefaultPrinterName
        AutoSignInCheckBox.Checked = MySettings.AutoSignInToChatServer

        PopUpFormCheckBox.Checked = MySettings.PopUpForm

        PrintReturBeliSNTerpisahCheckBox.Checked = MySettings.PrintReturBeliSNTerpisah

        ' ReminderDay is turned into text with CStr for the text box; nothing here checks its
        ' range.
        ReminderDayTextBox.Text = CStr(MySettings.ReminderDay)

        AbaikanProdukMultiTypeTextBox.Text = MySettings.AbaikanDefaultJikaAdaProduk

        ' One SelectTable call with seven type arguments returns TaxCalcType, Currency, Tax,
        ' Setting, Customer, Account and Product rows in a single List(Of Object). Every later
        ' OfType call filters this same list by runtime type, so these seven lookups all come from
        ' this one call and share one snapshot.
        Dim listObjects As List(Of Object) = SQL.SelectTable(Of TaxCalcType, Currency, Tax, Setting, Customer, Account, Product)("")
        ' Only the Tax rows are kept in their own list; they feed
        ' DeliveryCostTaxMultiColumnComboBox further down.
        Dim listTax As List(Of Tax) = listObjects.OfType(Of Tax).ToList

        ' Customers are bound here, before SetStringSetting applies the stored DefaultCustomer
        ' value to this combo box further down.
        Binding.BindCustomerToComboBox(DefaultCustomerComboBox, listObjects.OfType(Of Customer).ToList, "")

        ' Keeps only accounts with TotalChild = 0, that is, accounts with no children, whose
        ' CashBank is None, Payments or ARAP. An account with TotalChild = 3 is dropped whatever
        ' its CashBank is, and a childless account with any other CashBank value is dropped too.
        ' Each account combo box below draws from this list except ARAccountMultiColumnComboBox.
        Dim listAccount As List(Of Account) = listObjects.OfType(Of Account).Where(Function(x) x.TotalChild = 0 AndAlso (x.CashBank = CashBankPosition.None OrElse x.CashBank = CashBankPosition.Payments OrElse x.CashBank = CashBankPosition.ARAP)).ToList

        ' Every bind passes listAccount.ToList, which builds a new List each time. The combo boxes
        ' share the Account objects but never the same list instance, so changing one combo's item
        ' list does not change another's.
        Binding.BindAccountToComboBox(AkunSelisihKursComboBox, listAccount.ToList)

        'Akun Default
        Call BindAccountToComboBox(InventoryAccountNoMultiColumnComboBox, listAccount.ToList)
        ' This block calls the unqualified BindAccountToComboBox, while the blocks around it go
        ' through Binding.BindAccountToComboBox. Each combo box in either form gets a fresh copy
        ' of the same filtered account list.
        Call BindAccountToComboBox(SalesAccountMultiColumnComboBox, listAccount.ToList)
        Call BindAccountToComboBox(SalesReturnAccountMultiColumnComboBox, listAccount.ToList)
        Call BindAccountToComboBox(SalesDiscountAccountMultiColumnComboBox, listAccount.ToList)
        Call BindAccountToComboBox(GoodsInTransitAccountMultiColumnComboBox, listAccount.ToList)
        Call BindAccountToComboBox(COGSAccountMultiColumnComboBox, listAccount.ToList)
        Call BindAccountToComboBox(PurchaseReturnAccountMultiColumnComboBox, listAccount.ToList)
        Call BindAccountToComboBox(UnBilledGoodsAccountMultiColumnComboBox, listAccount.ToList)
        Call BindAccountToComboBox(BebanMultiColumnComboBox, listAccount.ToList)
        Call BindAccountToComboBox(ProductionAccountMultiColumnComboBox, listAccount.ToList)
        Call BindAccountToComboBox(QtyMinusAccountNoMultiColumnComboBox, listAccount.ToList)

        ' TaxCalcTypeMultiColumnComboBox is later positioned by SelectedIndex, not by value. The
        ' stored TaxCalcTypeDefault therefore selects by position in the order these rows are
        ' bound here.
        Call BindTaxCalcTypeNoComboBox(TaxCalcTypeMultiColumnComboBox, listObjects.OfType(Of TaxCalcType).ToList)

        ' Currencies are bound before DefaultCurrencyID is applied through SelectedValue further
        ' down, so the bound items are present when that value is matched.
        Call BindCurrencyToComboBox(CurrencyComboBox, listObjects.OfType(Of Currency).ToList)

        Binding.BindAccountToComboBox(DPAccountNoMultiColumnComboBox, listAccount.ToList)
        Binding.BindAccountToComboBox(MultiColumnComboBox2, listAccount.ToList)
        Binding.BindAccountToComboBox(ForeignExchangeAccountMultiColumnComboBox, listAccount.ToList)

        Binding.BindAccountToComboBox(SalesDiscountMultiColumnComboBox, listAccount.ToList)
        Binding.BindAccountToComboBox(PaymentMultiColumnComboBox, listAccount.ToList)
        ' Receives every Account row rather than listAccount, together with
        ' EnumAccountType.AkunPiutang. The childless-account and CashBank filter above therefore
        ' does not apply to this combo box.
        Binding.BindAccountToComboBox(ARAccountMultiColumnComboBox, listObjects.OfType(Of Account).ToList, EnumAccountType.AkunPiutang)
        Binding.BindAccountToComboBox(FineAccountMultiColumnComboBox, listAccount.ToList)
        Binding.BindAccountToComboBox(FineDiscountAccountMultiColumnComboBox, listAccount.ToList)
        Binding.BindAccountToComboBox(PurchaseAccountMultiColumnComboBox, listAccount.ToList)
        Binding.BindAccountToComboBox(MultiColumnComboBox1, listAccount.ToList)
        Binding.BindAccountToComboBox(PurchaseDiscountAccountMultiColumnComboBox, listAccount.ToList)
        Binding.BindAccountToComboBox(PurchaseDPMultiColumnComboBox, listAccount.ToList)
        ' The only combo box bound to Tax rows. Its stored value is applied with SetIntegerSetting
        ' rather than SetStringSetting further down.
        Binding.BindTaxToComboBox(DeliveryCostTaxMultiColumnComboBox, listTax.ToList)

        Binding.BindAccountToComboBox(DeliveryAccountMultiColumnComboBox, listAccount.ToList)

        'Default Membership
        Call BindProductToComboBox(ProductDefaultMembershipMultiColumnComboBox, listObjects.OfType(Of Product).ToList, "")

        ' Replaces the shared SQL.AllSettings with the Setting rows just fetched. Every LINQ
        ' lookup further down queries SQL.AllSettings directly, so this assignment has to stay
        ' ahead of them. Placed after those lookups, it would leave them reading whatever list
        ' SQL.AllSettings held before.
        SQL.AllSettings = listObjects.OfType(Of Setting).ToList

        ' Each combo box handed to SetStringSetting here was bound to its items above, ahead of
        ' this call. The key is an EnumSettings member, and the trailing False is the same on
        ' every SetStringSetting and SetIntegerSetting call in this handler.
        Call SetStringSetting(InventoryAccountNoMultiColumnComboBox, EnumSettings.InventoryAccount, False)
        Call SetStringSetting(SalesAccountMultiColumnComboBox, EnumSettings.SalesAccount, False)
        Call SetStringSetting(SalesReturnAccountMultiColumnComboBox, EnumSettings.SalesReturnAccount, False)
        Call SetStringSetting(SalesDiscountAccountMultiColumnComboBox, EnumSettings.SalesDiscountAccount, False)
        Call SetStringSetting(GoodsInTransitAccountMultiColumnComboBox, EnumSettings.GoodsInTransitAccount, False)
        Call SetStringSetting(COGSAccountMultiColumnComboBox, EnumSettings.COGSAccount, False)
        Call SetStringSetting(PurchaseReturnAccountMultiColumnComboBox, EnumSettings.AkunReturPembelian, False)
        Call SetStringSetting(UnBilledGoodsAccountMultiColumnComboBox, EnumSettings.UnBilledGoodsAccount, False)
        Call SetStringSetting(BebanMultiColumnComboBox, EnumSettings.BebanAccount, False)
        Call SetStringSetting(ProductionAccountMultiColumnComboBox, EnumSettings.ProductionAccount, False)
        Call SetStringSetting(QtyMinusAccountNoMultiColumnComboBox, EnumSettings.QtyMinusAccount, False)

        Call SetStringSetting(DefaultCustomerComboBox, EnumSettings.DefaultCustomer, False)
        ' AkunSelisihKursComboBox was bound through Binding.BindAccountToComboBox near the top,
        ' right after the customers, and gets its stored value here.
        Call SetStringSetting(AkunSelisihKursComboBox, EnumSettings.DefaultPOSAkunSelisihKurs, False)

        Call SetStringSetting(DPAccountNoMultiColumnComboBox, EnumSettings.DPAccount, False)
        Call SetStringSetting(MultiColumnComboBox2, EnumSettings.AkunReturJual, False)
        Call SetStringSetting(ForeignExchangeAccountMultiColumnComboBox, EnumSettings.ForeignExchangeAccount, False)

        Call SetStringSetting(SalesDiscountMultiColumnComboBox, EnumSettings.AkunDiscPenjualan, False)
        Call SetStringSetting(PaymentMultiColumnComboBox, EnumSettings.PaymentAccount, False)
        Call SetStringSetting(ARAccountMultiColumnComboBox, EnumSettings.ARAccount, False)
        Call SetStringSetting(FineAccountMultiColumnComboBox, EnumSettings.FineAccount, False)
        Call SetStringSetting(FineDiscountAccountMultiColumnComboBox, EnumSettings.PurchaseFineDiscountAccount, False)
        Call SetStringSetting(PurchaseAccountMultiColumnComboBox, EnumSettings.PurchaseAccount, False)
        Call SetStringSetting(MultiColumnComboBox1, EnumSettings.AkunReturBeli, False)
        Call SetStringSetting(PurchaseDiscountAccountMultiColumnComboBox, EnumSettings.PurchaseDiscountAccount, False)
        Call SetStringSetting(PurchaseDPMultiColumnComboBox, EnumSettings.PurchaseDPAccount, False)

        ' POS header and footer texts go into plain text boxes through the same SetStringSetting
        ' path used for the account combo boxes.
        Call SetStringSetting(PosHeaderTextBox, EnumSettings.POSHeader, False)
        Call SetStringSetting(POSFooterTextBox, EnumSettings.POSFooter, False)
        ' DeliveryCostTax and DeliveryCostDefault are the only two values applied through
        ' SetIntegerSetting. Every other stored value in this handler goes through
        ' SetStringSetting, SQL.GetSetting or a direct lookup in SQL.AllSettings.
        Call SetIntegerSetting(DeliveryCostTaxMultiColumnComboBox, EnumSettings.DeliveryCostTax, False)
        Call SetStringSetting(DeliveryAccountMultiColumnComboBox, EnumSettings.DeliveryAccount, False)
        Call SetIntegerSetting(DeliveryCostMultiTypeTextBox, EnumSettings.DeliveryCostDefault, False)

        ' Formula settings such as PointFormula are loaded as raw text into multi-type text boxes,
        ' and nothing here checks or evaluates them.
        Call SetStringSetting(PointFormulaMultiTypeTextBox, EnumSettings.PointFormula, False)

        ' Document number formats follow, one text box per EnumSettings key: the sales side up to
        ' CustomerDownPaymentNoFormat, then the purchase side from PurchaseNoFormat to
        ' SupplierDPNoFormat.
        Call SetStringSetting(SalesNoFormatTextBox, EnumSettings.SalesNoFormat, False)
        Call SetStringSetting(SalesReturnNoFormatTextBox, EnumSettings.SalesReturnNoFormat, False)
        Call SetStringSetting(SalesQuotationNoFormatTextBox, EnumSettings.SalesQuotationNoFormat, False)
        Call SetStringSetting(SalesOrderNoFormatTextBox, EnumSettings.SalesOrderNoFormat, False)
        Call SetStringSetting(DeliveryOrderNoFormatTextBox, EnumSettings.DeliveryOrderNoFormat, False)
        Call SetStringSetting(ShippingNoFormatTextBox, EnumSettings.ShippingNoFormat, False)
        Call SetStringSetting(CustomerPaymentNoFormatTextBox, EnumSettings.CustomerPaymentNoFormat, False)
        Call SetStringSetting(CustomerDownPaymentNoFormatTextBox, EnumSettings.CustomerDownPaymentNoFormat, False)

        Call SetStringSetting(PurchaseNoFormatTextBox, EnumSettings.PurchaseNoFormat, False)
        Call SetStringSetting(PurchaseReturnFormatNoTextBox, EnumSettings.PurchaseReturnNoFormat, False)
        Call SetStringSetting(PurchaseQuotationFormatNoTextBox, EnumSettings.PurchaseQuotationNoFormat, False)
        Call SetStringSetting(PurchaseOrderFormatNoTextBox, EnumSettings.PurchaseOrderNoFormat, False)
        Call SetStringSetting(ReceivedItemFormatNoTextBox, EnumSettings.ReceivedItemNoFormat, False)
        Call SetStringSetting(ReceivingFormatNoTextBox, EnumSettings.ReceivingNoFormat, False)
        Call SetStringSetting(SupplierPaymentFormatNoTextBox, EnumSettings.SupplierPaymentNoFormat, False)
        Call SetStringSetting(SupplierDPFormatNoTextBox, EnumSettings.SupplierDPNoFormat, False)

        Call SetStringSetting(TicketNoFormatTextBox, EnumSettings.TicketNoFormat, False)
        Call SetStringSetting(ServiceWorkOrderFormatTextBox, EnumSettings.ServiceWorkOrderNoFormat, False)

        ' ProductDefaultMembershipMultiColumnComboBox was bound to the Product rows just before
        ' SQL.AllSettings was assigned, so its items exist when DefaultMemberProduct is applied.
        Call SetStringSetting(ProductDefaultMembershipMultiColumnComboBox, EnumSettings.DefaultMemberProduct, False)
        Call SetStringSetting(CustomerTypeMembershipTextBox, EnumSettings.DefaultMemberCustomerType, False)
        Call SetStringSetting(DiscFormulaMultiTypeTextBox, EnumSettings.DiscFormula, False)
        Call SetStringSetting(SalesmanKomisiMultiTypeTextBox, EnumSettings.SalesmanKomisiFormula, False)
        Call SetStringSetting(KolektorKomisiMultiTypeTextBox, EnumSettings.KolektorKomisiFormula, False)
        Call SetStringSetting(VoucherFormulaMultiTypeTextBox, EnumSettings.VoucherFormula, False)

        Call SetStringSetting(POSDebitCardMultiTypeTextBox, EnumSettings.PosLastDigitDebitCard, False)
        Call SetStringSetting(POSCreditCardMultiTypeTextBox, EnumSettings.PosLastDigitCreditCard, False)
        Call SetStringSetting(NilaiTukarPoinMultiTypeTextBox, EnumSettings.NilaiTukarPoin, False)

        Call SetStringSetting(AddOnSpaTextBox, EnumSettings.Addon_Spa_FormatNo, False)
        Call SetStringSetting(AddonKarokeTextbox, EnumSettings.Addon_Karoke_FormatNo, False)
        Call SetStringSetting(SpaTextBox, EnumSettings.Spa_FormatNo, False)
        Call SetStringSetting(KarokeTextbox, EnumSettings.Karoke_FormatNo, False)
        Call SetStringSetting(LotteryFormulaMultiTypeTextBox, EnumSettings.LotteryFormula, False)

        Call SetStringSetting(DeliveryFormulaMultiTypeTextBox, EnumSettings.DeliveryFormula, False)

        Call SetStringSetting(DeliveryCostByKMMultiTypeTextBox, EnumSettings.DeliveryCostByKM, False)

        ' VerificationMetod is stored 1-based while SelectedIndex is 0-based, hence the − 1: a
        ' stored "2" gives index 1, the second item. The stored text has to convert with CInt, and
        ' text that cannot convert raises InvalidCastException, which is not caught here.
        VerificationMetodComboBox.SelectedIndex = CInt(SQL.GetSetting(EnumSettings.VerificationMetod)) - 1

        ' CDbl yields a Double, which is narrowed to the Integer SelectedIndex by implicit
        ' conversion. A stored "3" becomes 3.0, then 2.0 after the − 1, and selects index 2, the
        ' third price level.
        PriceLevelComboBox.SelectedIndex = CDbl(SQL.GetSetting(EnumSettings.DefaultLevelPrice)) - 1

        ' DefaultCurrencyID is applied through SelectedValue, so it is matched against the bound
        ' currencies' values instead of a position. A Nothing or blank value leaves
        ' CurrencyComboBox with whatever selection the binding gave it.
        Dim defaultCurrency As String = SQL.GetSetting(EnumSettings.DefaultCurrencyID)
        If defaultCurrency IsNot Nothing AndAlso defaultCurrency.Trim <> "" Then
            CurrencyComboBox.SelectedValue = CInt(defaultCurrency)
        End If

        ' FingerCount follows the same 1-based rule: a stored "1" selects the first item in
        ' JumlahJariComboBox.
        JumlahJariComboBox.SelectedIndex = CDbl(SQL.GetSetting(EnumSettings.FingerCount)) - 1

        ' The Timer and WaktuRubahStatusKeExpired values are loaded as text into text boxes and
        ' are not parsed as numbers here.
        Call SetStringSetting(BeforeTextBox, EnumSettings.Timer, False)
        Call SetStringSetting(AfterExpiredTextBox, EnumSettings.WaktuRubahStatusKeExpired, False)

        Call SetStringSetting(GuestmemberdiscountMultiTypeTextBox, EnumSettings.GuestmemberdiscountMultiTypeTextBox, False)
        Call SetStringSetting(UploadImageURLTextBox, EnumSettings.UploadImageURLTextBox, False)

        ' Positional, like VerificationMetod: a stored "1" selects the first TaxCalcType in the
        ' order it was bound above, whatever that row's own ID is.
        TaxCalcTypeMultiColumnComboBox.SelectedIndex = CDbl(SQL.GetSetting(EnumSettings.TaxCalcTypeDefault)) - 1

        Call SetStringSetting(SMSPasswordMultiTypeTextBox, EnumSettings.SMSPassword, False)

        ' The mail settings (host, port, sender, password, recipients, CC, BCC and subject) are
        ' all loaded as strings, and SMTPPort stays text here rather than being parsed.
        Call SetStringSetting(SMTPHostTextBox, EnumSettings.SMTPHost, False)
        Call SetStringSetting(SMTPPortTextBox, EnumSettings.SMTPPort, False)
        Call SetStringSetting(FromEmailTextBox, EnumSettings.FromEmail, False)
        Call SetStringSetting(EmailPasswordTextBox, EnumSettings.FromEmailPassword, False)
        Call SetStringSetting(ToEmailTextBox, EnumSettings.ToEmail, False)
        Call SetStringSetting(CCTextBox, EnumSettings.CC, False)
        Call SetStringSetting(BCCTextBox, EnumSettings.BCC, False)
        Call SetStringSetting(SubjectTextBox, EnumSettings.Subject, False)

        Call SetStringSetting(TechnicianFieldReportTitleTextBox, EnumSettings.TechnicianFieldReportTitle, False)
        ' HTML templates are copied from SQL.GetSetting into HtmlRichEditControl.HtmlText exactly
        ' as stored, with no trimming or conversion.
        TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.HtmlText = SQL.GetSetting(EnumSettings.TechnicianFieldReportTemplate)

        CancelMailHtmlRichTextbox.HtmlRichEditControl.HtmlText = SQL.GetSetting(EnumSettings.CancelMail)
        VoidMailHtmlRichTextbox.HtmlRichEditControl.HtmlText = SQL.GetSetting(EnumSettings.VoidMail)

        TicketMailHtmlRichTextbox.HtmlRichEditControl.HtmlText = SQL.GetSetting(EnumSettings.TicketMail)
        ' SMS templates go into plain rich text boxes through Text, not HtmlText, so they are kept
        ' as raw text rather than rendered as HTML.
        SMSTicketRichTextBox.Text = SQL.GetSetting(EnumSettings.SMSTicket)
        TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.HtmlText = SQL.GetSetting(EnumSettings.TicketResponseTemplate)

        SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.HtmlText = SQL.GetSetting(EnumSettings.SWOMailFromTicket)
        SWOMailHtmlRichTextbox.HtmlRichEditControl.HtmlText = SQL.GetSetting(EnumSettings.SWOMail)

        SMSPenjualanHarianRichTextBox.Text = SQL.GetSetting(EnumSettings.SMSPenjualanHarian)

#Disable Warning BC42016 ' Conversi dari 'String' ke 'Boolean' bersifat implisit.
        ' Kept as a String so that the assignment to Checked relies on the implicit
        ' String-to-Boolean conversion silenced by the #Disable Warning directive. "True" or
        ' "False" in any letter case convert directly, and numeric text converts with non-zero as
        ' True, so "1" checks the box and "0" clears it.
        Dim cancelPOS As String = SQL.GetSetting(EnumSettings.CancelPOSMustSameUser)
        ' Because of Trim, whitespace-only text counts as blank, and the box is left unchecked
        ' without trying a conversion.
        If cancelPOS.Trim <> "" Then
            Try
                CancelPOSMustSameUserCheckBox.Checked = cancelPOS
            Catch ex As Exception
                ' Text that cannot convert, such as "yes", raises InvalidCastException on the
                ' assignment above. It is caught here, and the box is left unchecked.
                CancelPOSMustSameUserCheckBox.Checked = False
            End Try
        Else
            CancelPOSMustSameUserCheckBox.Checked = False
        End If
#Enable Warning BC42016 ' Conversi dari 'String' ke 'Boolean' bersifat implisit.


        ' Birthday, sales-due-date reminder and member-expiry SMS templates are plain text, loaded
        ' the same way as the ticket SMS above.
        BirthdaySMSRichTextBox.Text = SQL.GetSetting(EnumSettings.BirthdaySMS)
        ReminderSalesDueDateRichTextBox.Text = SQL.GetSetting(EnumSettings.SMSReminderSalesDueDate)
        MemberExpiredRichTextBox.Text = SQL.GetSetting(EnumSettings.MemberExpiredSMS)

        Call SetStringSetting(DefaultSalesmanORFormulaMultiTypeTextBox, EnumSettings.DefaultSalesmanORFormula, False)
        Call SetStringSetting(TicketSubjectTextBox, EnumSettings.TicketSubject, False)
        Call SetStringSetting(TicketResponeseSubjectTextBox, EnumSettings.TicketResponseSubject, False)
        Call SetStringSetting(ServiceWorkOrderSubjectTextBox, EnumSettings.ServiceWorkOrderSubjectTextBox, False)
        Call SetStringSetting(ServiceWorkOrderFromTicketSubjectTextBox, EnumSettings.ServiceWorkOrderFromTicketSubjectTextBox, False)

        Call SetStringSetting(PrintCCMultiTypeTextBox, EnumSettings.PrintCCMultiTypeTextBox, False)
        Call SetStringSetting(ImageURLTextBox, EnumSettings.ImageURLTextBox, False)

#Disable Warning BC42016 ' Conversi dari 'String' ke 'Boolean' bersifat implisit.
        ' Same conversion rules as CancelPOSMustSameUser: convertible text sets
        ' AmbilMemberOnlineCheckBox, while blank or unconvertible text leaves it unchecked.
        Dim renewMemberOnline As String = SQL.GetSetting(EnumSettings.RenewMemberOnline)

        If renewMemberOnline.Trim <> "" Then
            Try
                AmbilMemberOnlineCheckBox.Checked = renewMemberOnline
            Catch ex As Exception
                AmbilMemberOnlineCheckBox.Checked = False
            End Try
        Else
            AmbilMemberOnlineCheckBox.Checked = False
        End If
#Enable Warning BC42016 ' Conversi dari 'String' ke 'Boolean' bersifat implisit.

        Call SetStringSetting(ServerConnectionStringMultiTypeTextBox, EnumSettings.ServerConnectioString, False)
        Call SetStringSetting(ModPoinMultiTypeTextBox, EnumSettings.ModPoint, False)

        ' Counts the rows in COGSAverage first and, only if that table is empty, in COGSFifo. Once
        ' either table holds any row, COGSComboBox is disabled, so the costing choice cannot be
        ' changed from this form; with both tables empty it stays editable. The stored COGS value
        ' is still loaded into the combo box further down in both cases.
        If SQL.SelectRecord("COUNT", DbTable.COGSAverage, "*") > 0 Then
            COGSComboBox.Enabled = False
        ElseIf SQL.SelectRecord("COUNT", DbTable.COGSFifo, "*") > 0 Then
            COGSComboBox.Enabled = False
        Else
            COGSComboBox.Enabled = True
        End If


        ' settingsQuery is a deferred LINQ query that is reassigned for each setting below. Count
        ' runs it once and ToList(0) runs it again to take the first match; if SQL.AllSettings
        ' held two rows with the same ID, the first would win and the rest would be ignored.
        Dim settingsQuery As IEnumerable(Of Setting)
        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.PriorityPurchase
                        Select mr

        ' When no PriorityPurchase row exists, this code sets neither radio button, and both keep
        ' their designer state.
        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            ' CBool on the stored text: "True" or "1" selects YesRadioButton, and "False" or "0"
            ' selects NoRadioButton.
            If CBool(settingRow.SettingValue) Then
                YesRadioButton.Checked = True
            Else
                NoRadioButton.Checked = True
            End If
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.PeriodeDashboard
                        Select mr

        If settingsQuery.Count > 0 Then
            ' Unlike most index settings here, PeriodeDashboard is stored 0-based and used without
            ' the − 1, so "0" selects the first item. A missing row leaves the combo box's current
            ' selection alone.
            PeriodeDashboardComboBox.SelectedIndex = CInt(settingsQuery.ToList(0).SettingValue)
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.COGS
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            ' Stored 1-based: "1" selects the first COGS item and "2" the second. This still runs
            ' when COGSComboBox was disabled above, so the existing costing choice is shown either
            ' way.
            COGSComboBox.SelectedIndex = CInt(settingRow.SettingValue) - 1
        End If


        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.ModelPengiriman
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            ' The shipping model, and the receiving model in the next lookup, are stored 1-based.
            ' When their row is missing, each combo box keeps its current selection.
            ShippingModelComboBox.SelectedIndex = CInt(settingRow.SettingValue) - 1
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.ModelPenerimaan
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            ReceivingModelComboBox.SelectedIndex = CInt(settingRow.SettingValue) - 1
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.PerhitunganSatuan2
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            ' PerhitunganSatuan2 maps False to index 0 and True to index 1, so this combo box
            ' needs its two items in that order.
            If Not CBool(settingRow.SettingValue) Then
                PerhitunganComboBox.SelectedIndex = 0
            Else
                PerhitunganComboBox.SelectedIndex = 1
            End If
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.DefaultComfirmationSetting
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            ' SettingValue is assigned straight to SelectedIndex through implicit conversion. It
            ' is 0-based, so "0" selects the first item, and a missing row also selects index 0.
            ConfirmationDefaultSettingComboBox.SelectedIndex = settingRow.SettingValue
        Else
            ConfirmationDefaultSettingComboBox.SelectedIndex = 0
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.DeliveryCostType
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            ' 1-based when the row exists, so "2" selects index 1; a missing row selects index 0,
            ' the first delivery cost type.
            DeliveryCostTypeMultiColumnComboBox.SelectedIndex = CInt(settingRow.SettingValue) - 1
        Else
            DeliveryCostTypeMultiColumnComboBox.SelectedIndex = 0
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.Print_Time
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            ' A blank Print_Time leaves PrintTimeNumericUpDown at its current value. Otherwise
            ' CDec parses the text, so a stored "3" sets the control to 3.
            If settingRow.SettingValue.Trim = "" Then
            Else
                PrintTimeNumericUpDown.Value = CDec(settingRow.SettingValue)
            End If
        Else

        End If


        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.ImageCompression
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            ' Same rule as Print_Time: a blank value leaves the control alone, and anything else
            ' is parsed with CDec, so "75" gives 75.
            If Not settingRow.SettingValue.Trim = "" Then
                ImageCompressionPercentNumericUpDown.Value = CDec(settingRow.SettingValue)
            End If
        End If

        ' Company fields are copied only when SQL.TheCompanyProfile is set. Otherwise all these
        ' text boxes keep their designer contents.
        If SQL.TheCompanyProfile IsNot Nothing Then
            CompanyNameTextBox.Text = SQL.TheCompanyProfile.CompanyName
            AddressTextBox.Text = SQL.TheCompanyProfile.Address
            Phone1MultiTypeTextBox.Text = SQL.TheCompanyProfile.FirstPhoneNumber
            Phone2MultiTypeTextBox.Text = SQL.TheCompanyProfile.SecondPhoneNumber
            FaxMultiTypeTextBox.Text = SQL.TheCompanyProfile.FirstFaxNumber
            EmailTextBox.Text = SQL.TheCompanyProfile.Email
            WebsiteTextBox.Text = SQL.TheCompanyProfile.WebAddress
            LogoTextBox.Text = SQL.TheCompanyProfile.Logo
            CompanyNPWPTextBox.Text = SQL.TheCompanyProfile.NPWP
            MerchantIDTextBox.Text = SQL.TheCompanyProfile.MerchantID
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.ServerType
                        Select mr

        ' ServerType and the five index settings that follow share one pattern: a non-empty value
        ' is stored 1-based and selects index value − 1, while an empty value or a missing row
        ' selects index 0. Only an exactly empty string counts as empty, because this check does
        ' not Trim the value.
        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            If settingRow.SettingValue <> "" Then
                ServerTypeMultiColumnComboBox.SelectedIndex = CInt(settingRow.SettingValue) - 1
            Else
                ServerTypeMultiColumnComboBox.SelectedIndex = 0
            End If
        Else
            ServerTypeMultiColumnComboBox.SelectedIndex = 0
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.POSQueueType
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            If settingRow.SettingValue <> "" Then
                ' A stored "2" selects index 1, the second queue type; the POSDiscountType lookup
                ' that follows works the same way.
                POSQueueTypeMultiColumnComboBox.SelectedIndex = CInt(settingRow.SettingValue) - 1
            Else
                POSQueueTypeMultiColumnComboBox.SelectedIndex = 0
            End If
        Else
            POSQueueTypeMultiColumnComboBox.SelectedIndex = 0
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.POSDiscountType
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            If settingRow.SettingValue <> "" Then
                POSDiscountTypeMultiColumnComboBox.SelectedIndex = CInt(settingRow.SettingValue) - 1
            Else
                POSDiscountTypeMultiColumnComboBox.SelectedIndex = 0
            End If
        Else
            POSDiscountTypeMultiColumnComboBox.SelectedIndex = 0
        End If


        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.DiscountMemberValidFor
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            If settingRow.SettingValue <> "" Then
                ' DiscountMemberValidFor, ServiceTaxCalcType and PB1CalcType all follow the
                ' 1-based rule with index 0 as the fallback.
                DiscountMemberValidForMultiColumnComboBox.SelectedIndex = CInt(settingRow.SettingValue) - 1
            Else
                DiscountMemberValidForMultiColumnComboBox.SelectedIndex = 0
            End If
        Else
            DiscountMemberValidForMultiColumnComboBox.SelectedIndex = 0
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.ServiceTaxCalcType
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            If settingRow.SettingValue <> "" Then
                ServiceTaxCalcTypeMultiColumnComboBox.SelectedIndex = CInt(settingRow.SettingValue) - 1
            Else
                ServiceTaxCalcTypeMultiColumnComboBox.SelectedIndex = 0
            End If
        Else
            ServiceTaxCalcTypeMultiColumnComboBox.SelectedIndex = 0
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.PB1CalcType
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            If settingRow.SettingValue <> "" Then
                PB1CalcTypeMultiColumnComboBox.SelectedIndex = CInt(settingRow.SettingValue) - 1
            Else
                PB1CalcTypeMultiColumnComboBox.SelectedIndex = 0
            End If
        Else
            PB1CalcTypeMultiColumnComboBox.SelectedIndex = 0
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.ServiceIncludeTaxDefault
                        Select mr

        ' Unlike the other Boolean settings here, ServiceIncludeTaxDefault makes the box checked
        ' when the value is empty or the row is missing.
        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            If settingRow.SettingValue <> "" Then
                ServiceIncludeTaxCheckBox.Checked = CBool(settingRow.SettingValue)
            Else
                ServiceIncludeTaxCheckBox.Checked = True
            End If
        Else
            ServiceIncludeTaxCheckBox.Checked = True
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.Chat_Address
                        Select mr

        If settingsQuery.Count > 0 Then
            ' Chat_Address is copied without any blank handling, and a missing row leaves the text
            ' box as it was.
            ChatAddressTextBox.Text = settingsQuery.ToList(0).SettingValue
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.Chat_Port
                        Select mr

        If settingsQuery.Count > 0 Then
            Dim settingRow As Setting = settingsQuery.ToList(0)
            If settingRow.SettingValue <> "" Then
                ' The port passes through CInt and back to text by implicit conversion, which
                ' normalises it: a stored "08080" shows as "8080".
                ChatPortTextBox.Text = CInt(settingRow.SettingValue)
            End If

        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.AllowMinus
                        Select mr

        If settingsQuery.Count > 0 Then

            Dim settingRow As Setting = settingsQuery.ToList(0)
            If settingRow.SettingValue <> "" Then
                ' AllowMinus makes the box unchecked when the value is empty or missing, the
                ' opposite default from ServiceIncludeTaxDefault.
                AllowMinusCheckBox.Checked = CBool(settingRow.SettingValue)
            Else
                AllowMinusCheckBox.Checked = False
            End If
        Else
            AllowMinusCheckBox.Checked = False
        End If

        settingsQuery = From mr As Setting In SQL.AllSettings
                        Where mr.ID = EnumSettings.LoadPictureOnline
                        Select mr

        If settingsQuery.Count > 0 Then

            Dim settingRow As Setting = settingsQuery.ToList(0)
            If settingRow.SettingValue <> "" Then
                ' A True LoadPictureOnline selects Online. False, blank, or a missing row all select
                ' Local, so exactly one of the two radio buttons ends up checked.
                If CBool(settingRow.SettingValue) Then
                    OnlineRadioButton.Checked = True
                Else
                    LocalRadioButton.Checked = True
                End If
            Else
                LocalRadioButton.Checked = True
            End If
        Else
            LocalRadioButton.Checked = True
        End If


        ' DisplayMember is set before any items are added, so each list box shows the
        ' InvoiceTemplate member named by DbColumns.ReportName instead of the object's ToString
        ' text.
        SalesInvoiceListBox.DisplayMember = DbColumns.ReportName
        PurchaseInvoiceListBox.DisplayMember = DbColumns.ReportName
        SalesReturnInvoiceListBox.DisplayMember = DbColumns.ReportName
        PurchaseReturnInvoiceListBox.DisplayMember = DbColumns.ReportName
        ProductionInvoiceListBox.DisplayMember = DbColumns.ReportName
        SWOInvoiceListBox.DisplayMember = DbColumns.ReportName
        SalesDOInvoiceListBox.DisplayMember = DbColumns.ReportName
        FakturPajakListBox.DisplayMember = DbColumns.ReportName
        CustomerDPInvoiceListBox.DisplayMember = DbColumns.ReportName
        SalesQuotationInvoiceListBox.DisplayMember = DbColumns.ReportName
        SOListBox.DisplayMember = DbColumns.ReportName
        DOInvoiceListBox.DisplayMember = DbColumns.ReportName
        ShippingInvoiceListBox.DisplayMember = DbColumns.ReportName
        CustomerPaymentInvoiceListBox.DisplayMember = DbColumns.ReportName
        CustomerPaymentInstallmentInvoiceListBox.DisplayMember = DbColumns.ReportName
        SupplierDPInvoiceListBox.DisplayMember = DbColumns.ReportName
        PurchaseRequistionInvoiceListBox.DisplayMember = DbColumns.ReportName
        POInvoiceListBox.DisplayMember = DbColumns.ReportName
        RIInvoiceListBox.DisplayMember = DbColumns.ReportName
        ReceivingInvoiceListBox.DisplayMember = DbColumns.ReportName
        SupplierPaymentInvoiceListBox.DisplayMember = DbColumns.ReportName
        OtherDepositInvoiceListBox.DisplayMember = DbColumns.ReportName
        OtherPaymentInvoiceListBox.DisplayMember = DbColumns.ReportName
        JournalInvoiceListBox.DisplayMember = DbColumns.ReportName
        ItemTransferINInvoiceListBox.DisplayMember = DbColumns.ReportName
        ItemTransferOutInvoiceListBox.DisplayMember = DbColumns.ReportName
        AdjustmentInvoiceListBox.DisplayMember = DbColumns.ReportName
        BOMInvoiceListBox.DisplayMember = DbColumns.ReportName
        WOFormulaInvoiceListBox.DisplayMember = DbColumns.ReportName
        WOInvoiceListBox.DisplayMember = DbColumns.ReportName
        WOMaterialInvoiceListBox.DisplayMember = DbColumns.ReportName
        MaterialReleaseInvoiceListBox.DisplayMember = DbColumns.ReportName
        MaterialResultInvoiceListBox.DisplayMember = DbColumns.ReportName
        SWOProsesListBox.DisplayMember = DbColumns.ReportName
        TicketInvoiceListBox.DisplayMember = DbColumns.ReportName

        ' Every list below is filtered by InvoiceTemplateTypeNo, so a template appears only in the list
        ' boxes tied to its type. When this list is Nothing or empty, all list boxes stay empty.
        Dim invoices As List(Of InvoiceTemplate) = SQL.AllInvoiceTemplate


        ' The type filters below keep the order that templates have in SQL.AllInvoiceTemplate,
        ' since LINQ Where preserves source order. Items are appended with AddRange and no list
        ' box is cleared first, so each list box holds exactly the templates added during this one
        ' Load.
        If invoices IsNot Nothing AndAlso invoices.Count > 0 Then

            ' Sales templates go to SalesInvoiceListBox. Each block below follows the same pattern
            ' with its own EnumInvoiceTemplateType value and target list box, and a type with no
            ' templates leaves its list box empty.
            Dim salesInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Sales
                                                                Select s).ToList


            If salesInvoiceList IsNot Nothing AndAlso salesInvoiceList.Count > 0 Then
                SalesInvoiceListBox.Items.AddRange(salesInvoiceList.ToArray)
            End If


            Dim purchaseInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                   Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Purchase
                                                                   Select s).ToList


            If purchaseInvoiceList IsNot Nothing AndAlso purchaseInvoiceList.Count > 0 Then
                PurchaseInvoiceListBox.Items.AddRange(purchaseInvoiceList.ToArray)
            End If


            Dim salesReturnInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                      Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SalesReturn
                                                                      Select s).ToList


            If salesReturnInvoiceList IsNot Nothing AndAlso salesReturnInvoiceList.Count > 0 Then
                SalesReturnInvoiceListBox.Items.AddRange(salesReturnInvoiceList.ToArray)
            End If


            Dim purchaseReturnInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                         Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.PurchaseReturn
                                                                         Select s).ToList


            If purchaseReturnInvoiceList IsNot Nothing AndAlso purchaseReturnInvoiceList.Count > 0 Then
                PurchaseReturnInvoiceListBox.Items.AddRange(purchaseReturnInvoiceList.ToArray)
            End If


            ' Production-type templates go to ProductionInvoiceListBox, whatever the local
            ' variable is called.
            Dim salesProductionList As List(Of InvoiceTemplate) = (From s In invoices
                                                                   Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Production
                                                                   Select s).ToList


            If salesProductionList IsNot Nothing AndAlso salesProductionList.Count > 0 Then
                ProductionInvoiceListBox.Items.AddRange(salesProductionList.ToArray)
            End If


            ' ServiceWorkOrder templates fill SWOInvoiceListBox, while the separate SWOItemOut
            ' type near the end of this block fills SWOProsesListBox.
            Dim salesSWOInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                   Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.ServiceWorkOrder
                                                                   Select s).ToList


            If salesSWOInvoiceList IsNot Nothing AndAlso salesSWOInvoiceList.Count > 0 Then
                SWOInvoiceListBox.Items.AddRange(salesSWOInvoiceList.ToArray)
            End If


            ' SalesDO and DeliveryOrder are two distinct template types: SalesDO fills
            ' SalesDOInvoiceListBox here, and DeliveryOrder fills DOInvoiceListBox further down.
            Dim salesDOInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                  Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SalesDO
                                                                  Select s).ToList


            If salesDOInvoiceList IsNot Nothing AndAlso salesDOInvoiceList.Count > 0 Then
                SalesDOInvoiceListBox.Items.AddRange(salesDOInvoiceList.ToArray)
            End If

            Dim fakturPajakInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                      Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.FakturPajak
                                                                      Select s).ToList


            If fakturPajakInvoiceList IsNot Nothing AndAlso fakturPajakInvoiceList.Count > 0 Then
                FakturPajakListBox.Items.AddRange(fakturPajakInvoiceList.ToArray)
            End If

            Dim customerDPInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                    Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.CustomerDP
                                                                    Select s).ToList


            If customerDPInvoiceList IsNot Nothing AndAlso customerDPInvoiceList.Count > 0 Then
                CustomerDPInvoiceListBox.Items.AddRange(customerDPInvoiceList.ToArray)
            End If

            Dim salesQuotationInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                        Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SalesQuotation
                                                                        Select s).ToList


            If salesQuotationInvoiceList IsNot Nothing AndAlso salesQuotationInvoiceList.Count > 0 Then
                SalesQuotationInvoiceListBox.Items.AddRange(salesQuotationInvoiceList.ToArray)
            End If


            ' SalesOrder templates go to SOListBox.
            Dim salesOrderInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                     Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SalesOrder
                                                                     Select s).ToList


            If salesOrderInvoiceList IsNot Nothing AndAlso salesOrderInvoiceList.Count > 0 Then
                SOListBox.Items.AddRange(salesOrderInvoiceList.ToArray)
            End If

            Dim DOInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                             Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.DeliveryOrder
                                                             Select s).ToList


            If DOInvoiceList IsNot Nothing AndAlso DOInvoiceList.Count > 0 Then
                DOInvoiceListBox.Items.AddRange(DOInvoiceList.ToArray)
            End If

            Dim shippingInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                   Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Shipping
                                                                   Select s).ToList


            If shippingInvoiceList IsNot Nothing AndAlso shippingInvoiceList.Count > 0 Then
                ShippingInvoiceListBox.Items.AddRange(shippingInvoiceList.ToArray)
            End If

            ' CustomerPayment and InstallmentCustomerPayment are separate types, each with its own
            ' list box, so an installment template never appears among the ordinary payment
            ' templates.
            Dim customerPaymentInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                         Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.CustomerPayment
                                                                         Select s).ToList


            If customerPaymentInvoiceList IsNot Nothing AndAlso customerPaymentInvoiceList.Count > 0 Then
                CustomerPaymentInvoiceListBox.Items.AddRange(customerPaymentInvoiceList.ToArray)
            End If

            Dim customerPaymentInstallmentInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                                     Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.InstallmentCustomerPayment
                                                                                     Select s).ToList

            If customerPaymentInstallmentInvoiceList IsNot Nothing AndAlso customerPaymentInstallmentInvoiceList.Count > 0 Then
                CustomerPaymentInstallmentInvoiceListBox.Items.AddRange(customerPaymentInstallmentInvoiceList.ToArray)
            End If

            Dim supplierDPInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                    Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SupplierDP
                                                                    Select s).ToList

            If supplierDPInvoiceList IsNot Nothing AndAlso supplierDPInvoiceList.Count > 0 Then
                SupplierDPInvoiceListBox.Items.AddRange(supplierDPInvoiceList.ToArray)
            End If


            ' From here the purchase-side types follow: PurchaseRequisition, PurchaseOrder,
            ' ReceivedItem, Receiving and SupplierPayment, each in its own list box.
            Dim purchaseRequistionInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                             Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.PurchaseRequisition
                                                                             Select s).ToList


            If purchaseRequistionInvoiceList IsNot Nothing AndAlso purchaseRequistionInvoiceList.Count > 0 Then
                PurchaseRequistionInvoiceListBox.Items.AddRange(purchaseRequistionInvoiceList.ToArray)
            End If

            Dim POInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                             Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.PurchaseOrder
                                                             Select s).ToList

            If POInvoiceList IsNot Nothing AndAlso POInvoiceList.Count > 0 Then
                POInvoiceListBox.Items.AddRange(POInvoiceList.ToArray)
            End If


            Dim RIInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                             Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.ReceivedItem
                                                             Select s).ToList

            If RIInvoiceList IsNot Nothing AndAlso RIInvoiceList.Count > 0 Then
                RIInvoiceListBox.Items.AddRange(RIInvoiceList.ToArray)
            End If

            Dim receivingInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                    Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Receiving
                                                                    Select s).ToList


            If receivingInvoiceList IsNot Nothing AndAlso receivingInvoiceList.Count > 0 Then
                ReceivingInvoiceListBox.Items.AddRange(receivingInvoiceList.ToArray)
            End If

            Dim supplierPaymentInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                         Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SupplierPayment
                                                                         Select s).ToList


            If supplierPaymentInvoiceList IsNot Nothing AndAlso supplierPaymentInvoiceList.Count > 0 Then
                SupplierPaymentInvoiceListBox.Items.AddRange(supplierPaymentInvoiceList.ToArray)
            End If

            ' OtherDeposit, OtherPayment and Journal templates each fill their own list box.
            Dim otherDepositInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                       Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.OtherDeposit
                                                                       Select s).ToList


            If otherDepositInvoiceList IsNot Nothing AndAlso otherDepositInvoiceList.Count > 0 Then
                OtherDepositInvoiceListBox.Items.AddRange(otherDepositInvoiceList.ToArray)
            End If

            Dim otherPaymentInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                       Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.OtherPayment
                                                                       Select s).ToList


            If otherPaymentInvoiceList IsNot Nothing AndAlso otherPaymentInvoiceList.Count > 0 Then
                OtherPaymentInvoiceListBox.Items.AddRange(otherPaymentInvoiceList.ToArray)
            End If

            Dim journalInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                  Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Journal
                                                                  Select s).ToList


            If journalInvoiceList IsNot Nothing AndAlso journalInvoiceList.Count > 0 Then
                JournalInvoiceListBox.Items.AddRange(journalInvoiceList.ToArray)
            End If

            ' ItemTransferIn and ItemTransferOut have their own types and list boxes, so inbound
            ' and outbound transfer templates are kept apart.
            Dim itemTransferInInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                  Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.ItemTransferIn
                                                                  Select s).ToList


            If itemTransferInInvoiceList IsNot Nothing AndAlso itemTransferInInvoiceList.Count > 0 Then
                ItemTransferINInvoiceListBox.Items.AddRange(itemTransferInInvoiceList.ToArray)
            End If

            Dim itemTransferOutInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                  Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.ItemTransferOut
                                                                  Select s).ToList


            If itemTransferOutInvoiceList IsNot Nothing AndAlso itemTransferOutInvoiceList.Count > 0 Then
                ItemTransferOutInvoiceListBox.Items.AddRange(itemTransferOutInvoiceList.ToArray)
            End If

            Dim adjustmentInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                          Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Adjustment
                                                                          Select s).ToList


            If adjustmentInvoiceList IsNot Nothing AndAlso adjustmentInvoiceList.Count > 0 Then
                AdjustmentInvoiceListBox.Items.AddRange(adjustmentInvoiceList.ToArray)
            End If

            ' The manufacturing types follow: BillOfMaterial, WorkOrder, WorkOrderFormula,
            ' WorkOrderMaterial, MaterialRelease and MaterialResult, each mapped to one list box.
            Dim bomInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                              Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.BillOfMaterial
                                                              Select s).ToList

            If bomInvoiceList IsNot Nothing AndAlso bomInvoiceList.Count > 0 Then
                BOMInvoiceListBox.Items.AddRange(bomInvoiceList.ToArray)
            End If

            Dim woInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                             Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.WorkOrder
                                                             Select s).ToList

            If woInvoiceList IsNot Nothing AndAlso woInvoiceList.Count > 0 Then
                WOInvoiceListBox.Items.AddRange(woInvoiceList.ToArray)
            End If

            Dim WOFormulaInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                             Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.WorkOrderFormula
                                                             Select s).ToList

            If WOFormulaInvoiceList IsNot Nothing AndAlso WOFormulaInvoiceList.Count > 0 Then
                WOFormulaInvoiceListBox.Items.AddRange(WOFormulaInvoiceList.ToArray)
            End If

            Dim woMaterialInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                     Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.WorkOrderMaterial
                                                                     Select s).ToList

            If woMaterialInvoiceList IsNot Nothing AndAlso woMaterialInvoiceList.Count > 0 Then
                WOMaterialInvoiceListBox.Items.AddRange(woMaterialInvoiceList.ToArray)
            End If

            Dim mrInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                             Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.MaterialRelease
                                                             Select s).ToList

            If mrInvoiceList IsNot Nothing AndAlso mrInvoiceList.Count > 0 Then
                MaterialReleaseInvoiceListBox.Items.AddRange(mrInvoiceList.ToArray)
            End If

            Dim materialResultInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                         Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.MaterialResult
                                                                         Select s).ToList

            If materialResultInvoiceList IsNot Nothing AndAlso materialResultInvoiceList.Count > 0 Then
                MaterialResultInvoiceListBox.Items.AddRange(materialResultInvoiceList.ToArray)
            End If

            ' SWOItemOut templates fill SWOProsesListBox.
            Dim salesProsesSWOInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                         Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SWOItemOut
                                                                         Select s).ToList

            If salesProsesSWOInvoiceList IsNot Nothing AndAlso salesProsesSWOInvoiceList.Count > 0 Then
                SWOProsesListBox.Items.AddRange(salesProsesSWOInvoiceList.ToArray)
            End If

            ' Ticket templates are the last type loaded into TicketInvoiceListBox.
            Dim ticketInvoiceList As List(Of InvoiceTemplate) = (From s In invoices
                                                                         Where s.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Ticket
                                                                         Select s).ToList

            If ticketInvoiceList IsNot Nothing AndAlso ticketInvoiceList.Count > 0 Then
                TicketInvoiceListBox.Items.AddRange(ticketInvoiceList.ToArray)
            End If

        End If



        ' The SMS API address and user name are plain string settings; the SMS password was
        ' already loaded into SMSPasswordMultiTypeTextBox earlier in the handler.
        Call SetStringSetting(SMSAPITextBox, EnumSettings.SMSAPI, False)
        Call SetStringSetting(SMSUserNameTextBox, EnumSettings.SMSUsername, False)
        Call SetStringSetting(QRCodeFormatTextBox, EnumSettings.QRCodeFormat, False)

        Call SetStringSetting(ForgetPaswwordSubjectTextBox, EnumSettings.ForgotPasswordSubject, False)
        ' The forgot-password mail template is HTML, while its SMS counterpart on the next line
        ' stays plain text.
        ForgotPasswordHtmlRichTextbox.HtmlRichEditControl.HtmlText = SQL.GetSetting(EnumSettings.ForgotPasswordMailTemplate)
        ForgetPasswordSMSRichTextBox.Text = SQL.GetSetting(EnumSettings.ForgotPasswordSMS)

        ' LicenseManagerIP comes from MySettings rather than from the database settings, like the
        ' options loaded at the top of the handler.
        LicenseManagerIPTextBox.Text = MySettings.LicenseManagerIP

        ' Removing XtraTabPage4 from TabPages after everything is loaded means the user never sees
        ' that page for the life of this form instance.
        XtraTabControl1.TabPages.Remove(XtraTabPage4)

        ' Reached only when nothing above threw; SetStatusReady then runs whether or not
        ' SetStatusLoading ran at the start.
        Call SetStatusReady()
    End Sub

End Class
