''' <summary>
''' Collects the application's user-facing dialogs as shared functions. Each function builds an
''' Indonesian message and passes it to the Visual Basic MsgBox function together with a style and
''' the shared caption GlobalModule.MessageboxTitle. The class keeps no state of its own: each call
''' reads the caption at that moment, shows a modal dialog that blocks the calling thread until the
''' user answers, and hands the MsgBoxResult straight back. Most functions pair a Critical or
''' Information icon with a single OK button, so their result is Ok and only marks that the user
''' dismissed the box, while the YesNo prompts return Yes or No for the caller to branch on. A few
''' functions splice a caller's value into fixed text with &amp;, and two format a Decimal with
''' GlobalModule.DecimalFormat. None of them checks the condition it reports; the caller decides
''' when to show it.
''' </summary>
Public Class MessageBox

    ''' <summary>
    ''' Success notice for a password resend. Information (64) plus OkOnly (0) gives style 64, a box
    ''' with one OK button that returns MsgBoxResult.Ok.
    ''' </summary>
    Public Shared Function ShowResendPasswordSuccess() As MsgBoxResult
        Return MsgBox("Resend Password Berhasil", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Failure counterpart of ShowResendPasswordSuccess with the Critical icon. The result is Ok
    ''' however the box is closed, so the caller learns only that the user dismissed it.
    ''' </summary>
    Public Shared Function ShowResendPasswordFailed() As MsgBoxResult
        Return MsgBox("Resend Password Gagal", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Tells the user the news type must be filled in. Critical (16) plus OkOnly (0) is just 16,
    ''' the same sum every OK-only warning in this class uses.
    ''' </summary>
    Public Shared Function ShowNewsSourceEmptyWarning() As MsgBoxResult
        Return MsgBox("Tipe News Harap Di isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Max is turned into text by &amp;, with no grouping. Max = 5 gives "Max User Hanya 5".
    ''' </summary>
    Public Shared Function OverMaxUser(Max As Integer) As MsgBoxResult
        ' No range is enforced here. Max = 0 gives "Max User Hanya 0", and a negative Max keeps
        ' its minus sign in the text.
        Return MsgBox("Max User Hanya " & Max, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Reports that the SMS API setting is not set up correctly. The literal ends with a space,
    ''' which adds trailing blank space to the shown text.
    ''' </summary>
    Public Shared Function SMSAPISettingNotValid() As MsgBoxResult
        Return MsgBox("Setting SMS API Belum tersetting Dengan Benar ", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Says there is no phone number. Like SMSAPISettingNotValid, it uses the Information icon and
    ''' its literal ends with a space.
    ''' </summary>
    Public Shared Function ShowHasNoHP() As MsgBoxResult
        Return MsgBox("Tidak Memiliki No HP ", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function

    ''' <summary>
    ''' No is appended at the end of the text as given.
    ''' </summary>
    Public Shared Function ShowSMSSendFailed(No As String) As MsgBoxResult
        ' & treats a Nothing number as an empty string, so the text then ends at "Ke " with
        ' nothing after it. The icon is Information, as in ShowSMSSendSuccess.
        Return MsgBox("Pesan Gagal Terkirim Ke " & No, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Success text for a sent message. It names no recipient, unlike ShowSMSSendFailed, which
    ''' appends the number it was given.
    ''' </summary>
    Public Shared Function ShowSMSSendSuccess() As MsgBoxResult
        Return MsgBox("Pesan Terkirim", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks for the asset account to be filled in. It belongs to a long run of empty-field warnings
    ''' that differ only in their text.
    ''' </summary>
    Public Shared Function ShowAssetAccountEmpty() As MsgBoxResult
        Return MsgBox("Harap Mengisi Akun Asset", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks for the cash/bank account. ShowCashBankWarning and ShowKasBankWarning word a similar
    ''' need as "choose" instead of "fill in".
    ''' </summary>
    Public Shared Function ShowCashBankAccountEmpty() As MsgBoxResult
        Return MsgBox("Harap Mengisi Akun Cash Bank", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks for the template name before the caller goes on; OK-only, Critical icon.
    ''' </summary>
    Public Shared Function ShowTemplateNameEmpty() As MsgBoxResult
        Return MsgBox("Harap Mengisi Nama Template", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Reports that the customer was not found. This differs from ShowCustomerWarning, which only
    ''' asks the user to choose a customer.
    ''' </summary>
    Public Shared Function ShowCustomernotFoundWarning() As MsgBoxResult
        Return MsgBox("Pelanggan Tidak Di Temukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks for the profit margin. ShowLossMarginEmptyWarning below is the matching text for the
    ''' loss margin.
    ''' </summary>
    Public Shared Function ShowProfitMarginEmptyWarning() As MsgBoxResult
        Return MsgBox("Mohon Mengisi Profit Margin", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks for the loss margin, paired with ShowProfitMarginEmptyWarning so the message names the
    ''' exact field.
    ''' </summary>
    Public Shared Function ShowLossMarginEmptyWarning() As MsgBoxResult
        Return MsgBox("Mohon Mengisi Loss Margin", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks for the report name. ShowInvoiceReportNameIsEmptydWarning asks for an invoice name in
    ''' the same wording.
    ''' </summary>
    Public Shared Function ShowReportNameIsEmptywarning() As MsgBoxResult
        Return MsgBox("Mohon Mengisi Nama Laporan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' The text says the last template cannot be deleted and one must be kept. This only reports
    ''' the rule; nothing here counts templates.
    ''' </summary>
    Public Shared Function ShowCannotDeleteLastInvoiceTemplateWarning() As MsgBoxResult
        Return MsgBox("Tidak Dapat Menghapus Template Terakhir, Harap Menyisakan 1 Template", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks for the expression to be filled in; Critical icon, one OK button.
    ''' </summary>
    Public Shared Function ShowExpressionWarning() As MsgBoxResult
        Return MsgBox("Expression Harus Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks the user to pick a type. Its text is a "choose" instruction rather than a "fill in"
    ''' one.
    ''' </summary>
    Public Shared Function ShowTypeWarning() As MsgBoxResult
        Return MsgBox("Harap Memilih Type", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Reports that the default template cannot be deleted.
    ''' ShowCannotDeleteLastInvoiceTemplateWarning covers the separate case of the last remaining
    ''' template.
    ''' </summary>
    Public Shared Function ShowCannotDeleteDefaultInvoiceTemplateWarning() As MsgBoxResult
        Return MsgBox("Tidak Dapat menghapus Template Default", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' General dimension-data warning. The overload that takes a ProductID appends the product to
    ''' this same sentence.
    ''' </summary>
    Public Shared Function ShowDimensionEmptyWarning() As MsgBoxResult
        Return MsgBox("Harap Mengisi Data Dimensi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' General weight warning with no product named. The ProductID overload adds "Produk" and the
    ''' id.
    ''' </summary>
    Public Shared Function ShowWeightEmptyWarning() As MsgBoxResult
        Return MsgBox("Harap Mengisi Berat", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Overload of ShowWeightEmptyWarning that names the product. The parameterless overload above
    ''' gives the general text. The choice between them is made by argument count.
    ''' </summary>
    Public Shared Function ShowWeightEmptyWarning(ProductID As String) As MsgBoxResult
        ' A Nothing ProductID is read as empty by &, leaving the text ending at "Produk " with no
        ' id.
        Return MsgBox("Harap Mengisi Berat Produk " & ProductID, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Overload of ShowDimensionEmptyWarning that names the product. The parameterless overload
    ''' gives the general text.
    ''' </summary>
    Public Shared Function ShowDimensionEmptyWarning(ProductID As String) As MsgBoxResult
        ' With ProductID = "P01" the text becomes "Harap Mengisi Data Dimensi Produk P01". Nothing
        ' leaves it ending at "Produk ".
        Return MsgBox("Harap Mengisi Data Dimensi Produk " & ProductID, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Reports no server connection. ShowCannotConectWarning says much the same in other words, and
    ''' the two are kept apart.
    ''' </summary>
    Public Shared Function NotConnectedToServer() As MsgBoxResult
        Return MsgBox("Tidak Terhubung Ke Server", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same text as ShowDatabaseNotFoundWarning. Editing one does not change the other.
    ''' </summary>
    Public Shared Function ShowDatabaseMissing() As MsgBoxResult
        Return MsgBox("Database tidak ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCancelSOIndentUpdate(SONo As String) As MsgBoxResult
        ' Information notice for a cancelled indent. It returns Ok, so the caller has no choice to
        ' read from it.
        Return MsgBox("Indent SO " & SONo & "Telah Di Cancel", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowClosePOStatusUpdate(PONo As String) As MsgBoxResult
        ' Information notice that a purchase order status was set to close. The order number comes
        ' from the caller.
        Return MsgBox("Status PO " & PONo & "Telah Diupdate Menjadi Close", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCloseSOStatusUpdate(SONo As String) As MsgBoxResult
        ' Sales-order counterpart of ShowClosePOStatusUpdate, with the same Information icon and
        ' OK button.
        Return MsgBox("Status SO " & SONo & "Telah Diupdate Menjadi Close", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks for the longitude. ShowLatitudeWarning is its pair, so each coordinate gets its own
    ''' message.
    ''' </summary>
    Public Shared Function ShowLongitudeWarning() As MsgBoxResult
        Return MsgBox("Harap Mengisi Longitude", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks for the latitude; Critical icon, one OK button.
    ''' </summary>
    Public Shared Function ShowLatitudeWarning() As MsgBoxResult
        Return MsgBox("Harap Mengisi Latitude", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Success notice for copying a role. It names no role, while ShowCopyRoleFail names the one
    ''' that failed.
    ''' </summary>
    Public Shared Function ShowCopyRoleSuccess() As MsgBoxResult
        Return MsgBox("Berhasil Mengkopi Role", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCopyRoleFail(RoleName As String) As MsgBoxResult
        ' The role name follows the fixed text. A Nothing name becomes empty through &, so only
        ' the fixed words remain.
        Return MsgBox("Gagal Mengkopi Role  " & RoleName, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Generic save confirmation. ShowSaveFailed is its failure counterpart, and
    ''' ShowSaveAndContinue adds a Yes/No question after the same news.
    ''' </summary>
    Public Shared Function SaveSuccess() As MsgBoxResult
        Return MsgBox("Data Tersimpan.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Confirms a saved layout, separate from SaveSuccess so the text names the layout rather than
    ''' data.
    ''' </summary>
    Public Shared Function LayoutSaveSuccess() As MsgBoxResult
        Return MsgBox("Layout Tersimpan.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks for the minimum PO authority value. The next function asks for the maximum one.
    ''' </summary>
    Public Shared Function ShowAuthorityPOMinimal() As MsgBoxResult
        Return MsgBox("Authority PO Minimal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks for the maximum PO authority value, paired with ShowAuthorityPOMinimal.
    ''' </summary>
    Public Shared Function ShowAuthorityPOMaximal() As MsgBoxResult
        Return MsgBox("Authority PO Maximal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Minimum purchase authority value is required. The purchase, purchase return, sales, sales
    ''' order, sales return and sales quotation groups each have their own minimum and maximum
    ''' texts.
    ''' </summary>
    Public Shared Function ShowAuthorityPurchaseMinimal() As MsgBoxResult
        Return MsgBox("Authority Purchase Minimal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Maximum purchase authority value is required.
    ''' </summary>
    Public Shared Function ShowAuthorityPurchaseMaximal() As MsgBoxResult
        Return MsgBox("Authority Purchase Maximal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Minimum purchase return authority value is required.
    ''' </summary>
    Public Shared Function ShowAuthorityPurchaseReturnMinimal() As MsgBoxResult
        Return MsgBox("Authority Purchase Return Minimal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Maximum purchase return authority value is required.
    ''' </summary>
    Public Shared Function ShowAuthorityPurchaseReturnMaximal() As MsgBoxResult
        Return MsgBox("Authority Purchase Return Maximal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthorityPurchaseReturnMinBiggerMaximal() As MsgBoxResult
        ' The text states the maximum must be larger than the minimum, whatever the function name
        ' says. The comparison itself is left to the caller.
        Return MsgBox("Authority Purchase Return Maximal Harus Lebih Besar Dari Minimal", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthorityPurchaseOrderMinBiggerMaximal() As MsgBoxResult
        ' Purchase order form of the maximum-above-minimum message; Critical icon.
        Return MsgBox("Authority Purchase Order Maximal Harus Lebih Besar Dari Minimal", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthorityPurchaseMinBiggerMaximal() As MsgBoxResult
        ' Purchase form of the maximum-above-minimum message.
        Return MsgBox("Authority Purchase  Maximal Harus Lebih Besar Dari Minimal", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthoritySalesOrderMinBiggerThanMax() As MsgBoxResult
        ' Sales order form of the same rule, written with the short words Max and Min.
        Return MsgBox("Authority Sales Order Max harus Lebih Besar Dari Min", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthoritySalesOrderMaximal() As MsgBoxResult
        ' Maximum sales order authority value is required.
        Return MsgBox("Authority Sales Order Maximal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthoritySalesQuotationMinimal() As MsgBoxResult
        ' Minimum sales quotation authority value is required.
        Return MsgBox("Authority Sales Quotation Minimal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthoritySalesQuotationMaximal() As MsgBoxResult
        ' Maximum sales quotation authority value is required.
        Return MsgBox("Authority Sales Quotation Maximal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthoritySalesQuotationMinBiggerThanMax() As MsgBoxResult
        ' Sales quotation form of the maximum-above-minimum message.
        Return MsgBox("Authority Sales Quotation  Max Harus Lebih Besar Dari Minimal", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthoritySalesMinimal() As MsgBoxResult
        ' Minimum sales authority value is required.
        Return MsgBox("Authority Sales  Minimal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthoritySalesOrderMinimal() As MsgBoxResult
        ' Minimum sales order authority value is required; paired with
        ' ShowAuthoritySalesOrderMaximal.
        Return MsgBox("Authority Sales Order Minimal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthoritySalesMaximal() As MsgBoxResult
        ' Maximum sales authority value is required; paired with ShowAuthoritySalesMinimal.
        Return MsgBox("Authority Sales  Maximal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthoritySalesReturnMinimal() As MsgBoxResult
        ' Minimum sales return authority value is required.
        Return MsgBox("Authority Sales Return Minimal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthoritySalesReturnMinBiggerThanMaximal() As MsgBoxResult
        ' Sales return form of the maximum-above-minimum message.
        Return MsgBox("Authority Sales Return Maximal Harus Lebih Besar Dari Minimal", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthoritySalesMinBiggerThanMaximal() As MsgBoxResult
        ' Sales form of the maximum-above-minimum message.
        Return MsgBox("Authority Sales Maximal Harus Lebih Besar Dari Minimal", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAuthoritySalesReturnMaximal() As MsgBoxResult
        ' Maximum sales return authority value is required; paired with
        ' ShowAuthoritySalesReturnMinimal.
        Return MsgBox("Authority Sales Return Maximal Harap Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDiscountFormulaWarning() As MsgBoxResult
        ' Asks for the discount formula. The text ends with a full stop, unlike most warnings
        ' here.
        Return MsgBox("Formula diskon harap diisi.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowJumlahHarinovalueWarning() As MsgBoxResult
        ' Asks for the number of days. ShowNumberDaysWarning says the same thing in different
        ' words.
        Return MsgBox("Jumlah Hari Harus Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' The YesNo style carries no icon flag, so no icon shows. The box offers only Yes and No, and
    ''' the result is one of those two values.
    ''' </summary>
    Public Shared Function ShowCustomerTypePriceLevelChanged() As MsgBoxResult
        ' The question is whether to push the changed price level to every customer. Yes is the
        ' default, so Enter answers yes.
        Return MsgBox("Level Harga berubah. Apakah anda ingin mengupdate nilai ke semua Pelanggan?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Discount counterpart of ShowCustomerTypePriceLevelChanged. The caller must compare the
    ''' result with MsgBoxResult.Yes itself.
    ''' </summary>
    Public Shared Function ShowCustomerTypeDiscountChanged() As MsgBoxResult
        ' The question is whether to push the changed discount data to every customer. Enter
        ' answers yes.
        Return MsgBox("Data Diskon berubah. Apakah anda ingin mengupdate data ke semua Pelanggan?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Tax-data version of the same customer-wide question; it returns Yes or No and shows no icon.
    ''' </summary>
    Public Shared Function ShowCustomerTaxChanged() As MsgBoxResult
        ' The question is whether to push the changed tax data to every customer. Enter answers
        ' yes.
        Return MsgBox("Data Pajak berubah. Apakah anda ingin mengupdate data ke semua Pelanggan?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Tax calculation type version of the question, built exactly like the price-level, discount
    ''' and tax prompts above it.
    ''' </summary>
    Public Shared Function ShowCustomerTaxCalcTypeChanged() As MsgBoxResult
        ' The question is whether to push the changed TaxCalcType to every customer. Enter answers
        ' yes.
        Return MsgBox("Data TaxCalcType berubah. Apakah anda ingin mengupdate data ke semua Pelanggan?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPOSOrderStatusWarning() As MsgBoxResult
        ' Asks the user to choose an order status; Critical icon, one OK button.
        Return MsgBox("Status order harap dipilih.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUpdatePOSWarning() As MsgBoxResult
        ' Asks the user to pick which kind of update to run.
        Return MsgBox("Pilih Jenis Update", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowStatusNameWarning() As MsgBoxResult
        ' Asks for the status name to be filled in.
        Return MsgBox("Nama status harap diisi.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCashBankWarning() As MsgBoxResult
        ' Asks the user to choose cash or bank. The slash sets it apart from the "Pilih kas bank"
        ' texts further down.
        Return MsgBox("Pilih Kas / Bank", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Confirms cancelling a table reservation. Yes is the default, so Enter cancels it.
    ''' </summary>
    Public Shared Function ShowCancelTableReservationWarning() As MsgBoxResult
        Return MsgBox("Apakah ingin membatalkan Reservasi pada meja ini?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Confirms cancelling a room reservation. Yes is the default, so Enter cancels it.
    ''' </summary>
    Public Shared Function ShowCancelRoomReservationWarning() As MsgBoxResult
        Return MsgBox("Apakah ingin membatalkan Reservasi pada ruangan ini?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowGroupNameWarning() As MsgBoxResult
        ' Asks for the group name.
        Return MsgBox("Nama Group Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowNoAccess() As MsgBoxResult
        ' Tells the user they have no access rights. It is only a notice; returning Ok grants
        ' nothing.
        Return MsgBox("Tidak punya hak akses", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowWorkOrderResultNull() As MsgBoxResult
        ' Asks the user to choose a production result. ShowProductionResultWarning asks for the
        ' result to be filled in instead.
        Return MsgBox("Hasil produksi harap dipilih.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSOWDetailNull() As MsgBoxResult
        ' Asks the user to choose a service.
        Return MsgBox("Service harap dipilih.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDataHasValidate() As MsgBoxResult
        ' Says the data has already been validated, shown with the Critical icon rather than
        ' Information.
        Return MsgBox("Data telah divalidasi.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowBranchNameWarning() As MsgBoxResult
        ' Asks for the branch name.
        Return MsgBox("Nama Cabang Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCityNameWarning() As MsgBoxResult
        ' Asks for the city name; part of the city, province and country set.
        Return MsgBox("Nama Kota Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowStartingNumber() As MsgBoxResult
        ' Asks for the starting number. ShowNumberOnlyWarning asks for a starting number in other
        ' words.
        Return MsgBox("No Mulai harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProvinceNameWarning() As MsgBoxResult
        ' Asks for the province name.
        Return MsgBox("Nama Provinsi Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCountryNameWarning() As MsgBoxResult
        ' Asks for the country name.
        Return MsgBox("Nama Negara Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUnitCannotSameWarning() As MsgBoxResult
        ' Says no two units may be the same. The duplicate check itself happens before this is
        ' called.
        Return MsgBox("Tidak boleh ada satuan yang sama", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUnitValueCannot0Warning() As MsgBoxResult
        ' Says no unit value may be 0.
        Return MsgBox("Tidak boleh ada Nilai satuan yang 0", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUnit5Warning() As MsgBoxResult
        ' Fifth-unit data is incomplete. The fourth, third and second levels each have their own
        ' function below.
        Return MsgBox("Data satuan Kelima belum lengkap", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' LokerNo opens the message. For example, LokerNo = "L01" gives "L01 belum tersimpan".
    ''' </summary>
    Public Shared Function ShowLockerDetailWarning(LokerNo As String) As MsgBoxResult
        ' A Nothing LokerNo is read as empty, so the text then starts with a bare space: " belum
        ' tersimpan".
        Return MsgBox(LokerNo & " belum tersimpan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUnit4Warning() As MsgBoxResult
        ' Fourth-unit data is incomplete.
        Return MsgBox("Data satuan keempat belum lengkap", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUnit3Warning() As MsgBoxResult
        ' Third-unit data is incomplete.
        Return MsgBox("Data satuan ketiga belum lengkap", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same text as ShowUnitLevel2Warning. Editing one does not change the other.
    ''' </summary>
    Public Shared Function ShowUnit2Warning() As MsgBoxResult
        Return MsgBox("Data satuan kedua belum lengkap", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDataNothingWarning() As MsgBoxResult
        ' Says there is no data; generic Critical notice with no details.
        Return MsgBox("Data Tidak Ada", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDefaultValueWarning() As MsgBoxResult
        ' Asks the user to fill in the default value first.
        Return MsgBox("Silahkan isi nilai default terlebih dahulu", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSourceColumnWarning() As MsgBoxResult
        ' Says a source column was left empty. ShowUserSourceColumnWarning asks the user to choose
        ' the source first.
        Return MsgBox("Ada kolom sumber yang tidak diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUserSourceColumnWarning() As MsgBoxResult
        ' Asks the user to choose the source first.
        Return MsgBox("Harap Memilih Source Terlebih Dahulu", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUserSourceDataColumnWarning() As MsgBoxResult
        ' Asks the user to choose source data, a separate text from ShowUserSourceColumnWarning.
        Return MsgBox("Harap Memilih Source Data", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowChooseSource() As MsgBoxResult
        ' Asks the user to choose a contact source. ShowContactSourceWarning states instead that
        ' the contact source must not be empty.
        Return MsgBox("Pilih Sumber Contact", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowImportFailedWarning() As MsgBoxResult
        ' Import failure notice, shown with the Critical icon.
        Return MsgBox("Data gagal di import", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowImportSuccesedWarning() As MsgBoxResult
        ' Import success notice. Despite the name, it uses the Information icon.
        Return MsgBox("Data berhasil di import", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDefaultDataSyncSuccess() As MsgBoxResult
        ' Notice that syncing data finished. ShowDefaultDataSyncFailed names the database when a
        ' sync fails.
        Return MsgBox("Sync Data Selesai di sync", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' For example, DatabaseName = "DB1" gives "Sync Data Pada Database DB1 Gagal".
    ''' </summary>
    Public Shared Function ShowDefaultDataSyncFailed(DatabaseName As String) As MsgBoxResult
        ' The Information icon is used here even though the text reports a failure. A Nothing name
        ' leaves two spaces before "Gagal".
        Return MsgBox("Sync Data Pada Database " & DatabaseName & " Gagal", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSyncSuccess() As MsgBoxResult
        ' Notice that default system data synced; Information icon.
        Return MsgBox("Data default system berhasil di sync", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSyncSPSuccess() As MsgBoxResult
        ' Notice that SP synced successfully.
        Return MsgBox("SP berhasil di sync", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCopySuccess() As MsgBoxResult
        ' Copy success notice. The failure form ShowCopyFailedWarning names the id that failed.
        Return MsgBox("Data berhasil di Copy", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' For example, ID = "P001" gives "Data Dengan ID = P001 gagal di Copy".
    ''' </summary>
    Public Shared Function ShowCopyFailedWarning(ID As String) As MsgBoxResult
        ' With ID = Nothing, & gives "Data Dengan ID =  gagal di Copy", with two spaces and no id.
        Return MsgBox("Data Dengan ID = " & ID & " gagal di Copy", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDefaultCurrencyWarning() As MsgBoxResult
        ' Says the default currency was not found.
        Return MsgBox("Mata uang default tidak ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same text as ShowTermWarning. Editing one does not change the other.
    ''' </summary>
    Public Shared Function ShowPembayaranCODWarning() As MsgBoxResult
        Return MsgBox("Pilih Term", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' The question here is whether to cancel the running process. Yes means stop and No means let
    ''' it keep running, which is the reverse of the usual confirm-to-proceed prompts here. Yes is
    ''' also the default, so Enter stops the process.
    ''' </summary>
    Public Shared Function ShowIsBusyWarning() As MsgBoxResult
        Return MsgBox("Proses masih berjalan. Apakah ingin di batalkan?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same text as ShowStartNumberWarning. Editing one does not change the other.
    ''' </summary>
    Public Shared Function ShowLoginFingerWarning() As MsgBoxResult
        Return MsgBox("Hanya no yang bisa urut", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same text as ShowLoginFingerWarning. Editing one does not change the other.
    ''' </summary>
    Public Shared Function ShowStartNumberWarning() As MsgBoxResult
        Return MsgBox("Hanya no yang bisa urut", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowNumberOnlyWarning() As MsgBoxResult
        ' The text asks for a starting number.
        Return MsgBox("Masukan angka awal", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowJumlahWarning() As MsgBoxResult
        ' Says the amount must not exceed the remainder. The comparison itself is left to the
        ' caller.
        Return MsgBox("Jumlah tidak boleh melebihi sisa", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDPWarning() As MsgBoxResult
        ' Says DP must not be 0. ShowDPNothingWarning covers a negative DP.
        Return MsgBox("DP tidak Boleh 0", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRegionIdWarning() As MsgBoxResult
        ' Asks for the region number. ShowRegionNameWarning asks for the region name.
        Return MsgBox("No Region harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRegionNameWarning() As MsgBoxResult
        ' Asks for the region name.
        Return MsgBox("Nama Region harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTechnicianTypeNameWarning() As MsgBoxResult
        ' Asks for the technician type name.
        Return MsgBox("Nama Jernis Teknisi harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowBrandNameWarning() As MsgBoxResult
        ' Asks for the brand name.
        Return MsgBox("Nama Brand harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowJobTypeNameWarning() As MsgBoxResult
        ' Asks for the job type name.
        Return MsgBox("Nama Tipe Job harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRoomStatusWarning() As MsgBoxResult
        ' Asks for the room status. Locker, table and therapist statuses follow with their own
        ' texts.
        Return MsgBox("Status Ruangan harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowLokerStatusWarning() As MsgBoxResult
        ' Asks for the locker status. ShowStatusLokerWarning shows almost the same words with
        ' different capitalisation.
        Return MsgBox("Status Loker harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTableStatusWarning() As MsgBoxResult
        ' Asks for the table status.
        Return MsgBox("Status Meja harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTherapystStatusWarning() As MsgBoxResult
        ' Asks for the therapist status.
        Return MsgBox("Status Therapyst harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRequestInfoNameWarning() As MsgBoxResult
        ' Asks for the order-info name.
        Return MsgBox("Nama Info Pesanan harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowBudgetNoWarning() As MsgBoxResult
        ' Asks for the budget number.
        Return MsgBox("No Budget harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowServiceStockWarehouseWarning() As MsgBoxResult
        ' Asks for the stock warehouse of a service.
        Return MsgBox("Stock Warehouse harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowServiceScrapWarehouseWarning() As MsgBoxResult
        ' Asks for the scrap warehouse, the pair of ShowServiceStockWarehouseWarning.
        Return MsgBox("Scrap Warehouse harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowServiceStatusWarning() As MsgBoxResult
        ' Asks for the service status.
        Return MsgBox("Status Service harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTechnicianWarning() As MsgBoxResult
        ' Asks for a technician.
        Return MsgBox("Teknisi harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' name sits between fixed words. For example, name = "T01" gives "Teknisi T01 Telah Di pilih
    ''' Di Teknisi".
    ''' </summary>
    Public Shared Function ShowTechnicianAlreadyUsedAsHeadTechnicianWarning(name As String) As MsgBoxResult
        ' A Nothing name leaves "Teknisi  Telah..." with two spaces, because & reads Nothing as
        ' empty.
        Return MsgBox("Teknisi " & name & " Telah Di pilih Di Teknisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Like ShowTechnicianAlreadyUsedAsHeadTechnicianWarning, but the text ends with "Lain". For
    ''' example, name = "T01" gives "Teknisi T01 Telah Di pilih Di Teknisi Lain".
    ''' </summary>
    Public Shared Function ShowTechnicianAlreadychoosenWarning(name As String) As MsgBoxResult
        ' The same & rule applies: the name sits between two fixed pieces and is not checked.
        Return MsgBox("Teknisi " & name & " Telah Di pilih Di Teknisi Lain", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowServiceHistoryIDWarning() As MsgBoxResult
        ' Asks for the service history number.
        Return MsgBox("No Service History harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowServiceIDWarning() As MsgBoxResult
        ' Asks for the service number; the text ends with a full stop.
        Return MsgBox("No Service harap diisi.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPointWarning() As MsgBoxResult
        ' Says the point value must not be empty.
        Return MsgBox("Point Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' YesNo counterpart of ShowIDHasBeenUsed. Yes means carry on with a new number, and it is the
    ''' default button.
    ''' </summary>
    Public Shared Function ShowIDHasBeenUsedContinuous() As MsgBoxResult
        ' Besides Yes, the box offers only No.
        Return MsgBox("No Sudah Digunakan. Lanjutkan dengan No Baru?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowInstallmentError() As MsgBoxResult
        ' Says the installment total differs from the grand total. ShowInstallmentWarning covers
        ' the separate rule of at least 2 installments.
        Return MsgBox("Jumlah Cicilan berbeda dengan grand total", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCostHasInsertedError() As MsgBoxResult
        ' Says the conversion cost was already entered.
        Return MsgBox("Biaya konversi sudah diinput.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProductHasInsertedError() As MsgBoxResult
        ' Says the product was already entered.
        Return MsgBox("Produk sudah diinput.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProductConflictError() As MsgBoxResult
        ' Says the entered product is a production result.
        Return MsgBox("Produk yang diinput adalah produk hasil produksi.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPointTypeWarning() As MsgBoxResult
        ' Asks the user to choose a point type.
        Return MsgBox("Pilih Point Type", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowVoucherQtyWarning() As MsgBoxResult
        ' Says the voucher quantity must not be empty.
        Return MsgBox("Jumlah Voucher Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowVoucherAmountWarning() As MsgBoxResult
        ' Says the amount must not be empty.
        Return MsgBox("Amount Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowVoucherIdWarning() As MsgBoxResult
        ' Says VoucherId must not be empty.
        Return MsgBox("VoucherId Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPrizeNameWarning() As MsgBoxResult
        ' Says the prize name must not be empty.
        Return MsgBox("Nama Hadiah Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPrizeQtyWarning() As MsgBoxResult
        ' Says the prize quantity must not be empty.
        Return MsgBox("Jumlah Hadiah Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPrizePercentage() As MsgBoxResult
        ' Says the percentage must not be empty. Despite the name, this is an OK-only warning like
        ' the rest.
        Return MsgBox("Persen Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAccountWarning() As MsgBoxResult
        ' Says the account name must not be empty. ShowAccountNameWarning asks for the same field
        ' in "fill in" wording.
        Return MsgBox("Nama Akun Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowYearWarning() As MsgBoxResult
        ' Says the year must not be empty. ShowTahunPajakWarning is the tax-year form.
        Return MsgBox("Tahun Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAccountParentWarning() As MsgBoxResult
        ' Says a sub account cannot be used because it already has transactions.
        Return MsgBox("Sub Akun tidak bisa digunakan karena sudah mempunyai transaksi.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCategoryParentWarning() As MsgBoxResult
        ' Says a sub category cannot be used because it is already used by a product.
        Return MsgBox("Sub Category tidak bisa digunakan karena sudah digunakan di product.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAccountCantBeUsed() As MsgBoxResult
        ' Says the account cannot be used. ShowAccountAlreadyUsed reports a different reason.
        Return MsgBox("Akun tidak bisa digunakan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAccountAlreadyUsed() As MsgBoxResult
        ' Says the account is already in use.
        Return MsgBox("Akun sudah digunakan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFeeWarning() As MsgBoxResult
        ' Says the fee must not be empty. ShowActualFeeWarning covers the actual fee.
        Return MsgBox("Fee Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowActualFeeWarning() As MsgBoxResult
        ' Says the actual fee must not be empty.
        Return MsgBox("Actual Fee Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowInvoiceReportNameIsEmptydWarning() As MsgBoxResult
        ' Asks for the invoice name.
        Return MsgBox("Mohon Mengisi Nama Invoice", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFileNameIsEmptydWarning() As MsgBoxResult
        ' Asks for the file name.
        Return MsgBox("Mohon Mengisi Nama File", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowMinimumPurchaseWarning() As MsgBoxResult
        ' Says the minimum purchase must not be empty. ShowMaximumPurchaseWarning is its pair.
        Return MsgBox("Minimum Pembelian tidak boleh kosong.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowMaximumPurchaseWarning() As MsgBoxResult
        ' Says the maximum purchase must not be empty.
        Return MsgBox("Maximum Pembelian tidak boleh kosong.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDiscountWarning() As MsgBoxResult
        ' Says the discount value or discount percent must be filled in, and one method is enough.
        Return MsgBox("Nilai Diskon atau Persen Diskon Tidak Boleh Kosong.Silahkan Isi salah Satu Methode.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowMethodeNameWarning() As MsgBoxResult
        ' Says the method name must not be empty.
        Return MsgBox("Methode Name Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowInfoWarning() As MsgBoxResult
        ' Says the info must not be empty.
        Return MsgBox("Info Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowContactSourceWarning() As MsgBoxResult
        ' Says the contact source must not be empty.
        Return MsgBox("Sumber Kontak Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTeleponWarning() As MsgBoxResult
        ' Says the phone number must not be empty.
        Return MsgBox("Telepon Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowContactNameWarning() As MsgBoxResult
        ' Says the contact name must not be empty.
        Return MsgBox("Nama Kontak Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ChooseCrossJournal() As MsgBoxResult
        ' The text asks the user to tick cross journal because the return is not based on an
        ' invoice. It is OK-only, so the user cannot tick it from here.
        Return MsgBox("Harap centang cross jurnal karena anda meretur tidak berdasarkan invoice", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ChoosePercentageCondition() As MsgBoxResult
        ' Asks the user to choose a percent condition.
        Return MsgBox("Harap Memilih Konidisi Persen", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPercentvaluewarning() As MsgBoxResult
        ' Asks for the percentage value, a "fill in" wording unlike ShowPrizePercentage.
        Return MsgBox("Harap Mengisi Persen", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function OverPaidWarning() As MsgBoxResult
        ' Says the payment amount is over the limit. No amount appears in the text.
        Return MsgBox("Jumlah pembayaran sudah melebihi batas", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Curr must not be Nothing: CurrencyName is read while the text is built, before any dialog
    ''' appears, so a missing object raises NullReferenceException here. The prompt is YesNo with
    ''' Yes as the default, so Enter accepts the new default currency.
    ''' </summary>
    Public Shared Function SetDefaultCurrencyWarning(Curr As ZENTAVIO.Currency) As MsgBoxResult
        Return MsgBox("Set Mata Uang " & Curr.CurrencyName & " menjadi default?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same text as ShowUnit2Warning. Editing one does not change the other.
    ''' </summary>
    Public Shared Function ShowUnitLevel2Warning() As MsgBoxResult
        Return MsgBox("Data satuan kedua belum lengkap", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTahunPajakWarning() As MsgBoxResult
        ' Asks for the tax year.
        Return MsgBox("Tahun Pajak Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAdjustemntTransferOutWarning() As MsgBoxResult
        ' Says value adjustment data cannot be picked from a goods-out document.
        Return MsgBox("Data penyesuaian nilai tidak boleh dipilih dari Bukti Keluar Barang", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDatabaseFileNotFoundWarning() As MsgBoxResult
        ' Says the database file was not found. ShowDatabaseMissing and
        ' ShowDatabaseNotFoundWarning talk about the database rather than its file.
        Return MsgBox("File database tidak ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFingerScanNotFoundWarning() As MsgBoxResult
        ' Says the fingerprint scan was not found. ShowNoFingerPrint says the finger is not
        ' registered.
        Return MsgBox("Scan Sidik jari tidak ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same text as ShowDatabaseMissing. Editing one does not change the other.
    ''' </summary>
    Public Shared Function ShowDatabaseNotFoundWarning() As MsgBoxResult
        Return MsgBox("Database tidak ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDataBackupWarning() As MsgBoxResult
        ' Says no backup data was chosen.
        Return MsgBox("Data backup belum dipilih", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowJumlahBayarTidakBolehNolWarning() As MsgBoxResult
        ' Says the payment amount must not be 0 or below. ShowPaidAmountZeroWarning mentions only
        ' 0.
        Return MsgBox("Jumlah bayar tidak boleh 0 atau di bawah 0", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' For example, nama = "POS" gives "Harap Set POS Default Role".
    ''' </summary>
    Public Shared Function ShowSettingNotFound(nama As String) As MsgBoxResult
        Return MsgBox("Harap Set " & nama & " Default Role", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowItemTransferDetailWarning() As MsgBoxResult
        ' Asks for the transfer detail.
        Return MsgBox("Detail transfer harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowJumlahBayarWarning() As MsgBoxResult
        ' Asks the user to enter the payment amount.
        Return MsgBox("Masukkan jumlah bayar", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowKasBankWarning() As MsgBoxResult
        ' Asks the user to choose the cash bank.
        Return MsgBox("Pilih kas bank", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowImportPOSSuccess() As MsgBoxResult
        ' POS import success; Information icon.
        Return MsgBox("Import POS Berhasil", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowEksportPOSSuccess() As MsgBoxResult
        ' POS export success; Information icon.
        Return MsgBox("Eksport POS Berhasil", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowImportPOSFailed() As MsgBoxResult
        ' POS import failure with the Critical icon, the pair of ShowImportPOSSuccess.
        Return MsgBox("Import POS Gagal", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowEksportPOSFailed() As MsgBoxResult
        ' POS export failure with the Critical icon, the pair of ShowEksportPOSSuccess.
        Return MsgBox("Eksport POS Gagal", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' RoleName defaults to an empty string. Called without an argument, the text keeps both spaces
    ''' around the name slot: "Nama Role  Tidak Ditemukan".
    ''' </summary>
    Public Shared Function ShowRoleNotFound(Optional RoleName As String = "") As MsgBoxResult
        Return MsgBox("Nama Role " & RoleName & " Tidak Ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDatabaseVersiWarning() As MsgBoxResult
        ' Says the database version is already the latest, shown with the Critical icon.
        Return MsgBox("Database versi sudah yang terbaru", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowLogFileWarning() As MsgBoxResult
        ' Says the log file was not found.
        Return MsgBox("Log file tidak ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDatabaseWarning() As MsgBoxResult
        ' Asks the user to choose a database.
        Return MsgBox("Pilih database", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowLocationFileWarning() As MsgBoxResult
        ' Says the file location must be filled in.
        Return MsgBox("Lokasi file harus diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPortWarning() As MsgBoxResult
        ' Says the port must be filled in; part of the server name, port and connection set.
        Return MsgBox("Port harus diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowServerNameWarning() As MsgBoxResult
        ' Says the server name must be filled in.
        Return MsgBox("Nama Server harus diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCannotConectWarning() As MsgBoxResult
        ' Says the connection to the server could not be made.
        Return MsgBox("Tidak bisa terkoneksi ke server", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same text as ShowUserDeletingRowWarning. Editing one does not change the other. Enter picks
    ''' Yes.
    ''' </summary>
    Public Shared Function ShowEraseRowWarning() As MsgBoxResult
        Return MsgBox("Apakah anda yakin untuk menghapus baris ini?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Confirms a product status change. Yes is the default button.
    ''' </summary>
    Public Shared Function ShowUpdateProductStatusWarning() As MsgBoxResult
        Return MsgBox("Apakah anda yakin untuk mengganti status produk ini?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowNotBalancedWarning() As MsgBoxResult
        Return MsgBox("Maaf, Belum Tersedia", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' The text asks whether to close although the formula is wrong. Yes means close anyway and No
    ''' means stay. Enter picks Yes.
    ''' </summary>
    Public Shared Function ShowFormulaErrorWarning() As MsgBoxResult
        Return MsgBox("Formula masih salah. Apakah yakin ingin menutupnya?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowNotYetAvailableWarning() As MsgBoxResult
        ' Generic "not yet available" notice.
        Return MsgBox("Maaf, Belum Tersedia", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' For example, StatusName = "Close" gives "Maaf, Status Close Tidak Ditemukan".
    ''' </summary>
    Public Shared Function ShowStatusNotFoundWarning(StatusName As String) As MsgBoxResult
        Return MsgBox("Maaf, Status " & StatusName & " Tidak Ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowReportNotFindWarning() As MsgBoxResult
        ' Says the report was not found. ShowSubReportNotFindWarning covers the additional report.
        Return MsgBox("Laporan tidak ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSubReportNotFindWarning() As MsgBoxResult
        ' Says the additional report was not found.
        Return MsgBox("Laporan Tambahan tidak ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowLockerUsedWarning() As MsgBoxResult
        ' Says the locker is still in use.
        Return MsgBox("Loker ini masi dipakai", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowLockerDuplicateWarning() As MsgBoxResult
        ' Says the same locker number cannot be entered twice. Spotting the duplicate is left to
        ' the caller.
        Return MsgBox("Tidak dapat memasukkan no loker yang sama", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDataLockerWarning() As MsgBoxResult
        ' Asks the user to fill in the table data first.
        Return MsgBox("Isi data pada tabel terlebih dahulu", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' The text tells the user the data is already saved. The question is only whether to go on,
    ''' and Yes is the default.
    ''' </summary>
    Public Shared Function ShowSaveAndContinue() As MsgBoxResult
        Return MsgBox("Data berhasil disimpan. Lanjut?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowNoFingerPrint() As MsgBoxResult
        ' Says the finger is not registered yet.
        Return MsgBox("Jari belum terdaftar", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPinHasBeenUsed() As MsgBoxResult
        ' Says the PIN is already used.
        Return MsgBox("Pin sudah digunakan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUserNameHasBeenUsed() As MsgBoxResult
        ' Says the username is already taken.
        Return MsgBox("Username sudah dipakai", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' name opens the message. For example, name = "T01" gives "T01 sudah Memiliki User".
    ''' </summary>
    Public Shared Function ShowAlreadyHasUser(name As String) As MsgBoxResult
        Return MsgBox(name & " sudah Memiliki User", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' The text states the data is already deleted and asks whether to save it again. Yes is the
    ''' default, so Enter chooses to save again.
    ''' </summary>
    Public Shared Function ShowReSave() As MsgBoxResult
        Return MsgBox("Data sudah terhapus. Apakah ingin menyimpannya kembali?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks whether to open the CSV document. Yes is the default button.
    ''' </summary>
    Public Shared Function ShowPreviewCSV() As MsgBoxResult
        Return MsgBox("Buka Dokumen CSV ?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSaveFailed() As MsgBoxResult
        ' Save failure notice, the pair of SaveSuccess.
        Return MsgBox("Data gagal disimpan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Overload that names the item that failed. ShowDeleteFailed() below gives a general text for
    ''' when no single name applies.
    ''' </summary>
    Public Shared Function ShowDeleteFailed(Name As String) As MsgBoxResult
        Return MsgBox(Name & " gagal dihapus", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Parameterless overload reporting that some data could not be deleted, without naming any of
    ''' it.
    ''' </summary>
    Public Shared Function ShowDeleteFailed() As MsgBoxResult
        Return MsgBox("Ada data gagal dihapus", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Name opens the message. For example, Name = "P001" gives "P001 Log gagal dihapus".
    ''' </summary>
    Public Shared Function ShowDeletelogFailed(Name As String) As MsgBoxResult
        Return MsgBox(Name & " Log gagal dihapus", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDeleteSuccess() As MsgBoxResult
        ' Delete success notice. The failure texts come from the two ShowDeleteFailed overloads.
        Return MsgBox("Data berhasil dihapus", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDeleteLogSuccess() As MsgBoxResult
        ' Log-delete success notice, the pair of ShowDeletelogFailed.
        Return MsgBox("Log Data berhasil dihapus", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAccountNoWarning() As MsgBoxResult
        ' Asks for the account number.
        Return MsgBox("No Akun harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAccountNameWarning() As MsgBoxResult
        ' Asks for the account name.
        Return MsgBox("Nama Akun harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' OK-only form of the over-limit notice. Use ShowOverLimitQuetion when the user may choose to
    ''' go on.
    ''' </summary>
    Public Shared Function ShowOverLimitWarning() As MsgBoxResult
        Return MsgBox("Transaksi sudah melewati batasan maksimum.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' YesNo counterpart of ShowOverLimitWarning. Yes, the default, means continue past the
    ''' maximum.
    ''' </summary>
    Public Shared Function ShowOverLimitQuetion() As MsgBoxResult
        Return MsgBox("Transaksi sudah melewati batasan maksimum. Lanjut?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAccountTypeWarning() As MsgBoxResult
        ' Asks the user to choose an account type.
        Return MsgBox("Pilih Jenis Akun", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowMessageWarning() As MsgBoxResult
        ' Says the message must be filled in.
        Return MsgBox("Pesan Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAreaNameWarning() As MsgBoxResult
        ' Asks for the area name.
        Return MsgBox("Nama Area Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowNoSPTWarnig() As MsgBoxResult
        ' Says the SPT number must be filled in.
        Return MsgBox("No SPT Harus Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPrinterNameWarning() As MsgBoxResult
        ' Asks for the printer name.
        Return MsgBox("Nama Printer Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRoomNameWarning() As MsgBoxResult
        ' Asks for the room name.
        Return MsgBox("Nama Room Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowLokerNameWarning() As MsgBoxResult
        ' Asks for the locker name.
        Return MsgBox("Nama Loker Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowStatusLokerWarning() As MsgBoxResult
        ' Asks for the locker status, the mixed-case twin of ShowLokerStatusWarning's text.
        Return MsgBox("Status Loker Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFeedbackTypeWarning() As MsgBoxResult
        ' Asks the user to choose a feedback type.
        Return MsgBox("Jenis Feedback harap dipilih", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowYWarning() As MsgBoxResult
        ' Says Y must not be empty. ShowXWarning is its pair.
        Return MsgBox("Y Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowXWarning() As MsgBoxResult
        ' Says X must not be empty.
        Return MsgBox("X Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTotalPersonWarning() As MsgBoxResult
        ' Says the total number of persons must not be empty.
        Return MsgBox("Total Person Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDescriptionWarning() As MsgBoxResult
        ' Asks for the description.
        Return MsgBox("Keterangan Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTableNameWarning() As MsgBoxResult
        ' Asks for the table name.
        Return MsgBox("Nama Table Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowBoMTitleWarning() As MsgBoxResult
        ' Asks for the bill of material name. ShowBoMIDWarning asks for its number.
        Return MsgBox("Nama Bill of Material Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowBoMIDWarning() As MsgBoxResult
        ' Asks for the bill of material number.
        Return MsgBox("No Bill of Material Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowMaterialReleaseIDWarning() As MsgBoxResult
        ' Asks for the material release number.
        Return MsgBox("No Material Release Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowMaterialReleaseTitleWarning() As MsgBoxResult
        ' Asks for the material release title.
        Return MsgBox("Judul Material Release Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowMaterialResultTitleWarning() As MsgBoxResult
        ' Asks for the material result title.
        Return MsgBox("Judul Material Result Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCategoryNameWarning() As MsgBoxResult
        ' Asks for the category name.
        Return MsgBox("Nama Kategori Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' salesid ends the text with no trailing punctuation. For example, salesid = "S001" gives
    ''' "Anda Tidak Punya Izin Untuk Re-Print S001".
    ''' </summary>
    Public Shared Function ShowDonotHaveReprintSalesAuthorize(salesid As String) As MsgBoxResult
        ' A Nothing salesid leaves the text ending at "Re-Print " with nothing after it.
        Return MsgBox("Anda Tidak Punya Izin Untuk Re-Print " & salesid, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowvoucherTypeNameWarning() As MsgBoxResult
        ' Asks for the voucher type name.
        Return MsgBox("Nama Tipe Voucher Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRejectReasonNameWarning() As MsgBoxResult
        Return MsgBox("Nama Reject Reason", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTicketDepartmentWarning() As MsgBoxResult
        ' Asks for the ticket department name. ShowTicketDepartmentNoWarning asks the user to pick
        ' one instead.
        Return MsgBox("Nama Ticket Department Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTransactionPointTypeNameWarning() As MsgBoxResult
        ' Asks for the name of the point transaction type.
        Return MsgBox("Nama Jenis Transaksi Poin Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowIsSystemEditWarning() As MsgBoxResult
        ' Says system data cannot be changed. ShowIsSystemDeleteWarning is the delete form.
        Return MsgBox("Data dari sistem tidak dapat di ubah", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowIsSystemDeleteWarning() As MsgBoxResult
        ' Says system data cannot be deleted.
        Return MsgBox("Data dari sistem tidak dapat di hapus", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowConvertionCostIDWarning() As MsgBoxResult
        ' Asks for the conversion cost id. The name, standard value and account follow as separate
        ' texts.
        Return MsgBox("ID Convertion Cost Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowConvertionCostNameWarning() As MsgBoxResult
        ' Asks for the conversion cost name.
        Return MsgBox("Nama Convertion Cost Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowConvertionCostStandartCostWarning() As MsgBoxResult
        ' Asks for the standard conversion cost value.
        Return MsgBox("Nilai Standart Convertion Cost Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowConvertionCostAccountWarning() As MsgBoxResult
        ' Asks for the conversion cost account.
        Return MsgBox("Akun Convertion Cost Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCollectorNoWarning() As MsgBoxResult
        ' Asks for the collector number.
        Return MsgBox("No Kolektor harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCollectorNameWarning() As MsgBoxResult
        ' Asks for the collector name.
        Return MsgBox("Nama Kolektor harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCostCenterNameWarning() As MsgBoxResult
        ' Asks for the cost center name.
        Return MsgBox("Nama Cost Center harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCostCenterNoWarning() As MsgBoxResult
        ' Asks the user to choose a cost center.
        Return MsgBox("Pilih Cost Center", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCurrencyNameWarning() As MsgBoxResult
        ' Asks for the currency name.
        Return MsgBox("Nama Mata Uang harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCurrencySymbolWarning() As MsgBoxResult
        ' Asks for the currency symbol.
        Return MsgBox("Simbol Mata Uang harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCustomerIDWarning() As MsgBoxResult
        ' Asks for the customer number.
        Return MsgBox("No Pelanggan harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProblemWarning() As MsgBoxResult
        ' Asks for the problem to be filled in.
        Return MsgBox("Problem harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCustomerNameWarning() As MsgBoxResult
        ' Asks for the customer name.
        Return MsgBox("Nama Pelanggan harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAliasNameWarning() As MsgBoxResult
        ' Asks for the alias name.
        Return MsgBox("Nama Alias harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCustomerTypeNameWarning() As MsgBoxResult
        ' Asks for the customer type name.
        Return MsgBox("Nama Tipe Pelanggan harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUnitNameWarning() As MsgBoxResult
        ' Asks for the unit name.
        Return MsgBox("Nama Satuan harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDefaultUnitWarning() As MsgBoxResult
        ' Says the default unit name is not registered.
        Return MsgBox("Nama Satuan Default tidak terdaftar", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProductIDWarning() As MsgBoxResult
        ' Asks for the product number.
        Return MsgBox("No Produk harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProductNameWarning() As MsgBoxResult
        ' Asks for the product name.
        Return MsgBox("Nama Produk harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowWorkOrderMaterialNull() As MsgBoxResult
        ' Says the material data must not be empty. ShowWorkOrderMaterialWarning asks for the
        ' material detail.
        Return MsgBox("Data Material tidak boleh kosong.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProductPriceWarning() As MsgBoxResult
        ' Asks for the product price. ShowProductOrderPriceWarning covers the sales order price.
        Return MsgBox("Harga Produk harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProductOrderPriceWarning() As MsgBoxResult
        ' Asks for the product's sales order price.
        Return MsgBox("Harga Sales Order Produk harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowWarehouseWarning() As MsgBoxResult
        ' Asks the user to choose a warehouse. ShowSelectWarehouseWarning says instead that no
        ' warehouse was chosen.
        Return MsgBox("Pilih gudang", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDurationWarning() As MsgBoxResult
        ' Asks for the duration.
        Return MsgBox("Isi Durasi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowEstimatedDaysWarning() As MsgBoxResult
        ' Asks for the estimated days.
        Return MsgBox("Isi Estimate Days", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowNumberDaysWarning() As MsgBoxResult
        ' Asks for the number of days, like ShowJumlahHarinovalueWarning in other words.
        Return MsgBox("Harap Mengisi Jumlah Hari", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks whether to print the invoice. Yes is the default button.
    ''' </summary>
    Public Shared Function ShowPrinting() As MsgBoxResult
        ' Returns Yes or No. There is no icon, and the box offers no Cancel.
        Return MsgBox("Apakah ingin mencetak faktur?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProductGroupNameWarning() As MsgBoxResult
        Return MsgBox("Harga Produk harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProductGroupDetailWarning() As MsgBoxResult
        ' Asks for the product detail.
        Return MsgBox("Detail Produk harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSalesmanIDWarning() As MsgBoxResult
        ' Asks for the salesman number.
        Return MsgBox("No Salesman harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTechnicianIDWarning() As MsgBoxResult
        ' Asks for the technician number.
        Return MsgBox("No Teknisi harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTechnicianNameWarning() As MsgBoxResult
        ' Asks for the technician name.
        Return MsgBox("Nama Teknisi harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSalesmanWarning() As MsgBoxResult
        ' Asks the user to choose a salesman.
        Return MsgBox("Salesman harap dipilih", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSalesmanNameWarning() As MsgBoxResult
        ' Asks for the salesman name.
        Return MsgBox("Nama Salesman harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSalesmanCommissionWarning() As MsgBoxResult
        ' Asks for the salesman commission.
        Return MsgBox("Komisi Salesman harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowShipmentNameWarning() As MsgBoxResult
        ' Asks for the shipment name.
        Return MsgBox("Nama Pengangkutan harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSupplierIDWarning() As MsgBoxResult
        ' Asks for the supplier number.
        Return MsgBox("No Supplier harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSupplierNameWarning() As MsgBoxResult
        ' Asks for the supplier name.
        Return MsgBox("Nama Supplier harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSupplierTypeWarning() As MsgBoxResult
        ' Asks the user to choose a supplier type.
        Return MsgBox("Pilih Jenis Supplier", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSupplierTypeNameWarning() As MsgBoxResult
        ' Asks for the supplier type name.
        Return MsgBox("Nama Jenis Supplier harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTaxCodeWarning() As MsgBoxResult
        ' Asks for the tax code.
        Return MsgBox("Kode Pajak harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTaxNameWarning() As MsgBoxResult
        ' Asks for the tax name.
        Return MsgBox("Nama Pajak harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProductWarning() As MsgBoxResult
        ' Asks the user to choose a product.
        Return MsgBox("Harap Pilih Produk", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPaidWithinWarning() As MsgBoxResult
        ' Asks for the "paid within" value.
        Return MsgBox("Di Bayar dalam harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPaidDiscountWarning() As MsgBoxResult
        ' Asks for the discount.
        Return MsgBox("Diskon harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTermLengthWarning() As MsgBoxResult
        ' Asks for the payment term length.
        Return MsgBox("Lama pembayaran harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTherapistNameWarning() As MsgBoxResult
        ' Asks for the therapist name.
        Return MsgBox("Nama Therapist harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTherapistNotAvailable() As MsgBoxResult
        ' Says the therapist is not available yet.
        Return MsgBox("Therapist Belum Tersedia", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRoomNotAvailable() As MsgBoxResult
        ' Says the room is not available yet.
        Return MsgBox("Kamar Belum Tersedia", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowVoucherWarning() As MsgBoxResult
        ' Says the voucher is already in the list.
        Return MsgBox("Voucher sudah ada di daftar", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowWarehouseNameWarning() As MsgBoxResult
        ' Asks for the warehouse name.
        Return MsgBox("Nama Gudang harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTeamNameWarning() As MsgBoxResult
        ' Asks for the team name.
        Return MsgBox("Nama Team harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks about every checked row at once. Yes is the default, so Enter confirms the delete.
    ''' </summary>
    Public Shared Function ShowDeletePrompt() As MsgBoxResult
        Return MsgBox("Apakah anda yakin ingin menghapus data yang dicentang?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Asks before deleting Count rows; a negative Count asks about the current row.
    ''' </summary>
    Public Shared Function ShowDeleteConfirmation(ByVal Count As Integer) As MsgBoxResult
        ' If evaluates only the chosen branch. Count = 3 gives "Apakah anda yakin ingin menghapus
        ' 3 data?", and Count = 0 gives "...menghapus 0 data?" because only a negative Count
        ' selects the single-row text.
        Return MsgBox(If(Count < 0, "Apakah anda yakin ingin menghapus data ini?", "Apakah anda yakin ingin menghapus " & Count & " data?"), MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same as ShowDeletePrompt, but for log data of the checked rows. Enter picks Yes.
    ''' </summary>
    Public Shared Function ShowDeleteLogPrompt() As MsgBoxResult
        Return MsgBox("Apakah anda yakin ingin menghapus Log data yang dicentang?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function

    Public Shared Function ShowPaymentNoWarning() As MsgBoxResult
        ' Asks the user to enter the payment number.
        Return MsgBox("Masukkan No Pembayaran", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowJournalNoWarning() As MsgBoxResult
        ' Asks the user to enter the journal number.
        Return MsgBox("Masukkan No Jurnal", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same text as ShowKasBankWarning apart from letter case. Editing one does not change the
    ''' other.
    ''' </summary>
    Public Shared Function ShowBankAccountNoWarning() As MsgBoxResult
        Return MsgBox("Pilih Kas Bank", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSupplierBankAccountNoWarning() As MsgBoxResult
        ' Asks for the supplier's bank account number.
        Return MsgBox("Harap Isi No Rekening", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowBankNoWarning() As MsgBoxResult
        ' Asks the user to choose the bank account.
        Return MsgBox("Pilih Bank Rekening", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowBankAccountNameWarning() As MsgBoxResult
        ' Asks for the account holder's name.
        Return MsgBox("Harap Isi Atas Nama Rekening", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTotalPaymentWarning() As MsgBoxResult
        ' Says the paid amount must not be 0.
        Return MsgBox("Jumlah yang di bayar tidak boleh 0", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTotalCredittWarning() As MsgBoxResult
        ' Says the credit total must not be empty. ShowCreditWarning says it has not been filled
        ' in yet.
        Return MsgBox("Jumlah Credit Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUnbalanceWarning() As MsgBoxResult
        ' Says debit and credit totals differ. Summing the two totals is left to the caller.
        Return MsgBox("Jumlah Debit dan Credit tidak sama", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTotalDebitWarning() As MsgBoxResult
        ' Says the debit total must not be empty.
        Return MsgBox("Jumlah Debit Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPaidAmountWarning() As MsgBoxResult
        ' Says the payment amount has not been filled in.
        Return MsgBox("Jumlah bayar belum diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPaidAmountZeroWarning() As MsgBoxResult
        ' Says the payment amount must not be 0.
        Return MsgBox("Jumlah bayar Tidak Boleh 0", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' The text states a cash payment was entered before and asks whether to save again. Yes is the
    ''' default button.
    ''' </summary>
    Public Shared Function ShowCashHasDone() As MsgBoxResult
        Return MsgBox("Pembayaran cash sudah diinput sebelumnya. Apakah ingin menyimpan kembali?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDebitWarning() As MsgBoxResult
        ' Says the debit amount has not been filled in yet.
        Return MsgBox("Jumlah Debit belum diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCreditWarning() As MsgBoxResult
        ' Says the credit amount has not been filled in yet.
        Return MsgBox("Jumlah Credit belum diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowOrderPaymnetDetailWarning() As MsgBoxResult
        ' Asks for the payment detail.
        Return MsgBox("Detail Payment harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowOrderDepositDetailWarning() As MsgBoxResult
        ' Asks for the deposit detail.
        Return MsgBox("Detail Deposit harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowChangeSNDetailWarning() As MsgBoxResult
        ' Asks for the detail of the SN change.
        Return MsgBox("Detail Perubahan SN harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFixedAssetTypeNameWarning() As MsgBoxResult
        ' Asks the user to enter the asset type name.
        Return MsgBox("Masukkan nama Tipe Asset", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFixedAssetTypeNoWarning() As MsgBoxResult
        ' Asks the user to enter the asset type number.
        Return MsgBox("Masukkan No Type Asset", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFixedAssetTypeWarning() As MsgBoxResult
        ' Asks the user to enter the asset type.
        Return MsgBox("Masukkan Tipe Asset", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTaksiranPemakainWarning() As MsgBoxResult
        ' The text says there is no estimate and tells the user to delete the depreciation data.
        Return MsgBox("Tidak ada estimasi. Hapus data penyusutan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowMethodWarning() As MsgBoxResult
        ' The text says there is no depreciation and tells the user to delete the depreciation
        ' data.
        Return MsgBox("Tidak ada depresiasi. Hapus data penyusutan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowMethodNullWarning() As MsgBoxResult
        ' Says at least one depreciation row is required.
        Return MsgBox("Minimal ada 1 data penyusutan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAmountWarning() As MsgBoxResult
        ' Says the adjustment amount must not be 0.
        Return MsgBox("Jumlah penyesuaian tidak boleh 0", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAmountWarning2() As MsgBoxResult
        ' Says the amount must be filled in and must be neither 0 nor negative.
        Return MsgBox("Jumlah harus diisi. Tidak boleh 0 ataupun minus", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFixedAssetDetailNoWarning() As MsgBoxResult
        ' Says the number must be filled in.
        Return MsgBox("No Harus di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFixedAssetNoWarning() As MsgBoxResult
        ' Says the asset number must be filled in.
        Return MsgBox("No Aset Harus di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTicketNoWarning() As MsgBoxResult
        ' Says the ticket number must be filled in.
        Return MsgBox("No Ticket Harus di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTicketCategoryNoWarning() As MsgBoxResult
        ' Says a ticket category must be chosen.
        Return MsgBox("Ticket Category Harus di Pilih", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTicketDepartmentNoWarning() As MsgBoxResult
        ' Says a ticket department must be chosen.
        Return MsgBox("Ticket Department Harus di Pilih", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTicketUserNoWarning() As MsgBoxResult
        ' Says a ticket user must be chosen.
        Return MsgBox("Ticket User Harus di Pilih", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFromDepartmentNoWarning() As MsgBoxResult
        ' Says the source department must be filled in.
        Return MsgBox("From Department Harus di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFixedAssetDetailWarning() As MsgBoxResult
        ' Asks for the asset detail.
        Return MsgBox("Detail Aset harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDPNothingWarning() As MsgBoxResult
        ' Says DP must not be negative, the counterpart of ShowDPWarning's zero rule.
        Return MsgBox("DP tidak boleh minus", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDPAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the DP account.
        Return MsgBox("Pilih Akun DP", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAPAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the AP account.
        Return MsgBox("Pilih Akun AP", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPurchaseDiscountAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the payment discount account.
        Return MsgBox("Pilih Akun Disc Pembayaran", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPurchaseReturnAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the purchase return account.
        Return MsgBox("Pilih Akun Retur Beli", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowARAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the AR account.
        Return MsgBox("Pilih AR Account", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same text as ShowPurchaseDiscountAccountNoWarning. Editing one does not change the other.
    ''' </summary>
    Public Shared Function ShowPaymentDiscountAccountNoWarning() As MsgBoxResult
        Return MsgBox("Pilih Akun Disc Pembayaran", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowInventoryAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the inventory account.
        Return MsgBox("Pilih Akun Persediaan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowInventoryAccountNoWarning2() As MsgBoxResult
        ' Despite the name, the text asks the user to choose the expense account.
        Return MsgBox("Pilih Akun Biaya", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSalesAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the sales account.
        Return MsgBox("Pilih Akun Penjualan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSalesReturnAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the sales return account.
        Return MsgBox("Pilih Akun Retur Jual", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSalesDiscAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the sales discount account.
        Return MsgBox("Pilih Akun Disc Penjualan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCOGSAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the cost-of-goods account.
        Return MsgBox("Pilih Akun HPP", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowQtyMinusAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the account for owed inventory.
        Return MsgBox("Pilih Akun Persediaan Terhutang", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowQtyMinusAccountNoAndInventoryAccountNoSameWarning() As MsgBoxResult
        ' Says the owed inventory account and the inventory account must not be the same.
        Return MsgBox("Pilih Akun Persediaan Terhutang dan Akun Persediaan Tidak Boleh Sama", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProductionAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the production account.
        Return MsgBox("Pilih Akun Produksi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDiscountAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the discount account.
        Return MsgBox("Pilih Discount Account", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFeeAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the fee account.
        Return MsgBox("Pilih Fee Account", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowIncomeAccountNoWarning() As MsgBoxResult
        ' Asks the user to choose the income account.
        Return MsgBox("Pilih Income Account", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDateCustomerDPWarning() As MsgBoxResult
        ' Says the cheque date must be filled in.
        Return MsgBox("Tanggal cek harus diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same text as ShowEraseRowWarning. Editing one does not change the other.
    ''' </summary>
    Public Shared Function ShowUserDeletingRowWarning() As MsgBoxResult
        Return MsgBox("Apakah anda yakin untuk menghapus baris ini?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPaperNameWarning() As MsgBoxResult
        ' Asks for the paper name.
        Return MsgBox("Isi Nama Kertas", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPaperHeightWarning() As MsgBoxResult
        Return MsgBox("Isi Lebar Kertas", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPaperWidthWarning() As MsgBoxResult
        Return MsgBox("Isi Panjang Kertas", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPaperCreatedWarning() As MsgBoxResult
        ' Notice that the paper was created; Information icon despite the name.
        Return MsgBox("Kertas berhasil dibuat", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function

    Public Shared Function ShowUserNameWarning() As MsgBoxResult
        ' Asks for the user name. ShowPasswordWarning is the password pair on the same screen text
        ' set.
        Return MsgBox("UserName harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPasswordWarning() As MsgBoxResult
        ' Asks for the password.
        Return MsgBox("Password harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUserSuspendWarning() As MsgBoxResult
        ' Says the user is blocked.
        Return MsgBox("User sudah diblokir", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUserNameOrPasswordWrongWarning() As MsgBoxResult
        ' Says the user name or password is wrong. One text covers both, so it does not say which
        ' field was wrong.
        Return MsgBox("User name atau password tidak tepat", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowOldPasswordWarning() As MsgBoxResult
        ' Asks for the old password. The new and confirmation passwords have their own texts.
        Return MsgBox("Password lama harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowNewPasswordWarning() As MsgBoxResult
        ' Asks for the new password.
        Return MsgBox("Password baru harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRepeatPasswordWarning() As MsgBoxResult
        ' Asks for the confirmation password.
        Return MsgBox("Password konfirmasi harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPasswordDifferentWarning() As MsgBoxResult
        ' Says the new password and the confirmation do not match.
        Return MsgBox("Password baru dan konfirmasi salah", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowOldPasswordWrongWarning() As MsgBoxResult
        ' Says the old password is wrong.
        Return MsgBox("Password lama salah", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUserNotFoundWarning() As MsgBoxResult
        ' Says the user was not found.
        Return MsgBox("User tidak ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPasswordChanges() As MsgBoxResult
        ' Notice that the password was changed; Information icon.
        Return MsgBox("Password berhasil dirubah", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRoleWarning() As MsgBoxResult
        ' Asks the user to choose a role.
        Return MsgBox("Pilih Role", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRoleNameWarning() As MsgBoxResult
        ' Says the role name must not be empty.
        Return MsgBox("Nama Role Tidak Boleh Kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowLoginTypeWarning() As MsgBoxResult
        ' Asks the user to choose a login type.
        Return MsgBox("Pilih Jenis Login", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' OK-only counterpart of ShowIDHasBeenUsedContinuous. The user gets no choice here.
    ''' </summary>
    Public Shared Function ShowIDHasBeenUsed() As MsgBoxResult
        Return MsgBox("No Sudah Digunakan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTermWarning() As MsgBoxResult
        ' Asks the user to choose a term.
        Return MsgBox("Pilih Term", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCurrencyWarning() As MsgBoxResult
        ' Asks the user to choose a currency.
        Return MsgBox("Pilih Mata Uang", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowLifeMultiTrimAssetDetailWarning() As MsgBoxResult
        ' Says there is no recurring amount and tells the user to delete the recurring data.
        Return MsgBox("Tidak ada jumlah recurring. Hapus data recurring", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowLifeMultiDecimalAssetDetailWarning() As MsgBoxResult
        ' Says there is no recurring entry and tells the user to delete the recurring data.
        Return MsgBox("Tidak ada recurring. Hapus data recurring", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRecurringDetailWarning() As MsgBoxResult
        ' Asks for the recurring detail.
        Return MsgBox("Detail Recurring harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSelectItemsWarning() As MsgBoxResult
        ' Asks the user to choose goods first.
        Return MsgBox("Pilih barang terlebih dahulu", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSelectSWOWarning() As MsgBoxResult
        ' Asks the user to choose a Service Work Order first.
        Return MsgBox("Pilih Service Work Order terlebih dahulu", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPurchaseNoWarning() As MsgBoxResult
        ' Asks the user to enter the receipt number. ShowInputPurchaseNoWarning asks for the
        ' purchase number.
        Return MsgBox("Masukkan No Penerimaan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function

    Public Shared Function ShowWorkOrderNoWarning() As MsgBoxResult
        ' Asks the user to enter the work order number.
        Return MsgBox("Masukkan No Work Order", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function

    Public Shared Function ShowWorkOrderTitleWarning() As MsgBoxResult
        ' Asks the user to enter the work order name.
        Return MsgBox("Masukkan Nama Work Order", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function

    Public Shared Function ShowWorkOrderDetailTitleWarning() As MsgBoxResult
        ' Asks the user to enter the job name.
        Return MsgBox("Masukkan Nama Job", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function

    Public Shared Function ShowPortionWarning() As MsgBoxResult
        ' Says the portion must not be empty.
        Return MsgBox("Portion tidak boleh kosong", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function

    Public Shared Function ShowWorkOrderDetailMultiple() As MsgBoxResult
        ' Reports a duplicate work order detail.
        Return MsgBox("Duplikat Work Order Detail", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function

    Public Shared Function ShowProductionNoWarning() As MsgBoxResult
        ' Asks the user to enter the production number.
        Return MsgBox("Masukkan No Produksi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowReceivedItemDetailWarning() As MsgBoxResult
        ' Asks for the RI detail.
        Return MsgBox("Detail RI harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowInvoiceDetailWarning() As MsgBoxResult
        ' Asks the user to choose an invoice.
        Return MsgBox("Invoice harap dipilih", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProductionDetailWarning() As MsgBoxResult
        ' Asks for the production detail.
        Return MsgBox("Detail produksi harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowProductionResultWarning() As MsgBoxResult
        ' Asks for the production result, a "fill in" wording unlike ShowWorkOrderResultNull.
        Return MsgBox("Hasil produksi harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowWorkOrderMaterialWarning() As MsgBoxResult
        ' Asks for the material detail.
        Return MsgBox("Detail Material harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowWorkOrderWarning() As MsgBoxResult
        ' Asks the user to choose a work order first.
        Return MsgBox("Work Order harap dipilih terlebih dahulu", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDODetailWarning() As MsgBoxResult
        ' Asks for the DO detail.
        Return MsgBox("Detail DO harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPurchaseRequisitionDetailWarning() As MsgBoxResult
        ' Asks for the requisition detail.
        Return MsgBox("Detail Requisition harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSelectWarehouseWarning() As MsgBoxResult
        ' Says no warehouse has been chosen.
        Return MsgBox("Gudang belum dipilih", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSNInheritWarning() As MsgBoxResult
        ' Says the data cannot be deleted because the SN appears in another transaction.
        Return MsgBox("Data tidak bisa dihapus karena SN terdapat di transaksi lain", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSNAddWarning() As MsgBoxResult
        ' Says the SN was already entered.
        Return MsgBox("SN sudah diinput", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSNSearchWarning() As MsgBoxResult
        ' Says the SN is not registered.
        Return MsgBox("SN tidak terdaftar", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSNHasBeenUsedWarning() As MsgBoxResult
        ' Says the data cannot be deleted because the SN is already used.
        Return MsgBox("Data tidak bisa dihapus karena SN sudah terpakai", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSNNotFromRIWarning() As MsgBoxResult
        ' Says the SN did not come from an RI. ShowSNNotFromDOWarning is the DO form.
        Return MsgBox("SN tidak berasal dari RI", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSNNotFromDOWarning() As MsgBoxResult
        ' Says the SN did not come from a DO.
        Return MsgBox("SN tidak berasal dari DO", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowInputSNWarning() As MsgBoxResult
        ' Asks the user to enter the SN.
        Return MsgBox("Isi SN", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSNCantNullWarning() As MsgBoxResult
        ' Says the SN must be entered.
        Return MsgBox("SN harus diinput", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowVoucherCantNullWarning() As MsgBoxResult
        ' Says the voucher must be entered.
        Return MsgBox("Voucher harus diinput", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCombinationCantNullWarning() As MsgBoxResult
        ' Says the combination item must be entered.
        Return MsgBox("Item kombinasi harus diinput", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPeriodCantNullWarning() As MsgBoxResult
        ' Says the period must be entered.
        Return MsgBox("Period harus diinput", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSNQtyDifferent() As MsgBoxResult
        ' Says the SN quantity total differs. ShowSNValueNotSameWithQTYWarning compares the SN
        ' count with Qty in other words.
        Return MsgBox("Total Qty SN berbeda", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowNotEnoughQty() As MsgBoxResult
        ' Says the quantity is not enough.
        Return MsgBox("Qty Tidak Cukup", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ProductVoucherNotSupported() As MsgBoxResult
        ' Says products using the voucher system are not supported in this module.
        Return MsgBox("Produk dengan sistem voucher tidak didukung untuk modul ini", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSNSameWarning() As MsgBoxResult
        ' Says no more than one serial number can be entered.
        Return MsgBox("Tidak bisa menginput lebih dari satu no serial", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowExpDateCanNotNullWarning() As MsgBoxResult
        ' Asks for the expiry date.
        Return MsgBox("Exp date harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowExpDateNotSameWarning() As MsgBoxResult
        ' Says the expiry date differs from the one already entered.
        Return MsgBox("Exp date berbeda dengan yang sudah diinput", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowQtyWarning() As MsgBoxResult
        ' Asks for the quantity. ShowQtyNegativeWarning covers a quantity that is not positive.
        Return MsgBox("Qty harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowQtyNegativeWarning() As MsgBoxResult
        ' Asks for a positive quantity.
        Return MsgBox("Qty harap diisi positif", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPriceNegativeWarning() As MsgBoxResult
        ' Asks for a positive value. The text names no field.
        Return MsgBox("Harap diisi positif", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPriceNullWarning() As MsgBoxResult
        ' Asks for the price.
        Return MsgBox("Harga harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPurchaseOrderDetailWarning() As MsgBoxResult
        ' Asks for the PO detail.
        Return MsgBox("Detail PO harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSQDetailWarning() As MsgBoxResult
        ' Asks for the sales quotation detail.
        Return MsgBox("Detail Sales Quotation harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPurchaseDetailWarning() As MsgBoxResult
        ' Asks for the purchase detail.
        Return MsgBox("Detail Pembelian harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSalesDetailWarning() As MsgBoxResult
        ' Asks for the sales detail.
        Return MsgBox("Detail Penjualan harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowJournalTemplateDetailWarning() As MsgBoxResult
        ' Asks for the template detail.
        Return MsgBox("Detail Template harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowMaterialReleaseDetailWarning() As MsgBoxResult
        ' Asks for the material release detail.
        Return MsgBox("Detail Material Release harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowInstallmentWarning() As MsgBoxResult
        ' Says at least 2 installments must be entered. The text fixes the number 2, and the count
        ' is checked elsewhere.
        Return MsgBox("Cicilan harus diisi paling sedikit 2", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRecurringIDWarning() As MsgBoxResult
        ' Asks the user to enter the recurring number.
        Return MsgBox("Masukkan No Recurring", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRecurringNameWarning() As MsgBoxResult
        ' Asks the user to enter the recurring type.
        Return MsgBox("Masukkan Jenis Recurring", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSupplierWarning() As MsgBoxResult
        ' Asks the user to choose a supplier.
        Return MsgBox("Pilih Supplier", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCustomerWarning() As MsgBoxResult
        ' Asks the user to choose a customer.
        Return MsgBox("Pilih Customer", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowChequeAmountLargerThanPaidAmount() As MsgBoxResult
        ' Says the cheque amount must not exceed the amount still to be paid.
        Return MsgBox("Nilai Cek Tidak Boleh Lebih Besar Dari Sisa Harus Di Bayar", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowTitleWarning() As MsgBoxResult
        ' Asks for the title.
        Return MsgBox("Harap Isi Title", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowOfferingWarning() As MsgBoxResult
        ' Asks for what is being offered.
        Return MsgBox("Harap Isi Yang Ditawarkan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowResponseWarning() As MsgBoxResult
        ' Asks for the response.
        Return MsgBox("Harap Isi Respon", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowResponStateNoWarning() As MsgBoxResult
        ' Asks the user to choose a response status.
        Return MsgBox("Harap Pilih Status Respon", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFollowUpByWarning() As MsgBoxResult
        ' Asks the user to choose the follow-up channel.
        Return MsgBox("Harap Pilih Dikabari Dengan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function Showsubjectwarning() As MsgBoxResult
        ' Says the subject must be filled in.
        Return MsgBox("Subjeck Harus Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDriverWarning() As MsgBoxResult
        ' Asks for the driver name.
        Return MsgBox("Nama supir harap diisi.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPONoWarning() As MsgBoxResult
        ' Asks the user to enter the PO number.
        Return MsgBox("Masukkan No PO", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowWarehouseFromWarning() As MsgBoxResult
        ' Asks the user to choose the source warehouse. ShowWarehouseToWarning is the destination
        ' pair.
        Return MsgBox("Pilih dari gudang", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowWarehouseToWarning() As MsgBoxResult
        ' Asks the user to choose the destination warehouse.
        Return MsgBox("Pilih ke gudang", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowWarehouseTransferCantSameWarning() As MsgBoxResult
        ' Says goods cannot be moved to the same warehouse. Comparing the two warehouses is left
        ' to the caller.
        Return MsgBox("Perpindahan barang tidak bisa dilakukan ke gudang yang sama", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowChoiceAkunWarning() As MsgBoxResult
        ' Asks the user to choose the adjustment account.
        Return MsgBox("Pilih Akun Penyesuaian", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAdjustmentNoWarning() As MsgBoxResult
        ' Asks the user to enter the adjustment number.
        Return MsgBox("Masukkan No Penyesuaian", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSerialNotValid() As MsgBoxResult
        ' Says the SN is not valid.
        Return MsgBox("SN tidak valid", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowItemReturWarning() As MsgBoxResult
        ' Says the item cannot be deleted because it was already returned.
        Return MsgBox("Item tidak bisa dihapus karena sudah di retur", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowInputPurchaseNoWarning() As MsgBoxResult
        ' Asks the user to enter the purchase number.
        Return MsgBox("Masukkan No Pembelian", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowInputSalesNoWarning() As MsgBoxResult
        ' Asks the user to enter the sales number.
        Return MsgBox("Masukkan No Penjualan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowInputUsedDPWarning() As MsgBoxResult
        ' Asks the user to enter the amount of DP used.
        Return MsgBox("Masukkan jumlah DP yang dipakai", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowInputUsedDPMaxWarning() As MsgBoxResult
        ' Says the DP amount used exceeds the remaining DP.
        Return MsgBox("Masukkan jumlah DP yang dipakai melampaui sisa DP", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDPAlreadyVoidMaxWarning() As MsgBoxResult
        ' Says the DP has already been voided.
        Return MsgBox("DP sudah divoid", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDPNotFoundWarning() As MsgBoxResult
        ' Says the DP was not found or was already deleted.
        Return MsgBox("DP tidak ditemukan atau sudah terhapus", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAccountNotFoundWarning() As MsgBoxResult
        ' Says the expense account was not found. ShowAccountNameNotFoundWarning drops the word
        ' for expense.
        Return MsgBox("Akun biaya tidak ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAccountNameNotFoundWarning() As MsgBoxResult
        ' Says the account was not found.
        Return MsgBox("Akun tidak ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowExpenseAmountNegativeWarning() As MsgBoxResult
        ' Asks for a positive expense amount.
        Return MsgBox("Harga biaya diisi positif", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowExpenseWithoutDetailWarning() As MsgBoxResult
        ' Asks for the detail needed to distribute the expense.
        Return MsgBox("Harap mengisi Detail Untuk Mendistribusikan Biaya", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowExpenseAmountNullWarning() As MsgBoxResult
        ' Asks for the expense amount.
        Return MsgBox("Nilai biaya harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowExpenseDetailSubtotalZeroWarning() As MsgBoxResult
        ' Says no expense is added because the subtotal is 0.
        Return MsgBox("Tidak Menambahkan Biaya Karena Subtotal 0", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowHourNullWarning() As MsgBoxResult
        ' Asks for the hour value. ShowHourNegativeWarning covers a negative value.
        Return MsgBox("Nilai hour harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowHourNegativeWarning() As MsgBoxResult
        ' Asks for a positive hour value.
        Return MsgBox("Nilai hour diisi positif", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowPurchaseReturnNoWarning() As MsgBoxResult
        ' Asks the user to enter the purchase return number.
        Return MsgBox("Masukkan No Retur Beli", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSalesReturnNoWarning() As MsgBoxResult
        ' Asks the user to enter the sales return number.
        Return MsgBox("Masukkan No Retur Jual", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSNValueNotSameWithQTYWarning() As MsgBoxResult
        ' Says the number of SNs entered differs from the quantity.
        Return MsgBox("Jumlah SN yang diinput berbeda dengan Qty.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same text as ShowSNHasBeenUsedWarning. Editing one does not change the other.
    ''' </summary>
    Public Shared Function ShowSNAlredyUsedWarning() As MsgBoxResult
        Return MsgBox("Data tidak bisa dihapus karena SN sudah terpakai", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Same text as ShowCustomerWarning. Editing one does not change the other.
    ''' </summary>
    Public Shared Function ShowChoiceCustomerWarning() As MsgBoxResult
        Return MsgBox("Pilih Customer", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDONOWarning() As MsgBoxResult
        ' Asks the user to enter the DO number.
        Return MsgBox("Masukkan No DO", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowRequistionNOWarning() As MsgBoxResult
        ' Asks the user to enter the requisition number.
        Return MsgBox("Masukkan No Permintaan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowSQNoWarning() As MsgBoxResult
        ' Asks the user to enter the sales quotation number.
        Return MsgBox("Masukkan No Sales Quotation", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowQtyKecilWarning() As MsgBoxResult
        ' Says the entered quantity must not be smaller than the previous one.
        Return MsgBox("Qty yang di input tidak boleh lebih kecil dari yang sebelumnya", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowQtyOutWarning() As MsgBoxResult
        ' Says the entered quantity exceeds the quantity that went out.
        Return MsgBox("Qty yang di Input Melebihi Qty yang Keluar", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowUpdateFailedWarning() As MsgBoxResult
        ' Says the update failed. The text gives no reason.
        Return MsgBox("Gagal update", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowShippingNoWarning() As MsgBoxResult
        ' Asks the user to enter the shipping number.
        Return MsgBox("Masukkan No Shipping", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowShippingDetailWarning() As MsgBoxResult
        ' Asks for the shipping detail.
        Return MsgBox("Detail Shipping harap diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowVoucherTerjualWarning() As MsgBoxResult
        ' Says the voucher is already sold. The rest of the voucher texts below cover
        ' unregistered, not found, used and expired.
        Return MsgBox("Voucher Sudah Terjual", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowVoucherIlegalWarning() As MsgBoxResult
        ' Says the voucher is not registered.
        Return MsgBox("Voucher tidak terdaftar", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowVoucherNotFoundWarning() As MsgBoxResult
        ' Says the voucher was not found.
        Return MsgBox("Voucher tidak ditemukan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowVoucherAlreadyUsedWarning() As MsgBoxResult
        ' Says the voucher is already used.
        Return MsgBox("Voucher sudah terpakai", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowVoucherExpiredWarning() As MsgBoxResult
        ' Says the voucher is no longer valid.
        Return MsgBox("Voucher sudah tidak berlaku", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowKuantitasWarning() As MsgBoxResult
        ' Says the split quantity must not be empty or larger than the quantity.
        Return MsgBox("Kuantitas split tidak boleh kosong atau lebih besar dari kuantitas", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowInvalidRecurring() As MsgBoxResult
        ' Says the invoice is not a recurring one or has already been made recurring.
        Return MsgBox("Maaf bukan faktur recurring atau faktur sudah dibuat recurring", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' nofaktur is placed inside the question. For example, nofaktur = "F001" gives "Perpanjangan
    ''' Faktur F001 dibatalkan?". Yes is the default, so Enter confirms the cancellation.
    ''' </summary>
    Public Shared Function ShowCancelRecurringWarning(nofaktur As String) As MsgBoxResult
        Return MsgBox("Perpanjangan Faktur " & nofaktur & " dibatalkan?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Limit is formatted with GlobalModule.DecimalFormat under the current thread culture, so
    ''' grouping and decimal marks follow the machine's regional settings. The dialog only informs.
    ''' It is OK-only and offers no way to authorize the transaction it refers to.
    ''' </summary>
    Public Shared Function ShowAccountLimit(Limit As Decimal) As MsgBoxResult
        Return MsgBox("Limit transaksi akun sampai dengan " & Limit.ToString(GlobalModule.DecimalFormat) & ". Anda membutuhkan otorisasi untuk melanjutkan transaksi.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Obj is placed before the question mark with a space. For example, Obj = "Produk" gives
    ''' "Hapus Data Produk ?". Yes is the default, so Enter confirms the delete.
    ''' </summary>
    Public Shared Function ShowKonfirmasiDelete(Obj As String) As MsgBoxResult
        Return MsgBox("Hapus Data " & Obj & " ?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' Formatted the same way as ShowAccountLimit, with GlobalModule.DecimalFormat and the current
    ''' culture. This one is also OK-only and only informs.
    ''' </summary>
    Public Shared Function ShowCustomerOverLimit(Limit As Decimal) As MsgBoxResult
        Return MsgBox("Limit transaksi pelanggan sampai dengan " & Limit.ToString(GlobalModule.DecimalFormat) & ". Anda membutuhkan otorisasi untuk melanjutkan transaksi.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    ''' <summary>
    ''' For example, settingName = "Printer" gives "Setting Printer belum diisi".
    ''' </summary>
    Public Shared Function ShowNoSettingValue(settingName As String) As MsgBoxResult
        Return MsgBox("Setting " & settingName & " belum diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowFirstNameWarning() As MsgBoxResult
        ' Asks for the first name. ShowLastNameWarning is its pair.
        Return MsgBox("Nama Depan Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowLastNameWarning() As MsgBoxResult
        ' Asks for the last name.
        Return MsgBox("Nama Belakang Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowColumnReferenceHasValueWarning() As MsgBoxResult
        ' Says the column has a value.
        Return MsgBox("Kolom Memiliki Nilai", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDataTypeValueWarning() As MsgBoxResult
        ' Says a data type must be chosen.
        Return MsgBox("DataType Harus Di Pilih", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowColumnNameWarning() As MsgBoxResult
        ' Says the column name must be filled in.
        Return MsgBox("Nama Kolom Harus Di Isi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowValueDataTypeWarning() As MsgBoxResult
        ' Says the value does not match the data type.
        Return MsgBox("Nilai Tidak Sesuai Dengan Type Data", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAttributeValueUsedWarning() As MsgBoxResult
        ' Says the attribute value is in use.
        Return MsgBox("Nilai Attribute Sedang Digunakan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAttributeNameWarning() As MsgBoxResult
        ' Asks for the attribute name.
        Return MsgBox("Nama Attribute Harap Diisi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAttributeValueEmptyWarning() As MsgBoxResult
        ' Asks for the attribute value.
        Return MsgBox("Nilai Attribute Harap DiIsi", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowCombinationAlreadyUsed() As MsgBoxResult
        ' Says the combination is already used.
        Return MsgBox("Kombinasi Telah Digunakan", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowDiscountEmptyWarning() As MsgBoxResult
        ' Asks for the discount. ShowPaidDiscountWarning gives a shorter form of the same request.
        Return MsgBox("Harap Mengisi Diskon", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowVoucherKindWarning() As MsgBoxResult
        ' Asks for the voucher type.
        Return MsgBox("Harap Jenis Voucher", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
    Public Shared Function ShowAPSJournalSuccess() As MsgBoxResult
        ' Notice that the journal was created; Information icon with one OK button.
        Return MsgBox("Journal berhasil dibuat", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalModule.MessageboxTitle)
    End Function
End Class
