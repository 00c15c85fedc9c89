' Manages the settings form's per-document template lists and the placeholder menus for its
' message editors. Each document type has a list box of template entries. The add buttons and
' double-click open an AddInvoiceFileName dialog set to an EnumInvoiceTemplateType and write the
' result back into that list. The delete buttons, the Delete key and the up/down buttons pass the
' matching list box to RemoveInvoiceTemplate, ListBoxUpIndex or ListBoxDownIndex, so the list
' box's items and selection are the state every handler shares. The context-menu handlers insert
' TemplateParameter or SMSParameter tokens into whichever message box has focus, while the QR code
' items append a menu item's Tag to QRCodeFormatTextBox.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.MessageHandling
Imports DevExpress.Office
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Editors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports ZENTAVIO.AlriVio.DAL.Config
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors.Customization
Imports DateTime = System.DateTime
Imports BIS.BISToolLib
Imports BIS25.SettingForm


Partial Public Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' Adds a template to the SWOPROSES list. The dialog is created fresh on each click, so no
    ''' values carry over from an earlier add. FormState is left at the dialog's own default, unlike
    ''' EditInvoiceTemplate, which sets it to Edit.
    ''' </summary>
    Private Sub SWOProsesButton_Click(sender As Object, e As EventArgs) Handles SWOProsesButton.Click
        Dim AddFileName As New AddInvoiceFileName
        ' The type has to be set before ShowDialog so the dialog knows which kind of template it
        ' is collecting while it is open.
        AddFileName.InvoiceType = ZENTAVIO.AlriVio.Query.EnumInvoiceTemplateType.SWOPROSES
        ' Cancel or any result other than OK skips the add entirely and leaves the list unchanged.
        If AddFileName.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' An OK result alone is not enough. The dialog may still return no template, and only
            ' a non-null template is passed on to AddInvoiceTemplate.
            If AddFileName.Template IsNot Nothing Then
                AddInvoiceTemplate(SWOProsesListBox, AddFileName.Template)
            End If
        End If
        ' ShowDialog does not dispose a modal form when it closes, so it is disposed here
        ' explicitly. Template is read before this line because the form must not be used after
        ' disposal.
        AddFileName.Dispose()
    End Sub

    ''' <summary>
    ''' Double-clicking opens the selected SWOPROSES entry for editing. The enum value passed in
    ''' must match the list's own type, because EditInvoiceTemplate hands it to the dialog
    ''' unchanged.
    ''' </summary>
    Private Sub SWOProsesListBox_DoubleClick(sender As Object, e As EventArgs) Handles SWOProsesListBox.DoubleClick
        EditInvoiceTemplate(SWOProsesListBox, ZENTAVIO.AlriVio.Query.EnumInvoiceTemplateType.SWOPROSES)
    End Sub

    ''' <summary>
    ''' The keyboard path to the same removal as SWOProsesInvoiceDeleteButton. Only the Delete key
    ''' is acted on, and every other key passes through untouched.
    ''' </summary>
    Private Sub SWOProsesListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SWOProsesListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(SWOProsesListBox)
        End If
    End Sub

    Private Sub SalesInvoiceGroupBox_Enter(sender As Object, e As EventArgs) Handles SalesInvoiceGroupBox.Enter

    End Sub

    ''' <summary>
    ''' Each delete button below passes exactly one list box to RemoveInvoiceTemplate, so the list a
    ''' button acts on is fixed only by the argument in its handler. To rewire a button, change that
    ''' argument.
    ''' </summary>
    Private Sub AdjustmentInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles AdjustmentInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(AdjustmentInvoiceListBox)
    End Sub

    Private Sub BOMInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles BOMInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(BOMInvoiceListBox)
    End Sub

    Private Sub CustomerDPInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles CustomerDPInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(CustomerDPInvoiceListBox)
    End Sub

    Private Sub CustomerPaymentInstallmentInvoiceDelteButton_Click(sender As Object, e As EventArgs) Handles CustomerPaymentInstallmentInvoiceDelteButton.Click
        RemoveInvoiceTemplate(CustomerPaymentInstallmentInvoiceListBox)
    End Sub

    Private Sub CustomerPaymentinvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles CustomerPaymentinvoiceDeleteButton.Click
        RemoveInvoiceTemplate(CustomerPaymentInvoiceListBox)
    End Sub

    ''' <summary>
    ''' The button name and the list name differ here, so this handler is the only place that ties
    ''' this button to DOInvoiceListBox.
    ''' </summary>
    Private Sub DeiveryOrderInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles DeiveryOrderInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(DOInvoiceListBox)
    End Sub

    Private Sub FakturPajakDeleteButton_Click(sender As Object, e As EventArgs) Handles FakturPajakDeleteButton.Click
        RemoveInvoiceTemplate(FakturPajakListBox)
    End Sub

    Private Sub ItemTransferInInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles ItemTransferInInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(ItemTransferINInvoiceListBox)
    End Sub

    Private Sub ItemTransferOutInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles ItemTransferOutInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(ItemTransferOutInvoiceListBox)
    End Sub

    ''' <summary>
    ''' Another pairing set only by this call. The button name does not match the list's name, and
    ''' the list it clears is JournalInvoiceListBox.
    ''' </summary>
    Private Sub JpurnalVoucherInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles JpurnalVoucherInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(JournalInvoiceListBox)
    End Sub

    Private Sub MaterialReleaseInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles MaterialReleaseInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(MaterialReleaseInvoiceListBox)
    End Sub

    Private Sub MaterialResultInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles MaterialResultInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(MaterialResultInvoiceListBox)
    End Sub

    Private Sub OtherDepositInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles OtherDepositInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(OtherDepositInvoiceListBox)
    End Sub

    Private Sub OtherPaymentInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles OtherPaymentInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(OtherPaymentInvoiceListBox)
    End Sub

    Private Sub PurchaseInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles PurchaseInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(PurchaseInvoiceListBox)
    End Sub

    Private Sub PurchaseOrderInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles PurchaseOrderInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(POInvoiceListBox)
    End Sub

    Private Sub PurchaseRequistionInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles PurchaseRequistionInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(PurchaseRequistionInvoiceListBox)
    End Sub

    Private Sub PurchaseReturnInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles PurchaseReturnInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(PurchaseReturnInvoiceListBox)
    End Sub

    Private Sub ReceivedItemInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles ReceivedItemInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(RIInvoiceListBox)
    End Sub

    Private Sub ReceivingInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles ReceivingInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(ReceivingInvoiceListBox)
    End Sub

    Private Sub SalesDOInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles SalesDOInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(SalesDOInvoiceListBox)
    End Sub

    Private Sub SalesInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles SalesInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(SalesInvoiceListBox)
    End Sub

    Private Sub SalesQuotationInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles SalesQuotationInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(SalesQuotationInvoiceListBox)
    End Sub

    Private Sub SalesReturnInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles SalesReturnInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(SalesReturnInvoiceListBox)
    End Sub

    Private Sub ShippingInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles ShippingInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(ShippingInvoiceListBox)
    End Sub

    Private Sub SupplierDPInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles SupplierDPInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(SupplierDPInvoiceListBox)
    End Sub

    Private Sub SupplierPaymentInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles SupplierPaymentInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(SupplierPaymentInvoiceListBox)
    End Sub

    Private Sub SWOInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles SWOInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(SWOInvoiceListBox)
    End Sub

    ''' <summary>
    ''' SWOProsesListBox can be cleared from two places, this button and the Delete key handler
    ''' above. Both go through the same call, so they behave the same.
    ''' </summary>
    Private Sub SWOProsesInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles SWOProsesInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(SWOProsesListBox)
    End Sub

    ''' <summary>
    ''' Pairs WOFormulaInvoiceDelteButton with WOFormulaInvoiceListBox. Keep the spelling of both
    ''' names exactly as shown, because the Handles clause binds to the control name.
    ''' </summary>
    Private Sub WOFormulaInvoiceDelteButton_Click(sender As Object, e As EventArgs) Handles WOFormulaInvoiceDelteButton.Click
        RemoveInvoiceTemplate(WOFormulaInvoiceListBox)
    End Sub

    Private Sub WOInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles WOInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(WOInvoiceListBox)
    End Sub

    Private Sub WOMaterialInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles WOMaterialInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(WOMaterialInvoiceListBox)
    End Sub

    ''' <summary>
    ''' Shared edit path for every template list. It takes the list box and the template type that
    ''' belongs to it, shows the selected entry in the dialog in Edit state, and on confirmation
    ''' writes the returned template back into the same slot. The position of the entry in the list,
    ''' and so its order among the others, is kept.
    ''' </summary>
    Private Sub EditInvoiceTemplate(Listbox As ListBox, InvoiceType As ZENTAVIO.AlriVio.Query.EnumInvoiceTemplateType)
        ' With nothing selected the method does nothing: no dialog opens and SelectedIndex is
        ' never read. This covers a double-click on an empty area of the list.
        If Listbox.SelectedItem IsNot Nothing Then
            Dim AddFileName As New AddInvoiceFileName
            ' Edit state tells the dialog it is changing an existing entry rather than adding a
            ' new one. This is the only setting that separates this path from the add handlers.
            AddFileName.FormState = AddInvoiceFileName.EnumState.Edit
            AddFileName.InvoiceType = InvoiceType
            ' The selected item is cast to ZENTAVIO.InvoiceTemplate. The list must therefore hold
            ' only InvoiceTemplate objects; any other item type makes this CType throw an
            ' InvalidCastException before the dialog opens.
            AddFileName.Template = CType(Listbox.SelectedItem, ZENTAVIO.InvoiceTemplate)
            ' Changes are applied only when the dialog returns OK. Cancel or closing the dialog
            ' leaves the original item in place.
            If AddFileName.ShowDialog = Windows.Forms.DialogResult.OK Then
                If AddFileName.Template IsNot Nothing Then
                    ' Assigning by SelectedIndex replaces the item where it stands instead of
                    ' removing it and re-adding it. For example, editing the third of five entries
                    ' leaves the new template at index 2, with the other four entries unmoved.
                    Listbox.Items(Listbox.SelectedIndex) = AddFileName.Template
                End If
            End If
            ' Disposal happens on every path that opened the dialog, whether the result was OK or
            ' not.
            AddFileName.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Like the other delete handlers, this one only selects which list box RemoveInvoiceTemplate
    ''' receives.
    ''' </summary>
    Private Sub ProductionInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles ProductionInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(ProductionInvoiceListBox)
    End Sub

    ''' <summary>
    ''' The button name says SalesOrder while the list it targets is SOListBox. This handler is
    ''' where that link is made.
    ''' </summary>
    Private Sub SalesOrderDeleteButton_Click(sender As Object, e As EventArgs) Handles SalesOrderDeleteButton.Click
        RemoveInvoiceTemplate(SOListBox)
    End Sub

    ''' <summary>
    ''' Clicking the panel calls Focus on it. Whether that call actually takes focus depends on
    ''' whether the panel is able to receive focus.
    ''' </summary>
    Private Sub Panel3_Click(sender As Object, e As EventArgs) Handles Panel3.Click
        Panel3.Focus()
    End Sub

    ''' <summary>
    ''' Each up/down button pair below hands one list box to ListBoxUpIndex or ListBoxDownIndex. The
    ''' order of entries in these lists is the state being changed, and the edit path above
    ''' preserves that order.
    ''' </summary>
    Private Sub SalesInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles SalesInvoiceUpButton.Click
        ListBoxUpIndex(SalesInvoiceListBox)
    End Sub

    Private Sub SalesInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles SalesInvoiceDownButton.Click
        ListBoxDownIndex(SalesInvoiceListBox)
    End Sub

    Private Sub PurchaseInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles PurchaseInvoiceUpButton.Click
        ListBoxUpIndex(PurchaseInvoiceListBox)
    End Sub

    Private Sub PurchaseInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles PurchaseInvoiceDownButton.Click
        ListBoxDownIndex(PurchaseInvoiceListBox)
    End Sub

    Private Sub SalesReturnInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles SalesReturnInvoiceUpButton.Click
        ListBoxUpIndex(SalesReturnInvoiceListBox)
    End Sub

    Private Sub SalesReturnInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles SalesReturnInvoiceDownButton.Click
        ListBoxDownIndex(SalesReturnInvoiceListBox)
    End Sub

    ''' <summary>
    ''' The Up handler for ProductionInvoiceListBox. Its matching Down handler appears further
    ''' below, after the purchase-return pair, so the two are not next to each other.
    ''' </summary>
    Private Sub ProductionInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles ProductionInvoiceUpButton.Click
        ListBoxUpIndex(ProductionInvoiceListBox)
    End Sub

    Private Sub PurchaseReturnInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles PurchaseReturnInvoiceUpButton.Click
        ListBoxUpIndex(PurchaseReturnInvoiceListBox)
    End Sub

    Private Sub PurchaseReturnInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles PurchaseReturnInvoiceDownButton.Click
        ListBoxDownIndex(PurchaseReturnInvoiceListBox)
    End Sub

    ''' <summary>
    ''' The Down counterpart of ProductionInvoiceUpButton_Click. Both act on the same
    ''' ProductionInvoiceListBox.
    ''' </summary>
    Private Sub ProductionInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles ProductionInvoiceDownButton.Click
        ListBoxDownIndex(ProductionInvoiceListBox)
    End Sub

    Private Sub SWOUpButton_Click(sender As Object, e As EventArgs) Handles SWOUpButton.Click
        ListBoxUpIndex(SWOInvoiceListBox)
    End Sub

    Private Sub SWODownButton_Click(sender As Object, e As EventArgs) Handles SWODownButton.Click
        ListBoxDownIndex(SWOInvoiceListBox)
    End Sub

    Private Sub SupplierDPUpButton_Click(sender As Object, e As EventArgs) Handles SupplierDPUpButton.Click
        ListBoxUpIndex(SupplierDPInvoiceListBox)
    End Sub

    Private Sub SupplierDPDownButton_Click(sender As Object, e As EventArgs) Handles SupplierDPDownButton.Click
        ListBoxDownIndex(SupplierDPInvoiceListBox)
    End Sub

    Private Sub PurchaseRequisitionUpButton_Click(sender As Object, e As EventArgs) Handles PurchaseRequisitionUpButton.Click
        ListBoxUpIndex(PurchaseRequistionInvoiceListBox)
    End Sub

    Private Sub PurchaseRequisitionDownButton_Click(sender As Object, e As EventArgs) Handles PurchaseRequisitionDownButton.Click
        ListBoxDownIndex(PurchaseRequistionInvoiceListBox)
    End Sub

    Private Sub POInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles POInvoiceUpButton.Click
        ListBoxUpIndex(POInvoiceListBox)
    End Sub

    Private Sub POInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles POInvoiceDownButton.Click
        ListBoxDownIndex(POInvoiceListBox)
    End Sub

    Private Sub RIInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles RIInvoiceUpButton.Click
        ListBoxUpIndex(RIInvoiceListBox)
    End Sub

    Private Sub RIInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles RIInvoiceDownButton.Click
        ListBoxDownIndex(RIInvoiceListBox)
    End Sub

    Private Sub ReceivingInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles ReceivingInvoiceUpButton.Click
        ListBoxUpIndex(ReceivingInvoiceListBox)
    End Sub

    Private Sub ReceivingInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles ReceivingInvoiceDownButton.Click
        ListBoxDownIndex(ReceivingInvoiceListBox)
    End Sub

    Private Sub SupplierPaymentInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles SupplierPaymentInvoiceUpButton.Click
        ListBoxUpIndex(SupplierPaymentInvoiceListBox)
    End Sub

    Private Sub SupplierPaymentInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles SupplierPaymentInvoiceDownButton.Click
        ListBoxDownIndex(SupplierPaymentInvoiceListBox)
    End Sub

    Private Sub OtherDepositInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles OtherDepositInvoiceUpButton.Click
        ListBoxUpIndex(OtherDepositInvoiceListBox)
    End Sub

    Private Sub OtherDepositInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles OtherDepositInvoiceDownButton.Click
        ListBoxDownIndex(OtherDepositInvoiceListBox)
    End Sub

    Private Sub ItemTransferOutInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles ItemTransferOutInvoiceUpButton.Click
        ListBoxUpIndex(ItemTransferOutInvoiceListBox)
    End Sub

    Private Sub ItemTransferOutInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles ItemTransferOutInvoiceDownButton.Click
        ListBoxDownIndex(ItemTransferOutInvoiceListBox)
    End Sub

    Private Sub BOMInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles BOMInvoiceUpButton.Click
        ListBoxUpIndex(BOMInvoiceListBox)
    End Sub

    Private Sub BOMInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles BOMInvoiceDownButton.Click
        ListBoxDownIndex(BOMInvoiceListBox)
    End Sub

    Private Sub WOFormulaInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles WOFormulaInvoiceUpButton.Click
        ListBoxUpIndex(WOFormulaInvoiceListBox)
    End Sub

    Private Sub WOFormulaInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles WOFormulaInvoiceDownButton.Click
        ListBoxDownIndex(WOFormulaInvoiceListBox)
    End Sub

    Private Sub MaterialReleaseUpButton_Click(sender As Object, e As EventArgs) Handles MaterialReleaseUpButton.Click
        ListBoxUpIndex(MaterialReleaseInvoiceListBox)
    End Sub

    Private Sub MaterialReleaseDownButton_Click(sender As Object, e As EventArgs) Handles MaterialReleaseDownButton.Click
        ListBoxDownIndex(MaterialReleaseInvoiceListBox)
    End Sub

    ''' <summary>
    ''' These SWOPROSES up/down buttons act on the same SWOProsesListBox as the add button, the
    ''' double-click and the Delete key above.
    ''' </summary>
    Private Sub SWOProsesUpButton_Click(sender As Object, e As EventArgs) Handles SWOProsesUpButton.Click
        ListBoxUpIndex(SWOProsesListBox)
    End Sub

    Private Sub SWOProsesDownButton_Click(sender As Object, e As EventArgs) Handles SWOProsesDownButton.Click
        ListBoxDownIndex(SWOProsesListBox)
    End Sub

    Private Sub MaterialResultInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles MaterialResultInvoiceUpButton.Click
        ListBoxUpIndex(MaterialResultInvoiceListBox)
    End Sub

    Private Sub MaterialResultInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles MaterialResultInvoiceDownButton.Click
        ListBoxDownIndex(MaterialResultInvoiceListBox)
    End Sub

    Private Sub FakturPajakUpButton_Click(sender As Object, e As EventArgs) Handles FakturPajakUpButton.Click
        ListBoxUpIndex(FakturPajakListBox)
    End Sub

    Private Sub FakturPajakDownButton_Click(sender As Object, e As EventArgs) Handles FakturPajakDownButton.Click
        ListBoxDownIndex(FakturPajakListBox)
    End Sub

    Private Sub SalesDOInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles SalesDOInvoiceUpButton.Click
        ListBoxUpIndex(SalesDOInvoiceListBox)
    End Sub

    Private Sub SalesDOInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles SalesDOInvoiceDownButton.Click
        ListBoxDownIndex(SalesDOInvoiceListBox)
    End Sub

    Private Sub CustomerDPInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles CustomerDPInvoiceUpButton.Click
        ListBoxUpIndex(CustomerDPInvoiceListBox)
    End Sub

    Private Sub CustomerDPInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles CustomerDPInvoiceDownButton.Click
        ListBoxDownIndex(CustomerDPInvoiceListBox)
    End Sub

    Private Sub SalesQuotationInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles SalesQuotationInvoiceUpButton.Click
        ListBoxUpIndex(SalesQuotationInvoiceListBox)
    End Sub

    Private Sub SalesQuotationInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles SalesQuotationInvoiceDownButton.Click
        ListBoxDownIndex(SalesQuotationInvoiceListBox)
    End Sub

    Private Sub SOUpButton_Click(sender As Object, e As EventArgs) Handles SOUpButton.Click
        ListBoxUpIndex(SOListBox)
    End Sub

    Private Sub SODownButton_Click(sender As Object, e As EventArgs) Handles SODownButton.Click
        ListBoxDownIndex(SOListBox)
    End Sub

    Private Sub DOInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles DOInvoiceUpButton.Click
        ListBoxUpIndex(DOInvoiceListBox)
    End Sub

    Private Sub DOInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles DOInvoiceDownButton.Click
        ListBoxDownIndex(DOInvoiceListBox)
    End Sub

    Private Sub ShippingInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles ShippingInvoiceUpButton.Click
        ListBoxUpIndex(ShippingInvoiceListBox)
    End Sub

    Private Sub ShippingInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles ShippingInvoiceDownButton.Click
        ListBoxDownIndex(ShippingInvoiceListBox)
    End Sub

    Private Sub CustomerPaymentInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles CustomerPaymentInvoiceUpButton.Click
        ListBoxUpIndex(CustomerPaymentInvoiceListBox)
    End Sub

    Private Sub CustomerPaymentInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles CustomerPaymentInvoiceDownButton.Click
        ListBoxDownIndex(CustomerPaymentInvoiceListBox)
    End Sub

    Private Sub CustomerPaymentInstallmentInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles CustomerPaymentInstallmentInvoiceUpButton.Click
        ListBoxUpIndex(CustomerPaymentInstallmentInvoiceListBox)
    End Sub

    Private Sub CustomerPaymentInstallmentInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles CustomerPaymentInstallmentInvoiceDownButton.Click
        ListBoxDownIndex(CustomerPaymentInstallmentInvoiceListBox)
    End Sub

    Private Sub OtherPaymentInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles OtherPaymentInvoiceUpButton.Click
        ListBoxUpIndex(OtherPaymentInvoiceListBox)
    End Sub

    Private Sub OtherPaymentInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles OtherPaymentInvoiceDownButton.Click
        ListBoxDownIndex(OtherPaymentInvoiceListBox)
    End Sub

    Private Sub JournalInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles JournalInvoiceUpButton.Click
        ListBoxUpIndex(JournalInvoiceListBox)
    End Sub

    Private Sub JournalInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles JournalInvoiceDownButton.Click
        ListBoxDownIndex(JournalInvoiceListBox)
    End Sub

    Private Sub ItemTransferINInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles ItemTransferINInvoiceUpButton.Click
        ListBoxUpIndex(ItemTransferINInvoiceListBox)
    End Sub

    Private Sub ItemTransferINInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles ItemTransferINInvoiceDownButton.Click
        ListBoxDownIndex(ItemTransferINInvoiceListBox)
    End Sub

    Private Sub AdjustmentInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles AdjustmentInvoiceUpButton.Click
        ListBoxUpIndex(AdjustmentInvoiceListBox)
    End Sub

    Private Sub AdjustmentInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles AdjustmentInvoiceDownButton.Click
        ListBoxDownIndex(AdjustmentInvoiceListBox)
    End Sub

    Private Sub WOInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles WOInvoiceUpButton.Click
        ListBoxUpIndex(WOInvoiceListBox)
    End Sub

    Private Sub WOInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles WOInvoiceDownButton.Click
        ListBoxDownIndex(WOInvoiceListBox)
    End Sub

    Private Sub WOMaterialInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles WOMaterialInvoiceUpButton.Click
        ListBoxUpIndex(WOMaterialInvoiceListBox)
    End Sub

    Private Sub WOMaterialInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles WOMaterialInvoiceDownButton.Click
        ListBoxDownIndex(WOMaterialInvoiceListBox)
    End Sub

    ''' <summary>
    ''' The ticketing list follows the same pattern as SWOPROSES: double-click edits, the Delete key
    ''' removes, and the dedicated add button creates. Here the type passed is TICKETING.
    ''' </summary>
    Private Sub TicketInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles TicketInvoiceListBox.DoubleClick
        EditInvoiceTemplate(TicketInvoiceListBox, ZENTAVIO.AlriVio.Query.EnumInvoiceTemplateType.TICKETING)
    End Sub

    ''' <summary>
    ''' Only Keys.Delete triggers removal, through the same call as TicketInvoiceDeleteButton.
    ''' </summary>
    Private Sub TicketInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles TicketInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(TicketInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Adds a TICKETING template. As with the SWOPROSES add, nothing is passed to
    ''' AddInvoiceTemplate unless the dialog returns OK together with a non-null template, and the
    ''' dialog is disposed afterwards.
    ''' </summary>
    Private Sub TicketInvoiceAddButton_Click(sender As Object, e As EventArgs) Handles TicketInvoiceAddButton.Click
        Dim AddFileName As New AddInvoiceFileName
        AddFileName.InvoiceType = ZENTAVIO.AlriVio.Query.EnumInvoiceTemplateType.TICKETING
        If AddFileName.ShowDialog = Windows.Forms.DialogResult.OK Then
            If AddFileName.Template IsNot Nothing Then
                AddInvoiceTemplate(TicketInvoiceListBox, AddFileName.Template)
            End If
        End If
        AddFileName.Dispose()
    End Sub

    Private Sub TicketInvoiceDeleteButton_Click(sender As Object, e As EventArgs) Handles TicketInvoiceDeleteButton.Click
        RemoveInvoiceTemplate(TicketInvoiceListBox)
    End Sub

    Private Sub TicketInvoiceUpButton_Click(sender As Object, e As EventArgs) Handles TicketInvoiceUpButton.Click
        ListBoxUpIndex(TicketInvoiceListBox)
    End Sub

    Private Sub TicketInvoiceDownButton_Click(sender As Object, e As EventArgs) Handles TicketInvoiceDownButton.Click
        ListBoxDownIndex(TicketInvoiceListBox)
    End Sub

    ''' <summary>
    ''' Inserts the grand-total token into whichever of five message boxes has focus. Each box is
    ''' checked in its own If rather than an ElseIf chain. Since only one control holds focus at a
    ''' time, at most one insertion happens, and if no listed box is focused the click changes
    ''' nothing.
    ''' </summary>
    Private Sub GrandTotalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GrandTotalToolStripMenuItem.Click
        ' The ticket SMS box takes its token from TemplateParameter.GrandTotal, while the other
        ' four boxes below use SMSParameter.GrandTotal. Changing one source does not change the
        ' other.
        If SMSTicketRichTextBox.Focused Then
            ' String.Insert puts the token at the caret index, not at the end. For example, with
            ' text "Total  paid" and the caret at 6, the token lands between the two spaces. An
            ' active selection is not replaced; the token goes in before it.
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.GrandTotal)
            ' After the whole Text is reassigned, the caret is moved toward the end of the full
            ' text, not to just after the inserted token. This differs only when the token was
            ' inserted in the middle of the text.
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If

        ' Same insert as the ticket box above, but the token comes from SMSParameter. The
        ' birthday, due-date reminder, member-expired and daily-sales boxes all share this source.
        If BirthdaySMSRichTextBox.Focused Then
            BirthdaySMSRichTextBox.Text = BirthdaySMSRichTextBox.Text.Insert(BirthdaySMSRichTextBox.SelectionStart, SMSParameter.GrandTotal)
            BirthdaySMSRichTextBox.SelectionStart = BirthdaySMSRichTextBox.Text.Length + 1
        End If

        If ReminderSalesDueDateRichTextBox.Focused Then
            ReminderSalesDueDateRichTextBox.Text = ReminderSalesDueDateRichTextBox.Text.Insert(ReminderSalesDueDateRichTextBox.SelectionStart, SMSParameter.GrandTotal)
            ReminderSalesDueDateRichTextBox.SelectionStart = ReminderSalesDueDateRichTextBox.Text.Length + 1
        End If

        If MemberExpiredRichTextBox.Focused Then
            MemberExpiredRichTextBox.Text = MemberExpiredRichTextBox.Text.Insert(MemberExpiredRichTextBox.SelectionStart, SMSParameter.GrandTotal)
            MemberExpiredRichTextBox.SelectionStart = MemberExpiredRichTextBox.Text.Length + 1
        End If

        If SMSPenjualanHarianRichTextBox.Focused Then
            SMSPenjualanHarianRichTextBox.Text = SMSPenjualanHarianRichTextBox.Text.Insert(SMSPenjualanHarianRichTextBox.SelectionStart, SMSParameter.GrandTotal)
            SMSPenjualanHarianRichTextBox.SelectionStart = SMSPenjualanHarianRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' The must-pay token is offered only to the birthday and sales due-date reminder boxes. When
    ''' any other box is focused, this menu item does nothing.
    ''' </summary>
    Private Sub MustPayToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MustPayToolStripMenuItem.Click
        If BirthdaySMSRichTextBox.Focused Then
            BirthdaySMSRichTextBox.Text = BirthdaySMSRichTextBox.Text.Insert(BirthdaySMSRichTextBox.SelectionStart, SMSParameter.MustPay)
            BirthdaySMSRichTextBox.SelectionStart = BirthdaySMSRichTextBox.Text.Length + 1
        End If

        If ReminderSalesDueDateRichTextBox.Focused Then
            ReminderSalesDueDateRichTextBox.Text = ReminderSalesDueDateRichTextBox.Text.Insert(ReminderSalesDueDateRichTextBox.SelectionStart, SMSParameter.MustPay)
            ReminderSalesDueDateRichTextBox.SelectionStart = ReminderSalesDueDateRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' Inserts the total token, and only into MemberExpiredRichTextBox. Focus in any other box
    ''' leaves all text unchanged.
    ''' </summary>
    Private Sub TotalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TotalToolStripMenuItem.Click
        If MemberExpiredRichTextBox.Focused Then
            MemberExpiredRichTextBox.Text = MemberExpiredRichTextBox.Text.Insert(MemberExpiredRichTextBox.SelectionStart, SMSParameter.Total)
            ' This handler sets the caret to exactly Text.Length, which places it right after the
            ' last character of the full text.
            MemberExpiredRichTextBox.SelectionStart = MemberExpiredRichTextBox.Text.Length
        End If
    End Sub
    ''' <summary>
    ''' The QR code format menu items differ from the rich-text handlers. None of them check focus
    ''' or carry their own token; each passes its sender to SetParameter, and the menu item's Tag
    ''' supplies the text.
    ''' </summary>
    Private Sub CustomerNameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomerNameToolStripMenuItem.Click
        SetParameter(QRCodeFormatTextBox, sender)
    End Sub
    ''' <summary>
    ''' Appends a menu item's Tag to the target text box. It does not insert at the caret, so the
    ''' current caret position is ignored. For example, text "A-" with a Tag of "{B}" becomes
    ''' "A-{B}". The caret is then placed at the end of the new text.
    ''' </summary>
    Private Sub SetParameter(TargetTextBox As TextBox, ToolStrip As ToolStripMenuItem)

        ' A menu item with no Tag is skipped, so the text box is left unchanged. A Tag must be set
        ' on every item that is meant to add something.
        If ToolStrip.Tag IsNot Nothing Then
            ' The & operator converts the Object Tag to a string before joining it to the existing
            ' text.
            TargetTextBox.Text = TargetTextBox.Text & ToolStrip.Tag
            ' Setting SelectionStart to Text.Length places the caret right after the appended
            ' text, so the next character typed follows it.
            TargetTextBox.SelectionStart = TargetTextBox.Text.Length
        End If
    End Sub


    ''' <summary>
    ''' The name repeats the grand-total item above, but this one feeds the QR format box through
    ''' its Tag. It does not use SMSParameter or TemplateParameter.
    ''' </summary>
    Private Sub GrandTotalToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles GrandTotalToolStripMenuItem1.Click
        SetParameter(QRCodeFormatTextBox, sender)
    End Sub

    Private Sub KodeMemberToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KodeMemberToolStripMenuItem.Click
        SetParameter(QRCodeFormatTextBox, sender)
    End Sub

    Private Sub MerchantIDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MerchantIDToolStripMenuItem.Click
        SetParameter(QRCodeFormatTextBox, sender)
    End Sub

    ''' <summary>
    ''' The period token is offered only to SMSPenjualanHarianRichTextBox. It follows the same
    ''' insert-at-caret, then caret-toward-end steps as the grand-total handler.
    ''' </summary>
    Private Sub PeriodeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PeriodeToolStripMenuItem.Click
        If SMSPenjualanHarianRichTextBox.Focused Then
            SMSPenjualanHarianRichTextBox.Text = SMSPenjualanHarianRichTextBox.Text.Insert(SMSPenjualanHarianRichTextBox.SelectionStart, SMSParameter.Periode)
            SMSPenjualanHarianRichTextBox.SelectionStart = SMSPenjualanHarianRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' This handler and the ticket handlers that follow act only on SMSTicketRichTextBox. Each
    ''' takes its token from TemplateParameter, and each does nothing unless that box has focus.
    ''' </summary>
    Private Sub TicketIDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TicketIDToolStripMenuItem.Click
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.TicketID)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
    End Sub

    Private Sub LoginUserToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoginUserToolStripMenuItem.Click
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.LoginUserName)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
    End Sub

    Private Sub TanggalToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles TanggalToolStripMenuItem1.Click
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.DateTime)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
    End Sub

    Private Sub ProductIDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProductIDToolStripMenuItem.Click
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.ProductID)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
    End Sub

    Private Sub TanggalTicketToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles TanggalTicketToolStripMenuItem1.Click
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.TicketDate)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
    End Sub

    Private Sub DPnoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DPnoToolStripMenuItem1.Click
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.DPNo)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
    End Sub

    Private Sub RefNoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles RefNoToolStripMenuItem1.Click
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.RefNo)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
    End Sub

    Private Sub CustomerCompanyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomerCompanyToolStripMenuItem.Click
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.CustomerCompanyName)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
    End Sub

    Private Sub SubjectToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SubjectToolStripMenuItem1.Click
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.Subject)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
    End Sub

    Private Sub RefSubjectToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles RefSubjectToolStripMenuItem1.Click
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.RefSubject)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
    End Sub

    Private Sub RefMessageToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles RefMessageToolStripMenuItem1.Click
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.RefMessage)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' The method name differs from the menu item it is wired to. The Handles clause, not the name,
    ''' ties it to TicketResponseMessageToolStripMenuItem.
    ''' </summary>
    Private Sub TicketResponMessageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TicketResponseMessageToolStripMenuItem.Click
        ' This editor is a DevExpress RichEditControl inside
        ' TicketResponseTemplateHtmlRichTextbox, so the check uses the inner control's focus. It
        ' does not use a Text property as the handlers above do.
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            ' Document.InsertText adds the token at the caret through the document model, leaving
            ' the rest of the content in place. The plain-text boxes above, by contrast, reassign
            ' their whole Text.
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TicketResponseMessage)
            ' Sets the caret to the end of the whole document range after the insert. As in the
            ' plain-text handlers, this is the end of all content, not just the position after the
            ' new token.
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub
End Class
