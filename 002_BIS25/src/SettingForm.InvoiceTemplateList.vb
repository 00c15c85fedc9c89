' Manages the invoice-template lists on the settings form, where each document kind has its own
' list box. Every handler here only forwards the event to one of three shared helpers, along with
' that list box and, where needed, the matching Query.EnumInvoiceTemplateType value. An add click
' creates an AddInvoiceFileName dialog and sets its InvoiceType. It then shows the dialog modally
' and, on OK with a non-Nothing Template, passes the list box and template to AddInvoiceTemplate
' before disposing the dialog. Double-clicking a list box calls EditInvoiceTemplate with the list
' box and its type, and pressing Delete calls RemoveInvoiceTemplate with the list box alone.
' Nothing else ties a list box to its type, so the add and double-click handlers for one kind must
' keep passing the same enum value.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO.AlriVio
Imports VB = Microsoft.VisualBasic

Partial Public Class SettingForm
    Inherits XtraForm
    ''' <summary>
    ''' Purchase-return templates use ReturnPembelian. The same value is passed by this list box's
    ''' double-click handler, so entries added and entries edited are treated as the same type.
    ''' </summary>
    Private Sub PurchaseReturnInvoiceAddButton_Click(sender As Object, e As EventArgs) Handles PurchaseReturnInvoiceAddButton.Click
        ' A new dialog instance is created on each click, so its fields start from their defaults
        ' rather than from a previous add.
        Dim NewInvoice As New AddInvoiceFileName
        ' The type is assigned before ShowDialog so it is already in place while the dialog is
        ' open.
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.ReturnPembelian
        ' ShowDialog blocks until the dialog closes. Any result other than OK, such as Cancel or
        ' closing the window, skips the add. DialogResult here is the same Windows.Forms enum that
        ' the other handlers spell out in full.
        If NewInvoice.ShowDialog = DialogResult.OK Then
            ' OK alone is not enough. A Nothing template is dropped without a message, so this
            ' path never hands an empty template to AddInvoiceTemplate.
            If Not NewInvoice.Template Is Nothing Then
                ' The list box tells AddInvoiceTemplate which kind's list receives the template.
                AddInvoiceTemplate(PurchaseReturnInvoiceListBox, NewInvoice.Template)
            End If
        End If
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is released
        ' here. This happens after Template has been read, and it runs on the cancel path too.
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' EditInvoiceTemplate receives both the list box and ReturnPembelian. The type must stay the
    ''' one used by the add handler above for this list box.
    ''' </summary>
    Private Sub PurchaseReturnInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles PurchaseReturnInvoiceListBox.DoubleClick
        EditInvoiceTemplate(PurchaseReturnInvoiceListBox, Query.EnumInvoiceTemplateType.ReturnPembelian)
    End Sub

    ''' <summary>
    ''' Only the Delete key triggers removal; every other key passes through untouched.
    ''' </summary>
    Private Sub PurchaseReturnInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles PurchaseReturnInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' RemoveInvoiceTemplate gets only the list box and no type, so removal is the same
            ' call for every template kind.
            RemoveInvoiceTemplate(PurchaseReturnInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Production templates use Produksi for both adding and editing in ProductionInvoiceListBox.
    ''' </summary>
    Private Sub ProductionInvoiceAddButton_Click(sender As Object, e As EventArgs) Handles ProductionInvoiceAddButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.Produksi
        ' This uses the same OK-plus-non-Nothing gate as every add handler here. On Cancel the
        ' dialog is still disposed below.
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(ProductionInvoiceListBox, NewInvoice.Template)
            End If
        End If
        ' The dialog is disposed only after the template has been handed over.
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' The double-click passes Produksi, which matches the add handler above.
    ''' </summary>
    Private Sub ProductionInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles ProductionInvoiceListBox.DoubleClick
        EditInvoiceTemplate(ProductionInvoiceListBox, Query.EnumInvoiceTemplateType.Produksi)
    End Sub

    ''' <summary>
    ''' Delete removes from ProductionInvoiceListBox; other keys do nothing here.
    ''' </summary>
    Private Sub ProductionInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles ProductionInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(ProductionInvoiceListBox)
        End If
    End Sub


    ''' <summary>
    ''' SalesInvoiceListBox is paired with PenjualanInvoice for editing.
    ''' </summary>
    Private Sub SalesInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles SalesInvoiceListBox.DoubleClick
        EditInvoiceTemplate(SalesInvoiceListBox, Query.EnumInvoiceTemplateType.PenjualanInvoice)
    End Sub

    ''' <summary>
    ''' Delete in SalesInvoiceListBox goes to RemoveInvoiceTemplate with that list box.
    ''' </summary>
    Private Sub SalesInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SalesInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(SalesInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' The SWO controls are paired with PesananPenjualanProyek. The control prefix and the enum
    ''' name differ, so the pairing lives only in these handlers.
    ''' </summary>
    Private Sub SWOInvoiceAddButton_Click(sender As Object, e As EventArgs) Handles SWOInvoiceAddButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        ' This must be the same value used by SWOInvoiceListBox_DoubleClick below.
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.PesananPenjualanProyek
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(SWOInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing from SWOInvoiceListBox uses PesananPenjualanProyek, matching the add path.
    ''' </summary>
    Private Sub SWOInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles SWOInvoiceListBox.DoubleClick
        EditInvoiceTemplate(SWOInvoiceListBox, Query.EnumInvoiceTemplateType.PesananPenjualanProyek)
    End Sub

    ''' <summary>
    ''' The Delete key alone removes from SWOInvoiceListBox.
    ''' </summary>
    Private Sub SWOInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SWOInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(SWOInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' SalesDOAddButton feeds SalesDOInvoiceListBox. The button and the list box carry different
    ''' names, so they are linked only by this method body and its Handles clause.
    ''' </summary>
    Private Sub SalesDOAddButton_Click(sender As Object, e As EventArgs) Handles SalesDOAddButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        ' PengirimanPenjualanInvoice is the type shared by this add path and the SalesDO
        ' double-click handler.
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.PengirimanPenjualanInvoice
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(SalesDOInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing uses PengirimanPenjualanInvoice, the same type the add button sets.
    ''' </summary>
    Private Sub SalesDOInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles SalesDOInvoiceListBox.DoubleClick
        EditInvoiceTemplate(SalesDOInvoiceListBox, Query.EnumInvoiceTemplateType.PengirimanPenjualanInvoice)
    End Sub

    ''' <summary>
    ''' Delete removes from SalesDOInvoiceListBox; other keys are ignored.
    ''' </summary>
    Private Sub SalesDOInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SalesDOInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(SalesDOInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' FakturPajak templates are edited with the FakturPajak type. Declaring these handlers before
    ''' the add handler changes nothing, because binding comes from the Handles clauses.
    ''' </summary>
    Private Sub FakturPajakListBox_DoubleClick(sender As Object, e As EventArgs) Handles FakturPajakListBox.DoubleClick
        EditInvoiceTemplate(FakturPajakListBox, Query.EnumInvoiceTemplateType.FakturPajak)
    End Sub

    ''' <summary>
    ''' Delete in FakturPajakListBox goes to RemoveInvoiceTemplate.
    ''' </summary>
    Private Sub FakturPajakListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles FakturPajakListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(FakturPajakListBox)
        End If
    End Sub

    ''' <summary>
    ''' The add path for FakturPajak sets the same type that its double-click handler passes.
    ''' </summary>
    Private Sub FakturPajakAddButton_Click(sender As Object, e As EventArgs) Handles FakturPajakAddButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.FakturPajak
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(FakturPajakListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' The method name says CustomerDPButton but it handles CustomerDPInvoiceButton.Click. Renaming
    ''' the method is harmless, but renaming the control means updating the Handles clause.
    ''' </summary>
    Private Sub CustomerDPButton_Click(sender As Object, e As EventArgs) Handles CustomerDPInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        ' CustomerDP is shared by this add path and CustomerDPInvoiceListBox's double-click.
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.CustomerDP
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(CustomerDPInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing passes CustomerDP, matching the add button's type.
    ''' </summary>
    Private Sub CustomerDPInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles CustomerDPInvoiceListBox.DoubleClick
        EditInvoiceTemplate(CustomerDPInvoiceListBox, Query.EnumInvoiceTemplateType.CustomerDP)
    End Sub

    ''' <summary>
    ''' Delete removes from CustomerDPInvoiceListBox; other keys do nothing.
    ''' </summary>
    Private Sub CustomerDPInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles CustomerDPInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(CustomerDPInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Sales quotation templates use SalesQuotation for both add and edit on
    ''' SalesQuotationInvoiceListBox.
    ''' </summary>
    Private Sub SalesQuotationInvoiceAddButton_Click(sender As Object, e As EventArgs) Handles SalesQuotationInvoiceAddButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.SalesQuotation
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(SalesQuotationInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' The double-click passes SalesQuotation, in line with the add handler.
    ''' </summary>
    Private Sub SalesQuotationInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles SalesQuotationInvoiceListBox.DoubleClick
        EditInvoiceTemplate(SalesQuotationInvoiceListBox, Query.EnumInvoiceTemplateType.SalesQuotation)
    End Sub

    ''' <summary>
    ''' The Delete key alone triggers removal from SalesQuotationInvoiceListBox.
    ''' </summary>
    Private Sub SalesQuotationInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SalesQuotationInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(SalesQuotationInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' SOAddButton and SOListBox are paired with SalesOrder.
    ''' </summary>
    Private Sub SOAddButton_Click(sender As Object, e As EventArgs) Handles SOAddButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.SalesOrder
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(SOListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing in SOListBox uses SalesOrder, the type set by SOAddButton.
    ''' </summary>
    Private Sub SOListBox_DoubleClick(sender As Object, e As EventArgs) Handles SOListBox.DoubleClick
        EditInvoiceTemplate(SOListBox, Query.EnumInvoiceTemplateType.SalesOrder)
    End Sub

    ''' <summary>
    ''' Delete removes from SOListBox.
    ''' </summary>
    Private Sub SOListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SOListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(SOListBox)
        End If
    End Sub

    ''' <summary>
    ''' DOInvoiceListBox is paired with PenjualanLangsung rather than with
    ''' PengirimanPenjualanInvoice. Any change to this pairing must be made here and in
    ''' DOInvoiceAddButton_Click together.
    ''' </summary>
    Private Sub DOInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles DOInvoiceListBox.DoubleClick
        EditInvoiceTemplate(DOInvoiceListBox, Query.EnumInvoiceTemplateType.PenjualanLangsung)
    End Sub

    ''' <summary>
    ''' Delete in DOInvoiceListBox goes to RemoveInvoiceTemplate; other keys pass.
    ''' </summary>
    Private Sub DOInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles DOInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(DOInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' The add path for DOInvoiceListBox sets PenjualanLangsung, the same type as its double-click
    ''' handler above.
    ''' </summary>
    Private Sub DOInvoiceAddButton_Click(sender As Object, e As EventArgs) Handles DOInvoiceAddButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.PenjualanLangsung
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(DOInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Shipping templates use ShippingCost for both adding and editing in ShippingInvoiceListBox.
    ''' </summary>
    Private Sub ShippingInvoiceAddButton_Click(sender As Object, e As EventArgs) Handles ShippingInvoiceAddButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.ShippingCost
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(ShippingInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' The double-click passes ShippingCost, matching the add handler.
    ''' </summary>
    Private Sub ShippingInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles ShippingInvoiceListBox.DoubleClick
        EditInvoiceTemplate(ShippingInvoiceListBox, Query.EnumInvoiceTemplateType.ShippingCost)
    End Sub

    ''' <summary>
    ''' Only Delete removes from ShippingInvoiceListBox.
    ''' </summary>
    Private Sub ShippingInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles ShippingInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(ShippingInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Customer payment templates use CustomerPayment. This is a separate value from
    ''' CustomerPaymentInstallment below, so the two lists are kept apart.
    ''' </summary>
    Private Sub CustomerPaymentInvoiceButton_Click(sender As Object, e As EventArgs) Handles CustomerPaymentInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.CustomerPayment
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(CustomerPaymentInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing in CustomerPaymentInvoiceListBox uses CustomerPayment.
    ''' </summary>
    Private Sub CustomerPaymentInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles CustomerPaymentInvoiceListBox.DoubleClick
        EditInvoiceTemplate(CustomerPaymentInvoiceListBox, Query.EnumInvoiceTemplateType.CustomerPayment)
    End Sub

    ''' <summary>
    ''' Delete removes from CustomerPaymentInvoiceListBox.
    ''' </summary>
    Private Sub CustomerPaymentInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles CustomerPaymentInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(CustomerPaymentInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Installment templates get their own type, CustomerPaymentInstallment, and their own list
    ''' box, distinct from plain customer payments.
    ''' </summary>
    Private Sub CustomerPaymentInstallmentInvoiceButton_Click(sender As Object, e As EventArgs) Handles CustomerPaymentInstallmentInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.CustomerPaymentInstallment
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(CustomerPaymentInstallmentInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' The double-click passes CustomerPaymentInstallment, as the add handler does.
    ''' </summary>
    Private Sub CustomerPaymentInstallmentInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles CustomerPaymentInstallmentInvoiceListBox.DoubleClick
        EditInvoiceTemplate(CustomerPaymentInstallmentInvoiceListBox, Query.EnumInvoiceTemplateType.CustomerPaymentInstallment)
    End Sub

    ''' <summary>
    ''' Delete removes from CustomerPaymentInstallmentInvoiceListBox; other keys are ignored.
    ''' </summary>
    Private Sub CustomerPaymentInstallmentInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles CustomerPaymentInstallmentInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(CustomerPaymentInstallmentInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Supplier down-payment templates use SupplierDP for add and edit on SupplierDPInvoiceListBox.
    ''' </summary>
    Private Sub SupplierDPInvoiceAddButton_Click(sender As Object, e As EventArgs) Handles SupplierDPInvoiceAddButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.SupplierDP
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(SupplierDPInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing passes SupplierDP, matching the add path.
    ''' </summary>
    Private Sub SupplierDPInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles SupplierDPInvoiceListBox.DoubleClick
        EditInvoiceTemplate(SupplierDPInvoiceListBox, Query.EnumInvoiceTemplateType.SupplierDP)
    End Sub

    ''' <summary>
    ''' Only the Delete key removes from SupplierDPInvoiceListBox.
    ''' </summary>
    Private Sub SupplierDPInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SupplierDPInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(SupplierDPInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' The control names are spelled Requistion while the enum member is PurchaseRequisition. The
    ''' Handles clauses must keep the control spelling exactly as declared.
    ''' </summary>
    Private Sub PurchaseRequistionInvoiceButton_Click(sender As Object, e As EventArgs) Handles PurchaseRequistionInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        ' PurchaseRequisition is the type shared with this list box's double-click handler.
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.PurchaseRequisition
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(PurchaseRequistionInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing in PurchaseRequistionInvoiceListBox uses PurchaseRequisition.
    ''' </summary>
    Private Sub PurchaseRequistionInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles PurchaseRequistionInvoiceListBox.DoubleClick
        EditInvoiceTemplate(PurchaseRequistionInvoiceListBox, Query.EnumInvoiceTemplateType.PurchaseRequisition)
    End Sub

    ''' <summary>
    ''' Delete removes from PurchaseRequistionInvoiceListBox.
    ''' </summary>
    Private Sub PurchaseRequistionInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles PurchaseRequistionInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(PurchaseRequistionInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Purchase order templates use PurchaseOrder for both POInvoiceAddButton and POInvoiceListBox.
    ''' </summary>
    Private Sub POInvoiceAddButton_Click(sender As Object, e As EventArgs) Handles POInvoiceAddButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.PurchaseOrder
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(POInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' The double-click passes PurchaseOrder, in line with the add handler.
    ''' </summary>
    Private Sub POInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles POInvoiceListBox.DoubleClick
        EditInvoiceTemplate(POInvoiceListBox, Query.EnumInvoiceTemplateType.PurchaseOrder)
    End Sub

    ''' <summary>
    ''' Delete alone removes from POInvoiceListBox.
    ''' </summary>
    Private Sub POInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles POInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(POInvoiceListBox)
        End If
    End Sub


    ''' <summary>
    ''' The RI controls are paired with ReceiveItem. This is a different value from Receiving, which
    ''' belongs to ReceivingInvoiceListBox below.
    ''' </summary>
    Private Sub RIInvoiceAddButton_Click(sender As Object, e As EventArgs) Handles RIInvoiceAddButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.ReceiveItem
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(RIInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing in RIInvoiceListBox uses ReceiveItem, matching its add handler.
    ''' </summary>
    Private Sub RIInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles RIInvoiceListBox.DoubleClick
        EditInvoiceTemplate(RIInvoiceListBox, Query.EnumInvoiceTemplateType.ReceiveItem)
    End Sub

    ''' <summary>
    ''' Delete removes from RIInvoiceListBox; other keys pass through.
    ''' </summary>
    Private Sub RIInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles RIInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(RIInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Receiving templates use the Receiving type and their own list box, kept apart from the
    ''' ReceiveItem list above.
    ''' </summary>
    Private Sub ReceivingInvoiceButton_Click(sender As Object, e As EventArgs) Handles ReceivingInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.Receiving
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(ReceivingInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' The double-click passes Receiving, as the add path does.
    ''' </summary>
    Private Sub ReceivingInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles ReceivingInvoiceListBox.DoubleClick
        EditInvoiceTemplate(ReceivingInvoiceListBox, Query.EnumInvoiceTemplateType.Receiving)
    End Sub

    ''' <summary>
    ''' Delete removes from ReceivingInvoiceListBox.
    ''' </summary>
    Private Sub ReceivingInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles ReceivingInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(ReceivingInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Supplier payment templates use SupplierPayment for add and edit on
    ''' SupplierPaymentInvoiceListBox.
    ''' </summary>
    Private Sub SupplierPaymentInvoiceButton_Click(sender As Object, e As EventArgs) Handles SupplierPaymentInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.SupplierPayment
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(SupplierPaymentInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing passes SupplierPayment, matching the add button.
    ''' </summary>
    Private Sub SupplierPaymentInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles SupplierPaymentInvoiceListBox.DoubleClick
        EditInvoiceTemplate(SupplierPaymentInvoiceListBox, Query.EnumInvoiceTemplateType.SupplierPayment)
    End Sub

    ''' <summary>
    ''' Only Delete removes from SupplierPaymentInvoiceListBox.
    ''' </summary>
    Private Sub SupplierPaymentInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SupplierPaymentInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(SupplierPaymentInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Other-deposit templates use OtherDeposit for both paths on OtherDepositInvoiceListBox.
    ''' </summary>
    Private Sub OtherDepositInvoiceButton_Click(sender As Object, e As EventArgs) Handles OtherDepositInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.OtherDeposit
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(OtherDepositInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' The double-click passes OtherDeposit, as the add handler sets.
    ''' </summary>
    Private Sub OtherDepositInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles OtherDepositInvoiceListBox.DoubleClick
        EditInvoiceTemplate(OtherDepositInvoiceListBox, Query.EnumInvoiceTemplateType.OtherDeposit)
    End Sub

    ''' <summary>
    ''' Delete removes from OtherDepositInvoiceListBox.
    ''' </summary>
    Private Sub OtherDepositInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles OtherDepositInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(OtherDepositInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Other-payment templates use OtherPayment. This is distinct from OtherDeposit, so each has
    ''' its own list.
    ''' </summary>
    Private Sub OtherPaymentInvoiceButton_Click(sender As Object, e As EventArgs) Handles OtherPaymentInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.OtherPayment
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(OtherPaymentInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing in OtherPaymentInvoiceListBox uses OtherPayment.
    ''' </summary>
    Private Sub OtherPaymentInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles OtherPaymentInvoiceListBox.DoubleClick
        EditInvoiceTemplate(OtherPaymentInvoiceListBox, Query.EnumInvoiceTemplateType.OtherPayment)
    End Sub

    ''' <summary>
    ''' Delete alone removes from OtherPaymentInvoiceListBox.
    ''' </summary>
    Private Sub OtherPaymentInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles OtherPaymentInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(OtherPaymentInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Journal templates use Journal for add and edit on JournalInvoiceListBox.
    ''' </summary>
    Private Sub JournalInvoiceButton_Click(sender As Object, e As EventArgs) Handles JournalInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.Journal
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(JournalInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' The double-click passes Journal, matching the add handler.
    ''' </summary>
    Private Sub JournalInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles JournalInvoiceListBox.DoubleClick
        EditInvoiceTemplate(JournalInvoiceListBox, Query.EnumInvoiceTemplateType.Journal)
    End Sub

    ''' <summary>
    ''' Delete removes from JournalInvoiceListBox; other keys are ignored.
    ''' </summary>
    Private Sub JournalInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles JournalInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(JournalInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Incoming item-transfer templates use ItemTransferIN, a separate value from ItemTransferOUT
    ''' below.
    ''' </summary>
    Private Sub ItemTransferINInvoiceButton_Click(sender As Object, e As EventArgs) Handles ItemTransferINInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.ItemTransferIN
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(ItemTransferINInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing in ItemTransferINInvoiceListBox uses ItemTransferIN.
    ''' </summary>
    Private Sub ItemTransferINInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles ItemTransferINInvoiceListBox.DoubleClick
        EditInvoiceTemplate(ItemTransferINInvoiceListBox, Query.EnumInvoiceTemplateType.ItemTransferIN)
    End Sub

    ''' <summary>
    ''' Delete removes from ItemTransferINInvoiceListBox.
    ''' </summary>
    Private Sub ItemTransferINInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles ItemTransferINInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(ItemTransferINInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' The controls use Out while the enum member is spelled ItemTransferOUT. The pairing holds
    ''' through this handler and the double-click below.
    ''' </summary>
    Private Sub ItemTransferOutInvoiceButton_Click(sender As Object, e As EventArgs) Handles ItemTransferOutInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.ItemTransferOUT
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(ItemTransferOutInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' The double-click passes ItemTransferOUT, matching the add path.
    ''' </summary>
    Private Sub ItemTransferOutInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles ItemTransferOutInvoiceListBox.DoubleClick
        EditInvoiceTemplate(ItemTransferOutInvoiceListBox, Query.EnumInvoiceTemplateType.ItemTransferOUT)
    End Sub

    ''' <summary>
    ''' Only Delete removes from ItemTransferOutInvoiceListBox.
    ''' </summary>
    Private Sub ItemTransferOutInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles ItemTransferOutInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(ItemTransferOutInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' AdjustmentInvoiceListBox is paired with Adjustment for editing.
    ''' </summary>
    Private Sub AdjustmentInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles AdjustmentInvoiceListBox.DoubleClick
        EditInvoiceTemplate(AdjustmentInvoiceListBox, Query.EnumInvoiceTemplateType.Adjustment)
    End Sub

    ''' <summary>
    ''' Despite its WarehouseTransfer name, this method is wired to AdjustmentInvoiceListBox.KeyDown
    ''' and removes from that list box.
    ''' </summary>
    Private Sub WarehouseTransferInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles AdjustmentInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(AdjustmentInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Despite its WarehouseTransfer name, this method handles AdjustmentInvoiceAddButton.Click and
    ''' adds Adjustment templates to AdjustmentInvoiceListBox.
    ''' </summary>
    Private Sub WarehouseTransferInvoiceButton_Click(sender As Object, e As EventArgs) Handles AdjustmentInvoiceAddButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        ' Adjustment matches the value passed by AdjustmentInvoiceListBox_DoubleClick above.
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.Adjustment
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(AdjustmentInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' BOM templates use BOM for both add and edit on BOMInvoiceListBox.
    ''' </summary>
    Private Sub BOMInvoiceButton_Click(sender As Object, e As EventArgs) Handles BOMInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.BOM
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(BOMInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing passes BOM, as the add handler sets.
    ''' </summary>
    Private Sub BOMInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles BOMInvoiceListBox.DoubleClick
        EditInvoiceTemplate(BOMInvoiceListBox, Query.EnumInvoiceTemplateType.BOM)
    End Sub

    ''' <summary>
    ''' Delete removes from BOMInvoiceListBox.
    ''' </summary>
    Private Sub BOMInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles BOMInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(BOMInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' WO templates use the WO type with WOInvoiceListBox.
    ''' </summary>
    Private Sub WOInvoiceButton_Click(sender As Object, e As EventArgs) Handles WOInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.WO
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(WOInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' The double-click passes WO, matching the add path.
    ''' </summary>
    Private Sub WOInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles WOInvoiceListBox.DoubleClick
        EditInvoiceTemplate(WOInvoiceListBox, Query.EnumInvoiceTemplateType.WO)
    End Sub

    ''' <summary>
    ''' Delete alone removes from WOInvoiceListBox.
    ''' </summary>
    Private Sub WOInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles WOInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(WOInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' The WOMaterial controls are paired with MaterialIssued. The control and enum names differ,
    ''' so the link exists only in these handlers.
    ''' </summary>
    Private Sub WOMaterialInvoiceButton_Click(sender As Object, e As EventArgs) Handles WOMaterialInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.MaterialIssued
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(WOMaterialInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing in WOMaterialInvoiceListBox uses MaterialIssued.
    ''' </summary>
    Private Sub WOMaterialInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles WOMaterialInvoiceListBox.DoubleClick
        EditInvoiceTemplate(WOMaterialInvoiceListBox, Query.EnumInvoiceTemplateType.MaterialIssued)
    End Sub

    ''' <summary>
    ''' Delete removes from WOMaterialInvoiceListBox.
    ''' </summary>
    Private Sub WOMaterialInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles WOMaterialInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(WOMaterialInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' The WOFormula controls are paired with ResultMaterial, which is not the same value as
    ''' ProduksiHasil used by the MaterialResult controls below.
    ''' </summary>
    Private Sub WOFormulaInvoiceButton_Click(sender As Object, e As EventArgs) Handles WOFormulaInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.ResultMaterial
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(WOFormulaInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' The double-click passes ResultMaterial, matching the add handler.
    ''' </summary>
    Private Sub WOFormulaInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles WOFormulaInvoiceListBox.DoubleClick
        EditInvoiceTemplate(WOFormulaInvoiceListBox, Query.EnumInvoiceTemplateType.ResultMaterial)
    End Sub

    ''' <summary>
    ''' Only Delete removes from WOFormulaInvoiceListBox.
    ''' </summary>
    Private Sub WOFormulaInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles WOFormulaInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(WOFormulaInvoiceListBox)
        End If
    End Sub


    ''' <summary>
    ''' The MaterialRelease controls are paired with ReleaseMaterial for add and edit.
    ''' </summary>
    Private Sub MaterialReleaseInvoiceButton_Click(sender As Object, e As EventArgs) Handles MaterialReleaseInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.ReleaseMaterial
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(MaterialReleaseInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' Editing in MaterialReleaseInvoiceListBox uses ReleaseMaterial.
    ''' </summary>
    Private Sub MaterialReleaseInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles MaterialReleaseInvoiceListBox.DoubleClick
        EditInvoiceTemplate(MaterialReleaseInvoiceListBox, Query.EnumInvoiceTemplateType.ReleaseMaterial)
    End Sub

    ''' <summary>
    ''' Delete removes from MaterialReleaseInvoiceListBox; other keys pass through.
    ''' </summary>
    Private Sub MaterialReleaseInvoiceListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles MaterialReleaseInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(MaterialReleaseInvoiceListBox)
        End If
    End Sub
    ''' <summary>
    ''' The MaterialResult controls are paired with ProduksiHasil, the type shared with this list
    ''' box's double-click handler.
    ''' </summary>
    Private Sub MaterialResultInvoiceButton_Click(sender As Object, e As EventArgs) Handles MaterialResultInvoiceButton.Click
        Dim NewInvoice As New AddInvoiceFileName
        NewInvoice.InvoiceType = Query.EnumInvoiceTemplateType.ProduksiHasil
        If NewInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not NewInvoice.Template Is Nothing Then
                AddInvoiceTemplate(MaterialResultInvoiceListBox, NewInvoice.Template)
            End If
        End If
        NewInvoice.Dispose()
    End Sub

    ''' <summary>
    ''' The double-click passes ProduksiHasil, as the add button sets.
    ''' </summary>
    Private Sub MaterialResultInvoiceListBox_DoubleClick(sender As Object, e As EventArgs) Handles MaterialResultInvoiceListBox.DoubleClick
        EditInvoiceTemplate(MaterialResultInvoiceListBox, Query.EnumInvoiceTemplateType.ProduksiHasil)
    End Sub

    ''' <summary>
    ''' Despite its GroupBox name, this method is wired to MaterialResultInvoiceListBox.KeyDown and
    ''' removes from that list box on Delete.
    ''' </summary>
    Private Sub MaterialResultInvoiceGroupBox_KeyDown(sender As Object, e As KeyEventArgs) Handles MaterialResultInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(MaterialResultInvoiceListBox)
        End If
    End Sub


End Class
