' Shared helpers that open a history or list tab page for one business record, or bring forward
' the page already open for it. Every method takes the same path. It calls SetStatusLoading, then
' searches My.Application.OpenForms for a page of the target type whose Text equals a caption
' built from the record. If one is found, it updates the first match, selects it through
' MainForm.TabControl1.SelectForm and SelectForm, and calls RefreshData; otherwise it builds a new
' page, sets its mode and key, and passes it to ShowForm and SelectForm. SetStatusReady closes
' every call, and the caption string is the only key deciding reuse.
Imports BIS.SQLServer
Imports JALLAVEL.jallavelSysGlobal
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports VB = Microsoft.VisualBasic

Partial Public Class BISGlobalFunction

#Region "Data Adjusment (Penyesuaian)"

    ''' <summary>
    ''' Opens the account history for one adjustment. The search caption is built from AdjustmentID
    ''' while the page receives AdjustmentNo as RefNo, so the ID and the number play different
    ''' roles; with AdjustmentID 15 the caption is "History Penyesuaian No 15". A Nothing argument
    ''' raises NullReferenceException once the Where filter runs at Count, after the loading status
    ''' is already set.
    ''' </summary>
    Public Shared Sub DataAdjusmentHistory(ByVal Adjusment As Adjustment)
        GlobalModule.SetStatusLoading()

        ' Mform is a deferred LINQ query: Count and ToList each enumerate OpenForms again, and
        ' when several pages share the caption only the first one found is used.
        Dim Mform = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(m) m.Text = "History Penyesuaian No " & Adjusment.AdjustmentID)

        If Mform.Count > 0 Then
            Dim AccountHistoryTabPage1 = Mform.ToList()(0)

            ' On reuse only RefNo and Title change; HistoryType keeps whatever value the page
            ' already holds.
            AccountHistoryTabPage1.RefNo = Adjusment.AdjustmentNo
            AccountHistoryTabPage1.Title = "History Penyesuaian No " & Adjusment.AdjustmentID
            ' The page is selected both in the main tab control and through SelectForm.
            ' RefreshData comes last so the reload sees the RefNo assigned above.
            MainForm.TabControl1.SelectForm(AccountHistoryTabPage1)
            SelectForm(AccountHistoryTabPage1)
            AccountHistoryTabPage1.RefreshData()

        Else
            Dim AccountHistoryTabPage1 As New AccountHistoryTabPage
            ' The new-page branch sets the mode and key before ShowForm so they are in place when
            ' the page is shown. It does not call RefreshData itself. The Ref mode is always
            ' paired with RefNo in this file, and Other with OtherNo.
            AccountHistoryTabPage1.HistoryType = Global.BIS25.AccountHistoryTabPage.HistoryTypes.Ref
            AccountHistoryTabPage1.Title = "History Penyesuaian No " & Adjusment.AdjustmentID
            AccountHistoryTabPage1.RefNo = Adjusment.AdjustmentNo
            ShowForm(AccountHistoryTabPage1, Nothing)
            SelectForm(AccountHistoryTabPage1)

        End If
        ' Reached from both branches, so the status returns to ready whether a page was reused or
        ' created.
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Data MATERIAL RELEASE (Pemakaian Bahan)"

    ''' <summary>
    ''' Same flow as the adjustment history, for a material release: the caption uses
    ''' MaterialReleaseID and RefNo takes MaterialReleaseNo.
    ''' </summary>
    Public Shared Sub DataMaterialReleaseHistory(ByVal MRelease As MaterialRelease)
        GlobalModule.SetStatusLoading()

        ' The "History Material Release No " prefix keeps these pages apart from other
        ' AccountHistoryTabPage captions that might end in the same ID.
        Dim Mform = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(m) m.Text = "History Material Release No " & MRelease.MaterialReleaseID)

        If Mform.Count > 0 Then
            Dim AccountHistoryTabPage1 = Mform.ToList()(0)

            ' The reuse branch does not reset HistoryType, only the reference and title.
            AccountHistoryTabPage1.RefNo = MRelease.MaterialReleaseNo
            AccountHistoryTabPage1.Title = "History Material Release No " & MRelease.MaterialReleaseID
            MainForm.TabControl1.SelectForm(AccountHistoryTabPage1)
            SelectForm(AccountHistoryTabPage1)
            AccountHistoryTabPage1.RefreshData()

        Else
            ' A fresh page is created in Ref mode with RefNo set before ShowForm.
            Dim AccountHistoryTabPage1 As New AccountHistoryTabPage
            AccountHistoryTabPage1.HistoryType = Global.BIS25.AccountHistoryTabPage.HistoryTypes.Ref
            AccountHistoryTabPage1.Title = "History Material Release No " & MRelease.MaterialReleaseID
            AccountHistoryTabPage1.RefNo = MRelease.MaterialReleaseNo
            ShowForm(AccountHistoryTabPage1, Nothing)
            SelectForm(AccountHistoryTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub
#End Region

#Region "Data MATERIAL RESULT (Pengolahan Bahan)"

    ''' <summary>
    ''' The parameter is named MRelease but holds a MaterialResult. The caption is built from
    ''' MaterialResultID and RefNo from MaterialResultNo, with the same open-or-reuse flow as the
    ''' release history.
    ''' </summary>
    Public Shared Sub DataMaterialResultHistory(ByVal MRelease As MaterialResult)
        GlobalModule.SetStatusLoading()

        ' The "History Material Result No " prefix separates result pages from release pages that
        ' might share an ID value.
        Dim Mform = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(m) m.Text = "History Material Result No " & MRelease.MaterialResultID)

        If Mform.Count > 0 Then
            Dim AccountHistoryTabPage1 = Mform.ToList()(0)

            ' RefNo is updated before RefreshData so the reused page reloads for this result.
            AccountHistoryTabPage1.RefNo = MRelease.MaterialResultNo
            AccountHistoryTabPage1.Title = "History Material Result No " & MRelease.MaterialResultID
            MainForm.TabControl1.SelectForm(AccountHistoryTabPage1)
            SelectForm(AccountHistoryTabPage1)
            AccountHistoryTabPage1.RefreshData()

        Else
            ' A new page gets Ref mode, title and RefNo before it is shown.
            Dim AccountHistoryTabPage1 As New AccountHistoryTabPage
            AccountHistoryTabPage1.HistoryType = Global.BIS25.AccountHistoryTabPage.HistoryTypes.Ref
            AccountHistoryTabPage1.Title = "History Material Result No " & MRelease.MaterialResultID
            AccountHistoryTabPage1.RefNo = MRelease.MaterialResultNo
            ShowForm(AccountHistoryTabPage1, Nothing)
            SelectForm(AccountHistoryTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Data Customer DP"

    ''' <summary>
    ''' Opens a DownPaymentHistoryTabPage for a customer down payment, found by "Penggunaan DP No "
    ''' plus CustomerDownPaymentID. Unlike the account history methods, it hands the whole
    ''' CustomerDownPayment object to the page rather than a reference number.
    ''' </summary>
    Public Shared Sub DataCustomerPenggunaDP(ByVal CustomerDownPayment As CustomerDownPayment)
        GlobalModule.SetStatusLoading()

        ' This searches DownPaymentHistoryTabPage only, so an AccountHistoryTabPage with similar
        ' text is never picked up here.
        Dim Mform = My.Application.OpenForms.OfType(Of DownPaymentHistoryTabPage).Where(Function(m) m.Text = "Penggunaan DP No " & CustomerDownPayment.CustomerDownPaymentID)

        If Mform.Count > 0 Then
            Dim DownPaymentHistoryTabPage1 = Mform.ToList()(0)
            ' Types is reassigned on reuse as well, so a matched page is put back into customer
            ' down payment mode before RefreshData.
            DownPaymentHistoryTabPage1.Types = Global.BIS25.DownPaymentHistoryTabPage.DownPaymentHistoryType.CustomerDownPayment
            DownPaymentHistoryTabPage1.CustomerDownPayment = CustomerDownPayment
            MainForm.TabControl1.SelectForm(DownPaymentHistoryTabPage1)
            SelectForm(DownPaymentHistoryTabPage1)
            DownPaymentHistoryTabPage1.RefreshData()

        Else
            ' The mode and record are set before ShowForm; this branch makes no RefreshData call.
            Dim DownPaymentHistoryTabPage1 As New DownPaymentHistoryTabPage
            DownPaymentHistoryTabPage1.Types = Global.BIS25.DownPaymentHistoryTabPage.DownPaymentHistoryType.CustomerDownPayment
            DownPaymentHistoryTabPage1.CustomerDownPayment = CustomerDownPayment
            ShowForm(DownPaymentHistoryTabPage1, Nothing)
            SelectForm(DownPaymentHistoryTabPage1)

        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Data Customer Payment"

    ''' <summary>
    ''' Opens account history for a customer payment. The caption "History Pelunasan No " uses
    ''' CustomerPaymentID, while RefNo is set from CustomerPaymentNo.
    ''' </summary>
    Public Shared Sub DataCustomerPaymentHistory(ByVal CustomerPayment As CustomerPayment)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(m) m.Text = "History Pelunasan No " & CustomerPayment.CustomerPaymentID)

        If Mform.Count > 0 Then
            Dim AccountHistoryTabPage1 = Mform.ToList()(0)

            ' Title and RefNo are rewritten, but the existing HistoryType is kept on reuse.
            AccountHistoryTabPage1.RefNo = CustomerPayment.CustomerPaymentNo
            AccountHistoryTabPage1.Title = "History Pelunasan No " & CustomerPayment.CustomerPaymentID
            MainForm.TabControl1.SelectForm(AccountHistoryTabPage1)
            SelectForm(AccountHistoryTabPage1)
            AccountHistoryTabPage1.RefreshData()

        Else
            ' A new page is created in Ref mode with CustomerPaymentNo as its reference.
            Dim AccountHistoryTabPage1 As New AccountHistoryTabPage
            AccountHistoryTabPage1.HistoryType = Global.BIS25.AccountHistoryTabPage.HistoryTypes.Ref
            AccountHistoryTabPage1.Title = "History Pelunasan No " & CustomerPayment.CustomerPaymentID
            AccountHistoryTabPage1.RefNo = CustomerPayment.CustomerPaymentNo
            ShowForm(AccountHistoryTabPage1, Nothing)
            SelectForm(AccountHistoryTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Data Customer"

    ''' <summary>
    ''' Customer account history uses HistoryTypes.Other with OtherNo set from CustomerNo.
    ''' CustomerNo is also the search key in the caption. Neither branch sets Title, so a reused
    ''' match depends only on the page's Text reading "History Customer No " followed by the number.
    ''' </summary>
    Public Shared Sub DataCustomerHistory(ByVal Customer As Customer)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(m) m.Text = "History Customer No " & Customer.CustomerNo)

        If Mform.Count > 0 Then
            Dim AccountHistoryTabPage1 = Mform.ToList()(0)

            ' Only OtherNo is refreshed on reuse; HistoryType is left as it is.
            AccountHistoryTabPage1.OtherNo = Customer.CustomerNo
            MainForm.TabControl1.SelectForm(AccountHistoryTabPage1)
            SelectForm(AccountHistoryTabPage1)
            AccountHistoryTabPage1.RefreshData()

        Else
            Dim AccountHistoryTabPage1 As New AccountHistoryTabPage
            ' Other mode pairs with OtherNo here, unlike the Ref and RefNo pairing used for
            ' documents.
            AccountHistoryTabPage1.HistoryType = Global.BIS25.AccountHistoryTabPage.HistoryTypes.Other
            AccountHistoryTabPage1.OtherNo = Customer.CustomerNo
            ShowForm(AccountHistoryTabPage1, Nothing)
            SelectForm(AccountHistoryTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Data Ticket"

    ''' <summary>
    ''' Opens a HistoryServiceWorkOrderTabPage for one ticket, found by "History Ticket No " plus
    ''' TicketNo. The same page type also serves work orders and customers; each uses a different
    ''' caption prefix, so each gets its own page.
    ''' </summary>
    Public Shared Sub DataTicketHistory(ByVal Ticket As ZENTAVIO.Ticket)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of HistoryServiceWorkOrderTabPage).Where(Function(m) m.Text = "History Ticket No " & Ticket.TicketNo)

        If Mform.Count > 0 Then
            Dim HistoryServiceWorkOrderTabPage1 = Mform.ToList()(0)
            ' Both Ticket and Type are set on reuse, so the matched page is switched to Ticket
            ' mode before RefreshData.
            HistoryServiceWorkOrderTabPage1.Ticket = Ticket
            HistoryServiceWorkOrderTabPage1.Type = HistoryServiceWorkOrderTabPage.HistoryType.Ticket
            MainForm.TabControl1.SelectForm(HistoryServiceWorkOrderTabPage1)
            SelectForm(HistoryServiceWorkOrderTabPage1)
            HistoryServiceWorkOrderTabPage1.RefreshData()

        Else
            ' Ticket and Type are assigned before ShowForm so the new page opens in Ticket mode.
            Dim HistoryServiceWorkOrderTabPage1 As New HistoryServiceWorkOrderTabPage
            HistoryServiceWorkOrderTabPage1.Ticket = Ticket
            HistoryServiceWorkOrderTabPage1.Type = HistoryServiceWorkOrderTabPage.HistoryType.Ticket
            ShowForm(HistoryServiceWorkOrderTabPage1, Nothing)
            SelectForm(HistoryServiceWorkOrderTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Data Service Work Order"

    ''' <summary>
    ''' Work-order history on the same page type as tickets, keyed by ServiceWorkOrderNo in the
    ''' caption and holding the whole work order object.
    ''' </summary>
    Public Shared Sub DataServiceWorkOrderHistory(ByVal SWO As ZENTAVIO.ServiceWorkOrder)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of HistoryServiceWorkOrderTabPage).Where(Function(m) m.Text = "History Service Work Order No " & SWO.ServiceWorkOrderNo)

        If Mform.Count > 0 Then
            Dim HistoryServiceWorkOrderTabPage1 = Mform.ToList()(0)
            ' Type is reassigned together with SWO so a reused page reloads in ServiceWorkOrder
            ' mode.
            HistoryServiceWorkOrderTabPage1.SWO = SWO
            HistoryServiceWorkOrderTabPage1.Type = HistoryServiceWorkOrderTabPage.HistoryType.ServiceWorkOrder
            MainForm.TabControl1.SelectForm(HistoryServiceWorkOrderTabPage1)
            SelectForm(HistoryServiceWorkOrderTabPage1)
            HistoryServiceWorkOrderTabPage1.RefreshData()

        Else
            ' The new page receives the work order and its mode before being shown.
            Dim HistoryServiceWorkOrderTabPage1 As New HistoryServiceWorkOrderTabPage
            HistoryServiceWorkOrderTabPage1.SWO = SWO
            HistoryServiceWorkOrderTabPage1.Type = HistoryServiceWorkOrderTabPage.HistoryType.ServiceWorkOrder
            ShowForm(HistoryServiceWorkOrderTabPage1, Nothing)
            SelectForm(HistoryServiceWorkOrderTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub


    ''' <summary>
    ''' Lists the work orders of one customer. CustomerData receives CustomerNo and the mode is
    ''' HistoryType.Customer. The caption has no space after the colon: customer number 100 gives
    ''' "History Service Work Order Customer :100", so the search only matches that exact spacing.
    ''' </summary>
    Public Shared Sub DataCustomerServiceWorkOrderHistory(ByVal Customer As Customer)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of HistoryServiceWorkOrderTabPage).Where(Function(m) m.Text = "History Service Work Order Customer :" & Customer.CustomerNo)

        If Mform.Count > 0 Then
            Dim HistoryServiceWorkOrderTabPage1 = Mform.ToList()(0)
            ' CustomerData and Type are both rewritten before RefreshData on a reused page.
            HistoryServiceWorkOrderTabPage1.CustomerData = Customer.CustomerNo
            HistoryServiceWorkOrderTabPage1.Type = HistoryServiceWorkOrderTabPage.HistoryType.Customer
            MainForm.TabControl1.SelectForm(HistoryServiceWorkOrderTabPage1)
            SelectForm(HistoryServiceWorkOrderTabPage1)
            HistoryServiceWorkOrderTabPage1.RefreshData()

        Else
            ' A new page gets the customer number and Customer mode before ShowForm.
            Dim HistoryServiceWorkOrderTabPage1 As New HistoryServiceWorkOrderTabPage
            HistoryServiceWorkOrderTabPage1.CustomerData = Customer.CustomerNo
            HistoryServiceWorkOrderTabPage1.Type = HistoryServiceWorkOrderTabPage.HistoryType.Customer
            ShowForm(HistoryServiceWorkOrderTabPage1, Nothing)
            SelectForm(HistoryServiceWorkOrderTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Data HistoryUndi Customer Undin"

    ''' <summary>
    ''' Opens the lottery history page for a customer. The Lottery property is assigned CustomerNo.
    ''' The caption "History Undian Pelanggan No:" has no space before the number, so the Text match
    ''' must follow that format exactly.
    ''' </summary>
    Public Shared Sub DataHistoryLotteryCustomer(ByVal Customer As Customer)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of HistoryUndianCustomer).Where(Function(m) m.Text = "History Undian Pelanggan No:" & Customer.CustomerNo)

        If Mform.Count > 0 Then
            Dim HistoryUndianCustomer1 = Mform.ToList()(0)
            ' Only Lottery is updated on reuse; HistoryType is set only when a page is created.
            HistoryUndianCustomer1.Lottery = Customer.CustomerNo
            MainForm.TabControl1.SelectForm(HistoryUndianCustomer1)
            SelectForm(HistoryUndianCustomer1)
            HistoryUndianCustomer1.RefreshData()

        Else
            Dim HistoryUndianCustomer1 As New HistoryUndianCustomer
            ' A new page is put in Lottery mode before the customer number is given to it.
            HistoryUndianCustomer1.HistoryType = Global.BIS25.HistoryUndianCustomer.HistoryTypes.Lottery
            HistoryUndianCustomer1.Lottery = Customer.CustomerNo
            ShowForm(HistoryUndianCustomer1, Nothing)
            SelectForm(HistoryUndianCustomer1)


        End If
        GlobalModule.SetStatusReady()
    End Sub
#End Region

#Region "Data Customer Log"

    ''' <summary>
    ''' Opens the customer log page, keyed by "History Customer Log No : " plus CustomerNo, and
    ''' hands over the whole Customer object.
    ''' </summary>
    Public Shared Sub DataHistoryCustomerLog(ByVal Customer As Customer)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of CustomerLogTabPage).Where(Function(m) m.Text = "History Customer Log No : " & Customer.CustomerNo)

        If Mform.Count > 0 Then
            Dim CustomerLogTabPage1 = Mform.ToList()(0)
            ' Customer is reassigned before RefreshData so the reused page reloads for this
            ' customer.
            CustomerLogTabPage1.Customer = Customer
            MainForm.TabControl1.SelectForm(CustomerLogTabPage1)
            SelectForm(CustomerLogTabPage1)
            CustomerLogTabPage1.RefreshData()

        Else
            ' The new page gets its Customer before ShowForm; there is no mode to set for this
            ' page type.
            Dim CustomerLogTabPage1 As New CustomerLogTabPage
            CustomerLogTabPage1.Customer = Customer
            ShowForm(CustomerLogTabPage1, Nothing)
            SelectForm(CustomerLogTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub
#End Region

#Region "Data Point Customer"

    ''' <summary>
    ''' Opens the point history page for a customer, keyed by "History Point No : " plus CustomerNo,
    ''' with the same reuse and create flow as the customer log.
    ''' </summary>
    Public Shared Sub DataCustomerHistoryPoint(ByVal Customer As Customer)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of CustomerHistoryPointTabPage).Where(Function(m) m.Text = "History Point No : " & Customer.CustomerNo)

        If Mform.Count > 0 Then
            Dim CustomerHistoryPointTabPage1 = Mform.ToList()(0)
            ' The Customer object is replaced before RefreshData on reuse.
            CustomerHistoryPointTabPage1.Customer = Customer
            MainForm.TabControl1.SelectForm(CustomerHistoryPointTabPage1)
            SelectForm(CustomerHistoryPointTabPage1)
            CustomerHistoryPointTabPage1.RefreshData()

        Else
            ' A new point page receives its Customer before being shown.
            Dim CustomerHistoryPointTabPage1 As New CustomerHistoryPointTabPage
            CustomerHistoryPointTabPage1.Customer = Customer
            ShowForm(CustomerHistoryPointTabPage1, Nothing)
            SelectForm(CustomerHistoryPointTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

    ''' <summary>
    ''' Lists the customers of one customer type. The search compares Text with the bare
    ''' CustomerTypeName, with no prefix. DataSupplierTypeBySupplier searches the same page type by
    ''' the bare supplier type name, so a customer type and a supplier type with the same name
    ''' resolve to the same page.
    ''' </summary>
    Public Shared Sub DataCustomerTypeByCustomer(ByVal CustomerType As CustomerType)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of ListTypeTabPage).Where(Function(m) m.Text = CustomerType.CustomerTypeName)

        If Mform.Count > 0 Then
            Dim ListTypeTabPage1 = Mform.ToList()(0)
            ' Types is reassigned on reuse, so a page matched by name is switched to the customer
            ' list before RefreshData.
            ListTypeTabPage1.CustomerType = CustomerType
            ListTypeTabPage1.Types = ListTypeTabPage.ListType.ListTypeCustomer
            MainForm.TabControl1.SelectForm(ListTypeTabPage1)
            SelectForm(ListTypeTabPage1)
            ListTypeTabPage1.RefreshData()

        Else
            ' A new list page gets the type and list mode before ShowForm.
            Dim ListTypeTabPage1 As New ListTypeTabPage
            ListTypeTabPage1.CustomerType = CustomerType
            ListTypeTabPage1.Types = ListTypeTabPage.ListType.ListTypeCustomer
            ShowForm(ListTypeTabPage1, Nothing)
            SelectForm(ListTypeTabPage1)


        End If

        GlobalModule.SetStatusReady()

    End Sub

#Region "Data FixedAsset"

    ''' <summary>
    ''' Opens account history for a fixed asset. The caption "History Asset No " uses FixedAssetID,
    ''' and RefNo takes FixedAssetNo.
    ''' </summary>
    Public Shared Sub DataFixedAssetHistory(ByVal FixedAsset As FixedAsset)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(m) m.Text = "History Asset No " & FixedAsset.FixedAssetID)

        If Mform.Count > 0 Then
            Dim AccountHistoryTabPage1 = Mform.ToList()(0)

            ' Title and RefNo are refreshed, and HistoryType stays as the page has it.
            AccountHistoryTabPage1.RefNo = FixedAsset.FixedAssetNo
            AccountHistoryTabPage1.Title = "History Asset No " & FixedAsset.FixedAssetID
            MainForm.TabControl1.SelectForm(AccountHistoryTabPage1)
            SelectForm(AccountHistoryTabPage1)
            AccountHistoryTabPage1.RefreshData()

        Else
            ' A new page starts in Ref mode with the asset number as its reference.
            Dim AccountHistoryTabPage1 As New AccountHistoryTabPage
            AccountHistoryTabPage1.HistoryType = Global.BIS25.AccountHistoryTabPage.HistoryTypes.Ref
            AccountHistoryTabPage1.Title = "History Asset No " & FixedAsset.FixedAssetID
            AccountHistoryTabPage1.RefNo = FixedAsset.FixedAssetNo
            ShowForm(AccountHistoryTabPage1, Nothing)
            SelectForm(AccountHistoryTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Data JurnalVoucher"

    ''' <summary>
    ''' Opens account history for a journal voucher. Its caption "History Jurnal " has no "No", so
    ''' for JournalVoucherID 7 it reads "History Jurnal 7".
    ''' </summary>
    Public Shared Sub DataJurnalVoucherHistory(ByVal JournalVoucher As JournalVoucher)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(m) m.Text = "History Jurnal " & JournalVoucher.JournalVoucherID)

        If Mform.Count > 0 Then
            Dim AccountHistoryTabPage1 = Mform.ToList()(0)

            ' RefNo takes JournalVoucherNo while the caption keeps the ID; both are reset before
            ' RefreshData.
            AccountHistoryTabPage1.RefNo = JournalVoucher.JournalVoucherNo
            AccountHistoryTabPage1.Title = "History Jurnal " & JournalVoucher.JournalVoucherID
            MainForm.TabControl1.SelectForm(AccountHistoryTabPage1)
            SelectForm(AccountHistoryTabPage1)
            AccountHistoryTabPage1.RefreshData()

        Else
            ' A new page is created in Ref mode for the voucher number.
            Dim AccountHistoryTabPage1 As New AccountHistoryTabPage
            AccountHistoryTabPage1.HistoryType = Global.BIS25.AccountHistoryTabPage.HistoryTypes.Ref
            AccountHistoryTabPage1.Title = "History Jurnal " & JournalVoucher.JournalVoucherID
            AccountHistoryTabPage1.RefNo = JournalVoucher.JournalVoucherNo
            ShowForm(AccountHistoryTabPage1, Nothing)
            SelectForm(AccountHistoryTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Data SalesReturn"
    ''' <summary>
    ''' Opens account history for a sales return, searched by "History Retur Jual No " plus
    ''' SalesReturnID, with SalesReturnNo as RefNo.
    ''' </summary>
    Public Shared Sub DataSalesReturnHistory(ByVal SalesReturn As SalesReturn)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(m) m.Text = "History Retur Jual No " & SalesReturn.SalesReturnID)

        If Mform.Count > 0 Then
            Dim AccountHistoryTabPage1 = Mform.ToList()(0)

            ' The reused page keeps its HistoryType; only reference and title change.
            AccountHistoryTabPage1.RefNo = SalesReturn.SalesReturnNo
            AccountHistoryTabPage1.Title = "History Retur Jual No " & SalesReturn.SalesReturnID
            MainForm.TabControl1.SelectForm(AccountHistoryTabPage1)
            SelectForm(AccountHistoryTabPage1)
            AccountHistoryTabPage1.RefreshData()

        Else
            ' A new page is set to Ref mode before ShowForm.
            Dim AccountHistoryTabPage1 As New AccountHistoryTabPage
            AccountHistoryTabPage1.HistoryType = Global.BIS25.AccountHistoryTabPage.HistoryTypes.Ref
            AccountHistoryTabPage1.Title = "History Retur Jual No " & SalesReturn.SalesReturnID
            AccountHistoryTabPage1.RefNo = SalesReturn.SalesReturnNo
            ShowForm(AccountHistoryTabPage1, Nothing)
            SelectForm(AccountHistoryTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub
#End Region

#Region "Data Sales"
    ''' <summary>
    ''' Opens account history for a sale, searched by "History Penjualan No " plus SalesID, with
    ''' SalesNo passed as RefNo.
    ''' </summary>
    Public Shared Sub DataSalesHistory(ByVal Sales As Sales)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(m) m.Text = "History Penjualan No " & Sales.SalesID)

        If Mform.Count > 0 Then
            Dim AccountHistoryTabPage1 = Mform.ToList()(0)

            ' Title and RefNo are reassigned before the reload.
            AccountHistoryTabPage1.RefNo = Sales.SalesNo
            AccountHistoryTabPage1.Title = "History Penjualan No " & Sales.SalesID
            MainForm.TabControl1.SelectForm(AccountHistoryTabPage1)
            SelectForm(AccountHistoryTabPage1)
            AccountHistoryTabPage1.RefreshData()

        Else
            ' A new page starts in Ref mode with the sales number.
            Dim AccountHistoryTabPage1 As New AccountHistoryTabPage
            AccountHistoryTabPage1.HistoryType = Global.BIS25.AccountHistoryTabPage.HistoryTypes.Ref
            AccountHistoryTabPage1.Title = "History Penjualan No " & Sales.SalesID
            AccountHistoryTabPage1.RefNo = Sales.SalesNo
            ShowForm(AccountHistoryTabPage1, Nothing)
            SelectForm(AccountHistoryTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub
#End Region

#Region "Data Supplier DP"

    ''' <summary>
    ''' Opens account history for a supplier down payment. Unlike the other document methods, both
    ''' the caption and RefNo use SupplierDownPaymentNo, so the search key and the page key are the
    ''' same value.
    ''' </summary>
    Public Shared Sub DataSupplierDPHistory(ByVal SupplierDownPayment As SupplierDownPayment)
        GlobalModule.SetStatusLoading()

        ' This searches AccountHistoryTabPage, while DataSupplierUseDPHistory searches
        ' DownPaymentHistoryTabPage, so both pages can be open for one down payment.
        Dim Mform = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(m) m.Text = "History Supplier DP " & SupplierDownPayment.SupplierDownPaymentNo)

        If Mform.Count > 0 Then
            Dim AccountHistoryTabPage1 = Mform.ToList()(0)

            ' RefNo and Title are reset on reuse; HistoryType is kept.
            AccountHistoryTabPage1.RefNo = SupplierDownPayment.SupplierDownPaymentNo
            AccountHistoryTabPage1.Title = "History Supplier DP " & SupplierDownPayment.SupplierDownPaymentNo
            MainForm.TabControl1.SelectForm(AccountHistoryTabPage1)
            SelectForm(AccountHistoryTabPage1)
            AccountHistoryTabPage1.RefreshData()

        Else
            ' A new page is created in Ref mode keyed by the down payment number.
            Dim AccountHistoryTabPage1 As New AccountHistoryTabPage
            AccountHistoryTabPage1.HistoryType = Global.BIS25.AccountHistoryTabPage.HistoryTypes.Ref
            AccountHistoryTabPage1.Title = "History Supplier DP " & SupplierDownPayment.SupplierDownPaymentNo
            AccountHistoryTabPage1.RefNo = SupplierDownPayment.SupplierDownPaymentNo
            ShowForm(AccountHistoryTabPage1, Nothing)
            SelectForm(AccountHistoryTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub


#End Region

#Region "Data Supplier Layanan DP"

    ''' <summary>
    ''' Opens the DownPaymentHistoryTabPage for a supplier down payment. It is searched by "Layanan
    ''' DP No " plus SupplierDownPaymentNo and receives the whole SupplierDownPayment object.
    ''' </summary>
    Public Shared Sub DataSupplierUseDPHistory(ByVal SupplierDownPayment As SupplierDownPayment)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of DownPaymentHistoryTabPage).Where(Function(m) m.Text = "Layanan DP No " & SupplierDownPayment.SupplierDownPaymentNo)

        If Mform.Count > 0 Then
            Dim DownPaymentHistoryTabPage1 = Mform.ToList()(0)
            ' Types is reassigned on reuse, so a matched page is put into supplier mode before
            ' RefreshData.
            DownPaymentHistoryTabPage1.Types = Global.BIS25.DownPaymentHistoryTabPage.DownPaymentHistoryType.SupplierDownPayment
            DownPaymentHistoryTabPage1.SupplierDownPayment = SupplierDownPayment
            MainForm.TabControl1.SelectForm(DownPaymentHistoryTabPage1)
            SelectForm(DownPaymentHistoryTabPage1)
            DownPaymentHistoryTabPage1.RefreshData()
        Else
            ' Mode and record are set before ShowForm, as in the customer down payment method.
            Dim DownPaymentHistoryTabPage1 As New DownPaymentHistoryTabPage
            DownPaymentHistoryTabPage1.Types = Global.BIS25.DownPaymentHistoryTabPage.DownPaymentHistoryType.SupplierDownPayment
            DownPaymentHistoryTabPage1.SupplierDownPayment = SupplierDownPayment
            ShowForm(DownPaymentHistoryTabPage1, Nothing)
            SelectForm(DownPaymentHistoryTabPage1)

        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Data Account Payment (Pelunasan)"

    ''' <summary>
    ''' Opens account history for a supplier payment. The caption "History Pembayaran No " uses
    ''' SupplierPaymentID, while RefNo takes SupplierPaymentNo.
    ''' </summary>
    Public Shared Sub DataSupplierPaymentHistory(ByVal SupplierPayment As SupplierPayment)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(m) m.Text = "History Pembayaran No " & SupplierPayment.SupplierPaymentID)

        If Mform.Count > 0 Then
            Dim AccountHistoryTabPage1 = Mform.ToList()(0)

            ' The existing HistoryType is kept; only reference and title change before the reload.
            AccountHistoryTabPage1.RefNo = SupplierPayment.SupplierPaymentNo
            AccountHistoryTabPage1.Title = "History Pembayaran No " & SupplierPayment.SupplierPaymentID
            MainForm.TabControl1.SelectForm(AccountHistoryTabPage1)
            SelectForm(AccountHistoryTabPage1)
            AccountHistoryTabPage1.RefreshData()

        Else
            ' A new page is created in Ref mode for the payment number.
            Dim AccountHistoryTabPage1 As New AccountHistoryTabPage
            AccountHistoryTabPage1.HistoryType = Global.BIS25.AccountHistoryTabPage.HistoryTypes.Ref
            AccountHistoryTabPage1.Title = "History Pembayaran No " & SupplierPayment.SupplierPaymentID
            AccountHistoryTabPage1.RefNo = SupplierPayment.SupplierPaymentNo
            ShowForm(AccountHistoryTabPage1, Nothing)
            SelectForm(AccountHistoryTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Data Supplier"

    ''' <summary>
    ''' Supplier account history mirrors the customer version. It uses Other mode, sets OtherNo from
    ''' SupplierNo and never sets Title, so reuse depends on the page Text being "History Supplier
    ''' No " plus the number.
    ''' </summary>
    Public Shared Sub DataSupplierHistory(ByVal Supplier As Supplier)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(m) m.Text = "History Supplier No " & Supplier.SupplierNo)

        If Mform.Count > 0 Then
            Dim AccountHistoryTabPage1 = Mform.ToList()(0)

            ' Only OtherNo is changed on reuse before RefreshData.
            AccountHistoryTabPage1.OtherNo = Supplier.SupplierNo
            MainForm.TabControl1.SelectForm(AccountHistoryTabPage1)
            SelectForm(AccountHistoryTabPage1)
            AccountHistoryTabPage1.RefreshData()

        Else
            Dim AccountHistoryTabPage1 As New AccountHistoryTabPage
            ' A new page is created in Other mode keyed by SupplierNo.
            AccountHistoryTabPage1.HistoryType = Global.BIS25.AccountHistoryTabPage.HistoryTypes.Other
            AccountHistoryTabPage1.OtherNo = Supplier.SupplierNo
            ShowForm(AccountHistoryTabPage1, Nothing)
            SelectForm(AccountHistoryTabPage1)


        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

    ''' <summary>
    ''' Lists the suppliers of one supplier type. The page is searched by the bare SupplierTypeName,
    ''' the same way customer types are, so one name can match a page opened for either kind.
    ''' </summary>
    Public Shared Sub DataSupplierTypeBySupplier(ByVal SupplierType As SupplierType)
        GlobalModule.SetStatusLoading()

        Dim Mform = My.Application.OpenForms.OfType(Of ListTypeTabPage).Where(Function(m) m.Text = SupplierType.SupplierTypeName)

        If Mform.Count > 0 Then
            Dim ListTypeTabPage1 = Mform.ToList()(0)
            ' Assigning SupplierType and Types on reuse switches a name-matched page to the
            ' supplier list before it reloads.
            ListTypeTabPage1.SupplierType = SupplierType
            ListTypeTabPage1.Types = ListTypeTabPage.ListType.ListTypeSupplier
            MainForm.TabControl1.SelectForm(ListTypeTabPage1)
            SelectForm(ListTypeTabPage1)
            ListTypeTabPage1.RefreshData()

        Else
            ' A new list page gets the supplier type and mode before being shown.
            Dim ListTypeTabPage1 As New ListTypeTabPage
            ListTypeTabPage1.SupplierType = SupplierType
            ListTypeTabPage1.Types = ListTypeTabPage.ListType.ListTypeSupplier
            ShowForm(ListTypeTabPage1, Nothing)
            SelectForm(ListTypeTabPage1)


        End If

        GlobalModule.SetStatusReady()

    End Sub

End Class
