' Opens or reuses the document-style tab pages for warehouse, serial-number, news, supplier down
' payment, user, list, voucher, account-history and fixed-asset views. Every method sets the
' status to loading and then searches `My.Application.OpenForms` for an open form of the target
' type. Most searches also filter by the entity the view is about. If a form is found, the first
' match is re-pointed, brought forward and refreshed; otherwise a new form is configured and
' handed to `ShowForm` and then `SelectForm`. Several views share one tab-page class and differ
' only in which property and type flag are set, so the same form instance can be switched between
' modes. Methods without an entity argument first check module access and then view or insert
' rights.
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.BaseClass
Imports ZENTAVIO.AlriVio.Global
Imports ZENTAVIO.AlriVio.Query
Imports System.Linq.Expressions
Imports System.Drawing.Printing
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraBars
Imports ZENTAVIO.AlriVio.Security
Imports BISFramework.Common

Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Opens the warehouse item view in Normal mode. The lookup uses `Is`, so it matches only a tab
    ''' holding this exact `Warehouse` object reference. Another instance with equal data opens a
    ''' second tab.
    ''' </summary>
    Public Shared Sub DataWarehouseByProduct(ByVal WarehouseHis As ZENTAVIO.Warehouse)
        GlobalModule.SetStatusLoading()
        ' The query is deferred, so `Count` and `ToList` below each enumerate the open forms
        ' again.
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of WarehouseItemTabPage)() _
        Where tp.Warehouse Is WarehouseHis
        If TabPages.Count > 0 Then
            Dim tp As WarehouseItemTabPage = TabPages.ToList()(0)
            ' Re-assigning the same reference it was matched on is harmless here. The call that
            ' matters for reuse is the mode switch on the next line.
            tp.Warehouse = WarehouseHis
            ' This resets a tab left in Kombinasi mode by `DataWarehouseKombinasiByProduct`,
            ' because both methods search the same tab-page type by warehouse only.
            tp.Type = WarehouseItemTabPage.EnumType.Normal
            ' The main tab control's `SelectForm` activates the hosting tab. The class-level
            ' `SelectForm` is called after it.
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            ' The reused tab has new settings, so it is explicitly reloaded. The new-tab branch
            ' makes no such call.
            tp.RefreshData()
        Else
            ' `Type` is not assigned on this path, so a fresh tab keeps whatever initial value
            ' `WarehouseItemTabPage` gives it.
            Dim tp As New WarehouseItemTabPage()
            tp.Warehouse = WarehouseHis
            ' `Warehouse` is assigned before `ShowForm`, so the value is already in place when the
            ' form is displayed.
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        ' Reached on both branches, so the status always returns to ready after a normal run.
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens the same tab-page type in Kombinasi mode. Example: `DataWarehouseByProduct(w)`
    ''' followed by `DataWarehouseKombinasiByProduct(w)` finds the first tab by `w`, flips `Type` to
    ''' Kombinasi and refreshes it. The result is one tab, not two.
    ''' </summary>
    Public Shared Sub DataWarehouseKombinasiByProduct(ByVal WarehouseHis As ZENTAVIO.Warehouse)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of WarehouseItemTabPage)() _
        Where tp.Warehouse Is WarehouseHis
        If TabPages.Count > 0 Then
            Dim tp As WarehouseItemTabPage = TabPages.ToList()(0)
            tp.Warehouse = WarehouseHis
            tp.Type = WarehouseItemTabPage.EnumType.Kombinasi
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New WarehouseItemTabPage()
            tp.Warehouse = WarehouseHis
            ' Unlike the Normal variant, the mode is set explicitly before showing.
            tp.Type = WarehouseItemTabPage.EnumType.Kombinasi
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Serial-number-by-warehouse view. It shares `ProductSerialNumberWarehouseTabPage` with
    ''' `DataProductSNByWarehouse`, which keys on `ProductSerialNo` instead of `Warehouse`.
    ''' </summary>
    Public Shared Sub DataWarehouseBySN(ByVal WarehouseHis As ZENTAVIO.Warehouse)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of ProductSerialNumberWarehouseTabPage)() _
        Where tp.Warehouse Is WarehouseHis
        If TabPages.Count > 0 Then
            Dim tp As ProductSerialNumberWarehouseTabPage = TabPages.ToList()(0)
            tp.Warehouse = WarehouseHis
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New ProductSerialNumberWarehouseTabPage()
            tp.Warehouse = WarehouseHis
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Warehouse history view. It shares `ItemHistoryAVGTabPage` with `DataHistoryVoucher`, so
    ''' `Types` is reassigned on reuse to select warehouse history.
    ''' </summary>
    Public Shared Sub DataWarehouseHistory(ByVal WarehouseHis As ZENTAVIO.Warehouse)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() _
        Where tp.Warehouse Is WarehouseHis
        If TabPages.Count > 0 Then
            Dim tp As ItemHistoryAVGTabPage = TabPages.ToList()(0)
            ' `Types` is set before `Warehouse` on both branches of this method.
            tp.Types = ItemHistoryAVGTabPage.ItemHistoryType.WarehouseHistory
            tp.Warehouse = WarehouseHis
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New ItemHistoryAVGTabPage()
            tp.Types = ItemHistoryAVGTabPage.ItemHistoryType.WarehouseHistory
            tp.Warehouse = WarehouseHis
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Singleton news view. No entity filter is applied, so the first open `NewsTabPage` is always
    ''' reused.
    ''' </summary>
    Public Shared Sub DataBerita()
        GlobalModule.SetStatusLoading()

        ' Two gates run in order: module availability, then view permission. Failing either stops
        ' before any form is touched.
        If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Berita, ObjectTypes.Forms) Then
            ' The status is reset to ready before the message box. Otherwise the early exit would
            ' leave the status stuck at loading, since the final `SetStatusReady` is skipped.
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        If Not GlobalModule.SQL.CanView(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Berita, ObjectTypes.Forms) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        ' No `Where` clause is used here, so only the type decides reuse.
        Dim TabPages = My.Application.OpenForms.OfType(Of NewsTabPage)()
        If TabPages.Count > 0 Then
            Dim tp As NewsTabPage = TabPages.ToList()(0)
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            ' Refreshing on reuse reloads the list each time the menu entry is chosen again.
            tp.RefreshData()
        Else
            Dim tp As New NewsTabPage()
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Singleton supplier down payment view, guarded by the same two permission checks as
    ''' `DataBerita`.
    ''' </summary>
    Public Shared Sub DataSupplierDownPayment()
        GlobalModule.SetStatusLoading()

        ' This is the module check for `SupplierDownPayment`. If it fails, the view-rights check
        ' below is never consulted.
        If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.SupplierDownPayment, ObjectTypes.Forms) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        If Not GlobalModule.SQL.CanView(ZENTAVIO.AlriVio.Query.ModuleItemTypes.SupplierDownPayment, ObjectTypes.Forms) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        ' At most one `SupplierDownPaymentTabPage` is targeted. Any further open instances are
        ' ignored because only the first match is reused.
        Dim TabPages = My.Application.OpenForms.OfType(Of SupplierDownPaymentTabPage)()
        If TabPages.Count > 0 Then
            Dim tp As SupplierDownPaymentTabPage = TabPages.ToList()(0)
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New SupplierDownPaymentTabPage()
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Singleton user management view, with the same gate-then-open sequence.
    ''' </summary>
    Public Shared Sub DataUser()
        GlobalModule.SetStatusLoading()

        ' The permission key here is `ModuleItemTypes.User`. The view-rights check uses the same
        ' key.
        If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.User, ObjectTypes.Forms) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        If Not GlobalModule.SQL.CanView(ZENTAVIO.AlriVio.Query.ModuleItemTypes.User, ObjectTypes.Forms) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        Dim TabPages = My.Application.OpenForms.OfType(Of UserTabPage)()
        If TabPages.Count > 0 Then
            Dim tp As UserTabPage = TabPages.ToList()(0)
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New UserTabPage()
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' `ListTypeTabPage` serves the category, prospective customer, salesman and brand views. This
    ''' search compares only `Category`, and `Types` is then forced to `ListType.Category`.
    ''' </summary>
    Public Shared Sub DataCategoryProduct(ByVal Category As ZENTAVIO.Category)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of ListTypeTabPage)() _
        Where tp.Category Is Category
        If TabPages.Count > 0 Then
            Dim tp As ListTypeTabPage = TabPages.ToList()(0)
            tp.Category = Category
            ' Setting `Types` along with `Category` tells the shared page which of its properties
            ' to list by.
            tp.Types = ListTypeTabPage.ListType.Category
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New ListTypeTabPage()
            ' Both the filter value and the mode are set before `ShowForm`.
            tp.Category = Category
            tp.Types = ListTypeTabPage.ListType.Category
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' This reuses a `ListTypeTabPage` whose `prospectivecustomer` is this exact reference, then
    ''' switches it to prospective customer mode.
    ''' </summary>
    Public Shared Sub DataSalesmanProspectiveCustomer(ByVal ProspectiveCustomer As ZENTAVIO.ProspectiveCustomer)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of ListTypeTabPage)() _
        Where tp.prospectivecustomer Is ProspectiveCustomer
        If TabPages.Count > 0 Then
            Dim tp As ListTypeTabPage = TabPages.ToList()(0)
            tp.prospectivecustomer = ProspectiveCustomer
            tp.Types = ListTypeTabPage.ListType.ProspectiveCustomer
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New ListTypeTabPage()
            tp.prospectivecustomer = ProspectiveCustomer
            tp.Types = ListTypeTabPage.ListType.ProspectiveCustomer
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same shared page, keyed on `salesman` and switched to `ListType.Salesman`.
    ''' </summary>
    Public Shared Sub DataHistoryProspectiveCustomerofSalesman(ByVal Salesman As ZENTAVIO.Salesman)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of ListTypeTabPage)() _
        Where tp.salesman Is Salesman
        If TabPages.Count > 0 Then
            Dim tp As ListTypeTabPage = TabPages.ToList()(0)
            tp.salesman = Salesman
            tp.Types = ListTypeTabPage.ListType.Salesman
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New ListTypeTabPage()
            tp.salesman = Salesman
            tp.Types = ListTypeTabPage.ListType.Salesman
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Voucher history is matched by `Voucher` reference on `ItemHistoryAVGTabPage`. `Types` is
    ''' switched to `VoucherHistory`, so a page found here leaves any warehouse-history mode.
    ''' </summary>
    Public Shared Sub DataHistoryVoucher(ByVal Vouc As ZENTAVIO.Voucher)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() _
        Where tp.Voucher Is Vouc
        If TabPages.Count > 0 Then
            Dim tp As ItemHistoryAVGTabPage = TabPages.ToList()(0)
            tp.Voucher = Vouc
            tp.Types = ItemHistoryAVGTabPage.ItemHistoryType.VoucherHistory
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New ItemHistoryAVGTabPage()
            tp.Voucher = Vouc
            tp.Types = ItemHistoryAVGTabPage.ItemHistoryType.VoucherHistory
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Brand variant of the shared list page: it filters by `Brand` and sets `ListType.Brand`.
    ''' </summary>
    Public Shared Sub DataBrandProduct(ByVal Brand As ZENTAVIO.Brand)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of ListTypeTabPage)() _
        Where tp.Brand Is Brand
        If TabPages.Count > 0 Then
            Dim tp As ListTypeTabPage = TabPages.ToList()(0)
            tp.Brand = Brand
            tp.Types = ListTypeTabPage.ListType.Brand
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New ListTypeTabPage()
            tp.Brand = Brand
            tp.Types = ListTypeTabPage.ListType.Brand
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' `AccountHistoryTabPage` is keyed by `RefNo`, the document number, while the title shows the
    ''' ID. For example, with an `OtherDepositID` of `OD1`, the title reads "History Deposit Lainnya
    ''' OD1".
    ''' </summary>
    Public Shared Sub DataOtherDepositHistory(ByVal OtherDeposit As ZENTAVIO.OtherDeposit)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of AccountHistoryTabPage)() _
        Where tp.RefNo Is OtherDeposit.OtherDepositNo
        If TabPages.Count > 0 Then
            Dim tp As AccountHistoryTabPage = TabPages.ToList()(0)
            ' On reuse, `RefNo` and `Title` are refreshed but `HistoryType` is not reassigned. The
            ' page keeps the mode it was created with.
            tp.RefNo = OtherDeposit.OtherDepositNo
            tp.Title = "History Deposit Lainnya " & OtherDeposit.OtherDepositID
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New AccountHistoryTabPage()
            ' A new page is put into reference mode before `Title` and `RefNo` are set, and all
            ' three are set before the form is shown.
            tp.HistoryType = AccountHistoryTabPage.HistoryTypes.Ref
            tp.Title = "History Deposit Lainnya " & OtherDeposit.OtherDepositID
            tp.RefNo = OtherDeposit.OtherDepositNo
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Other-payment variant of the reference history. Only the key property and the title prefix
    ''' differ from the deposit variant.
    ''' </summary>
    Public Shared Sub DataOtherPaymentHistory(ByVal OtherPayment As ZENTAVIO.OtherPayment)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of AccountHistoryTabPage)() _
        Where tp.RefNo Is OtherPayment.OtherPaymentNo
        If TabPages.Count > 0 Then
            Dim tp As AccountHistoryTabPage = TabPages.ToList()(0)
            tp.RefNo = OtherPayment.OtherPaymentNo
            ' The title is rebuilt on reuse so it shows the current `OtherPaymentID`.
            tp.Title = "History Pembayaran Lainnya " & OtherPayment.OtherPaymentID
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New AccountHistoryTabPage()
            tp.HistoryType = AccountHistoryTabPage.HistoryTypes.Ref
            tp.Title = "History Pembayaran Lainnya " & OtherPayment.OtherPaymentID
            tp.RefNo = OtherPayment.OtherPaymentNo
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' This looks up the serial-number warehouse page by the `ProductSerialNumber` reference and
    ''' leaves `Warehouse` untouched, unlike `DataWarehouseBySN`.
    ''' </summary>
    Public Shared Sub DataProductSNByWarehouse(ByVal ProductSerialNumber As ZENTAVIO.ProductSerialNumber)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of ProductSerialNumberWarehouseTabPage)() _
        Where tp.ProductSerialNo Is ProductSerialNumber
        If TabPages.Count > 0 Then
            Dim tp As ProductSerialNumberWarehouseTabPage = TabPages.ToList()(0)
            tp.ProductSerialNo = ProductSerialNumber
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New ProductSerialNumberWarehouseTabPage()
            tp.ProductSerialNo = ProductSerialNumber
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Purchase return history in reference mode, keyed by `PurchaseReturnNo` and titled with
    ''' `PurchaseReturnID`.
    ''' </summary>
    Public Shared Sub DataPurchaseReturnHistory(ByVal PurchaseReturn As ZENTAVIO.PurchaseReturn)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of AccountHistoryTabPage)() _
        Where tp.RefNo Is PurchaseReturn.PurchaseReturnNo
        If TabPages.Count > 0 Then
            Dim tp As AccountHistoryTabPage = TabPages.ToList()(0)
            tp.RefNo = PurchaseReturn.PurchaseReturnNo
            tp.Title = "History Retur Beli No " & PurchaseReturn.PurchaseReturnID
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New AccountHistoryTabPage()
            tp.HistoryType = AccountHistoryTabPage.HistoryTypes.Ref
            tp.Title = "History Retur Beli No " & PurchaseReturn.PurchaseReturnID
            tp.RefNo = PurchaseReturn.PurchaseReturnNo
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Purchase history in reference mode. The title is "History Pembelian No " followed by
    ''' `PurchaseID`.
    ''' </summary>
    Public Shared Sub DataPurchaseHistory(ByVal Purchase As ZENTAVIO.Purchase)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of AccountHistoryTabPage)() _
        Where tp.RefNo Is Purchase.PurchaseNo
        If TabPages.Count > 0 Then
            Dim tp As AccountHistoryTabPage = TabPages.ToList()(0)
            tp.RefNo = Purchase.PurchaseNo
            tp.Title = "History Pembelian No " & Purchase.PurchaseID
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New AccountHistoryTabPage()
            tp.HistoryType = AccountHistoryTabPage.HistoryTypes.Ref
            tp.Title = "History Pembelian No " & Purchase.PurchaseID
            tp.RefNo = Purchase.PurchaseNo
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Production history. The parameter is named `Purchase`, but its type is `Production`, and the
    ''' key is `ProductionNo`.
    ''' </summary>
    Public Shared Sub DataProductionHistory(ByVal Purchase As ZENTAVIO.Production)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of AccountHistoryTabPage)() _
        Where tp.RefNo Is Purchase.ProductionNo
        If TabPages.Count > 0 Then
            Dim tp As AccountHistoryTabPage = TabPages.ToList()(0)
            tp.RefNo = Purchase.ProductionNo
            tp.Title = "History Produksi No " & Purchase.ProductionID
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New AccountHistoryTabPage()
            tp.HistoryType = AccountHistoryTabPage.HistoryTypes.Ref
            tp.Title = "History Produksi No " & Purchase.ProductionID
            tp.RefNo = Purchase.ProductionNo
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Recurring transaction history, keyed by `RecurringNo` and titled with `RecurringID`.
    ''' </summary>
    Public Shared Sub DataRecurringHistory(ByVal Recurring As ZENTAVIO.Recurring)
        GlobalModule.SetStatusLoading()
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of AccountHistoryTabPage)() _
        Where tp.RefNo Is Recurring.RecurringNo
        If TabPages.Count > 0 Then
            Dim tp As AccountHistoryTabPage = TabPages.ToList()(0)
            tp.RefNo = Recurring.RecurringNo
            tp.Title = "History Recurring No " & Recurring.RecurringID
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            tp.RefreshData()
        Else
            Dim tp As New AccountHistoryTabPage()
            tp.HistoryType = AccountHistoryTabPage.HistoryTypes.Ref
            tp.Title = "History Recurring No " & Recurring.RecurringID
            tp.RefNo = Recurring.RecurringNo
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens a fixed asset type entry form in Add mode. This is gated by insert rather than view
    ''' permission.
    ''' </summary>
    Public Shared Sub CreateNewFixedAssetType()
        GlobalModule.SetStatusLoading()

        If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.FixedAssetType, ObjectTypes.Forms) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        ' `CanInsert` is checked here, so a user with view-only rights sees the no-access message.
        If Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.FixedAssetType, ObjectTypes.Forms) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Only forms already in Add mode count. A form opened for editing an existing type never
        ' blocks or gets reused for a new entry.
        Dim TabPages = From tp In My.Application.OpenForms.OfType(Of FixedAssetTypeForm)() _
        Where tp.Status = FixedAssetTypeForm.StatusForm.Add _
        Select tp
        If TabPages.Count > 0 Then
            ' When the setting allows multiple new forms, an extra blank Add form is opened even
            ' though one exists.
            If ZENTAVIO.AlriVio.MySettings.AllowShowMultipleNewForm Then
                Dim tp As New FixedAssetTypeForm()
                tp.Status = FixedAssetTypeForm.StatusForm.Add
                ShowForm(tp, Nothing)
                SelectForm(tp)
            Else
                ' Otherwise the first open Add form is brought back, keeping any data already
                ' entered in it.
                Dim tp As FixedAssetTypeForm = TabPages.ToList()(0)

                ' This checks whether that form is hosted inside one of the main tab control's
                ' pages by comparing each page's `Form` reference.
                Dim TabPages1 = From tp1 In BIS25.MainForm.TabControl1.TabPages Where tp1.Form Is tp Select tp1
                If TabPages1.Count > 0 Then
                    ' A hosted form is activated through its tab.
                    BIS25.MainForm.TabControl1.SelectForm(tp)
                    SelectForm(tp)
                Else
                    ' A form not found in any tab page is shown and focused as a separate window.
                    tp.Show()
                    tp.Select()
                End If
            End If
        Else
            ' No Add form is open yet, so a new one is created with its status set before it is
            ' shown.
            Dim tp As New FixedAssetTypeForm()
            tp.Status = FixedAssetTypeForm.StatusForm.Add
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Singleton fixed asset type list. It requires module access and view rights, unlike the
    ''' insert check in `CreateNewFixedAssetType`.
    ''' </summary>
    Public Shared Sub DataFixedAssetType()
        GlobalModule.SetStatusLoading()

        If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.FixedAssetType, ObjectTypes.Forms) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        If Not GlobalModule.SQL.CanView(ZENTAVIO.AlriVio.Query.ModuleItemTypes.FixedAssetType, ObjectTypes.Forms) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        ' `FixedAssetTypeTabPage` is the list page, not the `FixedAssetTypeForm` entry form
        ' searched for above, so the two never match each other.
        Dim TabPages = My.Application.OpenForms.OfType(Of FixedAssetTypeTabPage)()
        If TabPages.Count > 0 Then
            Dim tp As FixedAssetTypeTabPage = TabPages.ToList()(0)
            BIS25.MainForm.TabControl1.SelectForm(tp)
            SelectForm(tp)
            ' The existing list is reloaded so newly inserted types appear.
            tp.RefreshData()
        Else
            Dim tp As New FixedAssetTypeTabPage()
            ShowForm(tp, Nothing)
            SelectForm(tp)
        End If
        GlobalModule.SetStatusReady()
    End Sub
End Class
