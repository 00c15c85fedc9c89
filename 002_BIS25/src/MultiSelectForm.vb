' Shows a modal grid of business documents of one kind (orders, invoices, receipts, down payments,
' quotations, transfers or work order lines) from which the user picks several, and hands back
' their key numbers. The caller sets BrowseType and usually WhereNo before the form loads. On
' Load, RefreshData builds a WHERE clause for the chosen type and binds the query result, and
' CreateColumns then lays out the grid from a saved layout file or from the matching tab page's
' defaults. The filter box narrows the rows through Filter. OK turns the selected rows into
' strings in CheckedObjects, read by the caller after a DialogResult of OK.
Imports ZENTAVIO.AlriVio
Imports IxroRel.Query

Public Class MultiSelectForm

    ''' <summary>
    ''' Chooses which document list the form browses; the same value later selects the caption, the
    ''' query and base table, the column layout and the key column read on OK. Several values share
    ''' a query source but differ in their filter: the "2" variants and SONoIndent drop the partner
    ''' condition that their counterparts apply.
    ''' </summary>
    Public Enum BrowseTypes
        PO = 1
        ReceivedItems = 2
        SO = 3
        PurchaseDP = 4
        PI = 5
        SalesDP = 6
        DeliveryOrder = 7
        SI = 8
        PQ = 9
        SQ = 10
        TrfOut = 11
        Sales = 12
        Purchase = 13
        PurchaseInReceiving = 14
        SalesInShipping = 15
        WorkOrderMaterial = 16
        WorkOrderDetail = 17
        SalesInShipping2 = 18
        PurchaseInReceiving2 = 19
        SONoIndent = 20
    End Enum

    ''' <summary>
    ''' Defaults to PO, but the setter's caption logic runs only when BrowseType is assigned, so a
    ''' form left at the default keeps its designer caption.
    ''' </summary>
    Private _Types As BrowseTypes = BrowseTypes.PO

    ''' <summary>
    ''' Must be set before the form loads, because Load, RefreshData and CreateColumns all read
    ''' _Types once at that point. Grouped values share one caption, e.g. SalesInShipping and
    ''' SalesInShipping2 both get the Sales caption.
    ''' </summary>
    Public Property BrowseType As BrowseTypes
        Get
            Return _Types
        End Get
        Set(ByVal value As BrowseTypes)
            _Types = value
            If _Types = BrowseTypes.PO Then
                Me.Text = "Daftar PO"
            ElseIf _Types = BrowseTypes.ReceivedItems Then
                Me.Text = "Daftar Penerimaan Barang"
            ElseIf _Types = BrowseTypes.SO Or _Types = BrowseTypes.SONoIndent Then
                Me.Text = "Daftar SO"
            ElseIf _Types = BrowseTypes.PI Then
                Me.Text = "Daftar Invoice Pembelian"
            ElseIf _Types = BrowseTypes.SalesDP Then
                Me.Text = "Daftar DP Customer"
            ElseIf _Types = BrowseTypes.PurchaseDP Then
                Me.Text = "Daftar DP Pembeli"
            ElseIf _Types = BrowseTypes.DeliveryOrder Then
                Me.Text = "Daftar DO"
            ElseIf _Types = BrowseTypes.SI Then
                Me.Text = "Daftar Invoice Penjualan"
            ElseIf _Types = BrowseTypes.PQ Then
                Me.Text = "Daftar Purchase Requisition"
            ElseIf _Types = BrowseTypes.SQ Then
                Me.Text = "Daftar Sales Quotation"
            ElseIf _Types = BrowseTypes.TrfOut Then
                Me.Text = "Daftar Bukti Barang Keluar"
            ElseIf _Types = BrowseTypes.Sales Or _Types = BrowseTypes.SalesInShipping Or _Types = BrowseTypes.SalesInShipping2 Then
                Me.Text = "Daftar Penjualan"
            ElseIf _Types = BrowseTypes.Purchase Or _Types = BrowseTypes.PurchaseInReceiving Or _Types = BrowseTypes.PurchaseInReceiving2 Then
                Me.Text = "Daftar Pembelian"
            ElseIf _Types = BrowseTypes.WorkOrderMaterial Or _Types = BrowseTypes.WorkOrderDetail Then
                Me.Text = "Daftar Material"
            End If

        End Set
    End Property

    ''' <summary>
    ''' Partner or work order number placed inside a quoted SQL literal by RefreshData. It is
    ''' ignored for PurchaseInReceiving2, SalesInShipping2, PQ, TrfOut and SONoIndent, whose WHERE
    ''' clauses do not reference it.
    ''' </summary>
    Private _WhereNo As String
    Public Property WhereNo As String
        Get
            Return _WhereNo
        End Get
        Set(value As String)
            _WhereNo = value
        End Set
    End Property

    Private _Source As List(Of String)

    Public Property Source As List(Of String)
        Get
            Return _Source
        End Get
        Set(value As List(Of String))
            _Source = value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until OK is clicked, so a caller reading it after Cancel or after the window
    ''' is closed without OK gets Nothing, not an empty list.
    ''' </summary>
    Private _CheckedObjects As List(Of String) = Nothing
    Public ReadOnly Property CheckedObjects As List(Of String)
        Get
            Return _CheckedObjects
        End Get
    End Property
    ''' <summary>
    ''' Builds one WHERE clause per type, sends it to SQL.SelectInherit with the view matching the
    ''' type, and binds the returned DataTable straight to the grid. Most branches follow one
    ''' pattern: a base condition (partner match plus an open-state or status test), an extra
    ''' Hasvalidate=1 term when the related module check passes, and a role-based partner
    ''' restriction. All terms are joined with AND, so their order does not change the result.
    ''' </summary>
    Sub RefreshData()

        ' Doubles each single quote so the value stays inside its quoted literal, e.g. A'B becomes
        ' A''B and the literal still closes at the intended quote.
        Dim safeWhereNo As String = Replace(_WhereNo, "'", "''")

        If _Types = BrowseTypes.PO Then
            ' Keeps orders of the given supplier whose status is one of the two listed values.
            Dim Where As String = " WHERE " & DbTable.PurchaseOrder & "." & DbColumns.SupplierNo & "='" & safeWhereNo & "' AND " & DbColumns.POStatusNo & " IN (" & POStatus.Approved.ToString & "," & POStatus.PartialReceived.ToString & ")"
            ' Adds Hasvalidate=1 only when SQL.HasOtherModule reports the validate-PO module for
            ' forms; otherwise rows are not limited by that column.
            If SQL.HasOtherModule(OtherModuleItemTypes.BrowsevalidatePO, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then Where += " AND " & DbColumns.Hasvalidate & "=1"
            ' Role restriction: FilterByDetails appends SQL.SupplierIn and FilterByCategory
            ' appends SQL.SupplierTypeIn. Any other method adds nothing, so the user sees all of
            ' the supplier's matching rows.
            If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.SupplierIn
            ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.SupplierTypeIn
            End If
            ' The same call and direct DataSource binding close every branch, so the grid always
            ' shows the newest query result, replacing whatever was bound before.
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.PurchaseOrderInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.PI Then
            ' Purchase invoices for the supplier with no status or receipt test, so fully received
            ' invoices are listed too.
            Dim Where As String = " WHERE " & DbTable.Purchase & "." & DbColumns.SupplierNo & "='" & safeWhereNo & "'"
            If SQL.HasOtherModule(OtherModuleItemTypes.BrowsevalidatePurchase, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then Where += " AND " & DbColumns.Hasvalidate & "=1"
            If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.SupplierIn
            ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.SupplierTypeIn
            End If
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.PurchaseInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.PurchaseInReceiving Then
            ' Only invoices not yet fully received and whose received quantity has not been
            ' updated.
            Dim Where As String = " WHERE " & DbTable.Purchase & "." & DbColumns.SupplierNo & "='" & safeWhereNo & "' AND " & DbColumns.IsFullReceived & "=0 AND " & DbColumns.IsUpdateQtyReceived & "=0"
            If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.SupplierIn
            ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.SupplierTypeIn
            End If
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.PurchaseInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.PurchaseInReceiving2 Then
            ' Same open-receipt test as PurchaseInReceiving but without the supplier condition, so
            ' invoices of every supplier the role allows are listed.
            Dim Where As String = " WHERE " & DbColumns.IsFullReceived & "=0 AND " & DbColumns.IsUpdateQtyReceived & "=0"
            If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.SupplierIn
            ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.SupplierTypeIn
            End If
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.PurchaseInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.SO Then
            ' Sales orders of the customer in the two listed statuses; the customer role filter is
            ' used here instead of the supplier one.
            Dim Where As String = " WHERE " & DbTable.SalesOrder & "." & DbColumns.CustomerNo & "='" & safeWhereNo & "' AND " & DbColumns.SOStatusNo & " IN (" & SOStatus.Approved.ToString & "," & SOStatus.PartialReceived.ToString & ")"
            If SQL.HasOtherModule(OtherModuleItemTypes.BrowsevalidateSO, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then Where += " AND " & DbColumns.Hasvalidate & "=1"
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.CustomerTypeIn
            End If

            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.SalesOrderInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.ReceivedItems Then
            ' Open (IsClosed=0) receipts of the supplier; the validate term is added after the
            ' role filter, which gives the same result because every term is ANDed.
            Dim Where As String = " WHERE " & DbTable.ReceivedItem & "." & DbColumns.SupplierNo & "='" & safeWhereNo & "' AND " & DbColumns.IsClosed & "=0"
            If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.SupplierIn
            ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.SupplierTypeIn
            End If

            If SQL.HasOtherModule(OtherModuleItemTypes.BrowsevalidateRI, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then Where += " AND " & DbColumns.Hasvalidate & "=1"
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.ReceivedItemInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.SI Then
            ' Sales invoices of the customer with no shipping condition.
            Dim Where As String = " WHERE " & DbTable.Sales & "." & DbColumns.CustomerNo & "='" & safeWhereNo & "'"
            If SQL.HasOtherModule(OtherModuleItemTypes.BrowsevalidateSales, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then Where += " AND " & DbColumns.Hasvalidate & "=1"
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.CustomerTypeIn
            End If
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.SalesInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.SalesInShipping Then
            ' Customer's sales not fully shipped and with shipped quantity not yet updated.
            Dim Where As String = " WHERE " & DbTable.Sales & "." & DbColumns.CustomerNo & "='" & safeWhereNo & "' AND " & DbColumns.IsFullShipped & "=0 AND " & DbColumns.IsUpdateQtyShipped & "=0"
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.CustomerTypeIn
            End If
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.SalesInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.SalesInShipping2 Then
            ' Same shipping test as SalesInShipping but across customers, with WhereNo ignored.
            Dim Where As String = " WHERE " & DbColumns.IsFullShipped & "=0 AND " & DbColumns.IsUpdateQtyShipped & "=0"
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.CustomerTypeIn
            End If
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.SalesInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.DeliveryOrder Then
            ' Open delivery orders of the customer.
            Dim Where As String = " WHERE " & DbTable.DeliveryOrder & "." & DbColumns.CustomerNo & "='" & safeWhereNo & "' AND " & DbColumns.IsClosed & "=0"
            If SQL.HasOtherModule(OtherModuleItemTypes.BrowsevalidateDO, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then Where += " AND " & DbColumns.Hasvalidate & "=1"
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.CustomerTypeIn
            End If
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.DeliveryOrderInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.PurchaseDP Then
            ' Supplier down payments that still have a positive remaining amount and whose cheque
            ' is not void; a payment fully used (DPLeft 0) drops out.
            Dim Where As String = " WHERE " & DbTable.SupplierDownPayment & "." & DbColumns.SupplierNo & "='" & safeWhereNo & "' AND " & DbColumns.DPLeft & ">0 AND " & DbColumns.IsChequeVoid & "=0"
            If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.SupplierIn
            ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.SupplierTypeIn
            End If
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.SupplierDownPaymentInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.SalesDP Then
            ' Customer counterpart of the supplier down-payment filter, with the customer role
            ' restriction.
            Dim Where As String = " WHERE " & DbTable.CustomerDownPayment & "." & DbColumns.CustomerNo & "='" & safeWhereNo & "' AND " & DbColumns.DPLeft & ">0 AND " & DbColumns.IsChequeVoid & "=0"
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.CustomerTypeIn
            End If
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.CustomerDownPaymentInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.PQ Then
            ' Requisitions in the two listed statuses with no partner or role restriction; the
            ' status values are concatenated without ToString, relying on implicit conversion to
            ' text.
            Dim Where As String = " WHERE " & DbColumns.RequisitionStatusNo & " IN (" & RequisitionStatus.Approved & "," & RequisitionStatus.POCreated & ")"
            If SQL.HasOtherModule(OtherModuleItemTypes.BrowsevalidatePQ, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then Where += " AND " & DbColumns.Hasvalidate & "=1"

            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.PurchaseRequisitionView, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.SQ Then
            ' Quotations of the customer in the two listed statuses; both columns are qualified
            ' with the quotation table name.
            Dim Where As String = " WHERE " & DbTable.SalesQuotation & "." & DbColumns.QuoteStatusNo & " IN(" & SalesQuotationstatus.Approved & "," & SalesQuotationstatus.SOCreated & ") AND " & DbTable.SalesQuotation & "." & DbColumns.CustomerNo & "='" & safeWhereNo & "'"

            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.CustomerTypeIn
            End If
            If SQL.HasOtherModule(OtherModuleItemTypes.BrowsevalidateSQ, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then Where += " AND " & DbColumns.Hasvalidate & "=1"
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.SalesQuotationInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.TrfOut Then
            ' Only the open state is tested: no WhereNo, role or validate condition applies to
            ' transfers out.
            Dim Where As String = " WHERE " & DbTable.ItemTransferOut & "." & DbColumns.IsClosed & "=0"
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.ItemTransferOutInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.Sales Then
            ' Customer's sales not fully shipped; unlike SalesInShipping the quantity-updated flag
            ' is not checked.
            Dim Where As String = " WHERE " & DbTable.Sales & "." & DbColumns.CustomerNo & "='" & safeWhereNo & "' AND " & DbColumns.IsFullShipped & "=0"
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.CustomerTypeIn
            End If
            If SQL.HasOtherModule(OtherModuleItemTypes.BrowsevalidateSales, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then Where += " AND " & DbColumns.Hasvalidate & "=1"
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.SalesInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.Purchase Then
            ' Supplier's purchases not fully received, without the quantity-updated test used by
            ' PurchaseInReceiving.
            Dim Where As String = " WHERE " & DbTable.Purchase & "." & DbColumns.SupplierNo & "='" & safeWhereNo & "' AND " & DbColumns.IsFullReceived & "=0"

            If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.SupplierIn
            ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.SupplierTypeIn
            End If
            If SQL.HasOtherModule(OtherModuleItemTypes.BrowsevalidatePurchase, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then Where += " AND " & DbColumns.Hasvalidate & "=1"
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.PurchaseInherit, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.WorkOrderMaterial Then
            ' Material lines of the given work order whose detail row is still open; the closed
            ' test uses the detail table while the number test uses the material table.
            Dim Where As String = " WHERE " & DbTable.WorkOrderDetail & "." & DbColumns.IsClosed & "=0 AND " & DbTable.WorkOrderMaterial & "." & DbColumns.WorkOrderNo & "='" & safeWhereNo & "'"
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.WorkOrderMaterialView, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.WorkOrderDetail Then
            ' Open detail lines of the given work order, both conditions on the detail table.
            Dim Where As String = " WHERE " & DbTable.WorkOrderDetail & "." & DbColumns.IsClosed & "=0 AND " & DbTable.WorkOrderDetail & "." & DbColumns.WorkOrderNo & "='" & safeWhereNo & "'"
            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.WorkOrderDetailView, Where, False)
            GridControl1.DataSource = ds
        ElseIf _Types = BrowseTypes.SONoIndent Then
            ' Same status, validate and role terms as SO but without the customer match, so orders
            ' of all permitted customers appear.
            Dim Where As String = " WHERE " & DbColumns.SOStatusNo & " IN (" & SOStatus.Approved.ToString & "," & SOStatus.PartialReceived.ToString & ") "
            If SQL.HasOtherModule(OtherModuleItemTypes.BrowsevalidateSO, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then Where += " AND " & DbColumns.Hasvalidate & "=1"
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.CustomerTypeIn
            End If

            Dim ds As DataTable = SQL.SelectInherit(EnumSelectInheritType.SalesOrderInherit, Where, False)
            GridControl1.DataSource = ds
        End If

        ' Reapplies any text already typed in the filter box to the newly bound rows and refreshes
        ' the count.
        Filter()
    End Sub

    ''' <summary>
    ''' Applies MainForm's quick filter with the box text, then shows DataRowCount, which counts the
    ''' data rows left after filtering.
    ''' </summary>
    Sub Filter()
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Applies the main theme colour and sets Opacity from a percentage setting, e.g. 90 gives 0.9.
    ''' </summary>
    Sub SetbuttonBackColor()
        OKButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        StatusStrip1.BackColor = MainForm.ThemeColor
        Opacity = MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' Sets up the grid's columns after data is bound. For list types it restores the saved XML
    ''' layout of the matching tab page if that file exists, else applies that page's default hidden
    ''' columns, and in both cases then calls its RenameColumn. Types that share a query source also
    ''' share a layout, e.g. PI and both PurchaseInReceiving values use the purchase page's layout.
    ''' </summary>
    Private Sub CreateColumns(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView)

        If _Types = BrowseTypes.PO Then
            ' A missing layout file is the normal first-run case and falls back to the tab page's
            ' defaults rather than failing.
            If My.Computer.FileSystem.FileExists(PurchaseOrderTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(PurchaseOrderTabPage.LayoutName)
            Else
                PurchaseOrderTabPage.DefaultHideColumn(grid)
            End If
            ' Runs after either branch, so renaming happens whether or not a saved layout was
            ' restored.
            PurchaseOrderTabPage.RenameColumn(grid)
        ElseIf _Types = BrowseTypes.SO Or _Types = BrowseTypes.SONoIndent Then
            If My.Computer.FileSystem.FileExists(SalesOrderTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(SalesOrderTabPage.LayoutName)
            Else
                SalesOrderTabPage.DefaultHideColumn(grid)
            End If
            SalesOrderTabPage.RenameColumn(grid)
        ElseIf _Types = BrowseTypes.ReceivedItems Then
            If My.Computer.FileSystem.FileExists(ReceivedItemTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(ReceivedItemTabPage.LayoutName)
            Else
                ReceivedItemTabPage.DefaultHideColumn(grid)
            End If
            ReceivedItemTabPage.RenameColumn(grid)
        ElseIf _Types = BrowseTypes.DeliveryOrder Then
            If My.Computer.FileSystem.FileExists(DeliveryOrderTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(DeliveryOrderTabPage.LayoutName)
            Else
                DeliveryOrderTabPage.DefaultHideColumn(grid)
            End If
            DeliveryOrderTabPage.RenameColumn(grid)
        ElseIf _Types = BrowseTypes.PurchaseDP Then
            If My.Computer.FileSystem.FileExists(SupplierDownPaymentTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(SupplierDownPaymentTabPage.LayoutName)
            Else
                SupplierDownPaymentTabPage.DefaultHideColumn(grid)
            End If
            SupplierDownPaymentTabPage.RenameColumn(grid)
        ElseIf _Types = BrowseTypes.PI Or _Types = BrowseTypes.PurchaseInReceiving Or _Types = BrowseTypes.PurchaseInReceiving2 Then
            If My.Computer.FileSystem.FileExists(PurchaseTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(PurchaseTabPage.LayoutName)
            Else
                PurchaseTabPage.DefaultHideColumn(grid)
            End If
            PurchaseTabPage.RenameColumn(grid)
        ElseIf _Types = BrowseTypes.SalesDP Then
            If My.Computer.FileSystem.FileExists(CustomerDownPaymentTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(CustomerDownPaymentTabPage.LayoutName)
            Else
                CustomerDownPaymentTabPage.DefaultHideColumn(grid)
            End If
            CustomerDownPaymentTabPage.RenameColumn(grid)
        ElseIf _Types = BrowseTypes.SI Or _Types = BrowseTypes.SalesInShipping Or _Types = BrowseTypes.SalesInShipping2 Then
            If My.Computer.FileSystem.FileExists(SalesTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(SalesTabPage.LayoutName)
            Else
                SalesTabPage.DefaultHideColumn(grid)
            End If
            SalesTabPage.RenameColumn(grid)
        ElseIf _Types = BrowseTypes.PQ Then
            If My.Computer.FileSystem.FileExists(PurchaseRequisitionTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(PurchaseRequisitionTabPage.LayoutName)
            Else
                PurchaseRequisitionTabPage.DefaultHideColumn(grid)
            End If
            PurchaseRequisitionTabPage.RenameColumn(grid)
        ElseIf _Types = BrowseTypes.SQ Then
            If My.Computer.FileSystem.FileExists(SalesQuotationTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(SalesQuotationTabPage.LayoutName)
            Else
                SalesQuotationTabPage.DefaultHideColumn(grid)
            End If
            SalesQuotationTabPage.RenameColumn(grid)
        ElseIf _Types = BrowseTypes.TrfOut Then
            If My.Computer.FileSystem.FileExists(ItemTransferOutTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(ItemTransferOutTabPage.LayoutName)
            Else
                ItemTransferOutTabPage.DefaultHideColumn(grid)
            End If
            ItemTransferOutTabPage.RenameColumn(grid)
        ElseIf _Types = BrowseTypes.Sales Then
            If My.Computer.FileSystem.FileExists(SalesTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(SalesTabPage.LayoutName)
            Else
                SalesTabPage.DefaultHideColumn(grid)
            End If
            SalesTabPage.RenameColumn(grid)
        ElseIf _Types = BrowseTypes.Purchase Then
            If My.Computer.FileSystem.FileExists(PurchaseTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(PurchaseTabPage.LayoutName)
            Else
                PurchaseTabPage.DefaultHideColumn(grid)
            End If
            PurchaseTabPage.RenameColumn(grid)
        ElseIf _Types = BrowseTypes.WorkOrderMaterial Or _Types = BrowseTypes.WorkOrderDetail Then
            CreateWorkOrderMaterialColumn(grid)
        End If

    End Sub

    ''' <summary>
    ''' Adds four fixed columns with visible positions 1 to 4 and their captions and field names. It
    ''' relies on AutoPopulateColumns being False; otherwise the grid would already hold generated
    ''' columns for the same fields.
    ''' </summary>
    Shared Sub CreateWorkOrderMaterialColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView)

        With grid.Columns
            Dim column As New DevExpress.XtraGrid.Columns.GridColumn
            column.VisibleIndex = 1
            column.Caption = "No Produk"
            column.FieldName = DbColumns.ProductID
            .Add(column)
        End With

        With grid.Columns
            Dim column As New DevExpress.XtraGrid.Columns.GridColumn
            column.VisibleIndex = 2
            column.Caption = "Nama Produk"
            column.FieldName = DbColumns.ProductName
            .Add(column)
        End With
        With grid.Columns
            Dim column As New DevExpress.XtraGrid.Columns.GridColumn
            column.VisibleIndex = 3
            column.Caption = "Qty"
            column.FieldName = DbColumns.Qty
            .Add(column)
        End With
        With grid.Columns
            Dim column As New DevExpress.XtraGrid.Columns.GridColumn
            column.VisibleIndex = 4
            column.Caption = "Job"
            column.FieldName = DbColumns.WorkOrderDetailTitle
            .Add(column)
        End With

        ' The Columns indexer looks up by field name, so this finds the Qty column added above and
        ' shows it as a number using DecimalFormat.
        grid.Columns(DbColumns.Qty).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        grid.Columns(DbColumns.Qty).DisplayFormat.FormatString = DecimalFormat

    End Sub

    ''' <summary>
    ''' The form disposes itself as it closes; CheckedObjects is a plain field, so the caller can
    ''' still read it after ShowDialog returns.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub
    ''' <summary>
    ''' Copies this grid's row count to the main window's status label whenever this form gets
    ''' focus.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Order matters: column auto-generation is switched off for work order types before binding,
    ''' RefreshData binds data before CreateColumns so layouts and renames find the generated
    ''' columns, and the list-view settings and odd-row colour come last. The loading and ready
    ''' status calls are skipped while IsInitializing is set.
    ''' </summary>
    Private Sub MembersTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        SetFormIcon(Me)
        SetbuttonBackColor()

        If _Types = BrowseTypes.WorkOrderMaterial Or _Types = BrowseTypes.WorkOrderDetail Then GridView1.OptionsBehavior.AutoPopulateColumns = False
        RefreshData()
        CreateColumns(GridView1)

        MainForm.ApplyListViewSetting(GridView1)
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
        If Not IsInitializing Then
            SetStatusReady()
        End If

    End Sub

    ''' <summary>
    ''' When PressEnterToSearch is on, filtering waits for the Enter key instead of running on every
    ''' change.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch And e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Complements the KeyPress handler: with PressEnterToSearch off, each text change refilters at
    ''' once, so exactly one of the two handlers acts for a given setting.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged

        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If

    End Sub

    Private Sub FastDataListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs)


    End Sub

    Private Sub FastDataListView1_SelectedIndexChanged(sender As Object, e As EventArgs)


    End Sub

    ''' <summary>
    ''' Collects the selected rows, maps each to its document number according to the type, stores
    ''' the list in _CheckedObjects and closes with OK.
    ''' </summary>
    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Dim selectedData As New List(Of Object)
        ' GetSelectedRows returns row handles; group rows are skipped so only data rows, which
        ' back onto DataRowView objects, reach the casts below.
        For Each i As Integer In GridView1.GetSelectedRows
            If Not GridView1.IsGroupRow(i) Then
                selectedData.Add(GridView1.GetRow(i))
            End If
        Next
        If _Types = BrowseTypes.PO Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.PurchaseOrderNo))).ToList
        ElseIf _Types = BrowseTypes.ReceivedItems Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.ReceiptNo))).ToList
        ElseIf _Types = BrowseTypes.DeliveryOrder Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.DeliveryOrderNo))).ToList
        ElseIf _Types = BrowseTypes.PurchaseDP Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.SupplierDownPaymentNo))).ToList
        ElseIf _Types = BrowseTypes.SalesDP Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.CustomerDownPaymentNo))).ToList
        ElseIf _Types = BrowseTypes.PI Or _Types = BrowseTypes.PurchaseInReceiving Or _Types = BrowseTypes.PurchaseInReceiving2 Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.PurchaseNo))).ToList
        ElseIf _Types = BrowseTypes.SI Or _Types = BrowseTypes.SalesInShipping Or _Types = BrowseTypes.SalesInShipping2 Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.SalesNo))).ToList
        ElseIf _Types = BrowseTypes.SO Or _Types = BrowseTypes.SONoIndent Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.SalesOrderNo))).ToList
        ElseIf _Types = BrowseTypes.PQ Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.PurchaseRequisitionNo))).ToList
        ElseIf _Types = BrowseTypes.SQ Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.SalesQuotationNo))).ToList
        ElseIf _Types = BrowseTypes.TrfOut Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.ItemTransferOutNo))).ToList
        ElseIf _Types = BrowseTypes.Sales Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.SalesNo))).ToList
        ElseIf _Types = BrowseTypes.Purchase Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.PurchaseNo))).ToList
        ElseIf _Types = BrowseTypes.WorkOrderMaterial Then
            ' Joins the detail number and product number with no separator, e.g. detail 12 and
            ' product 5 give "125".
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.WorkOrderDetailNo)) & CStr(CType(p, DataRowView)(DbColumns.ProductNo))).ToList
        ElseIf _Types = BrowseTypes.WorkOrderDetail Then
            _CheckedObjects = selectedData.Select(Function(p) CStr(CType(p, DataRowView)(DbColumns.WorkOrderDetailNo))).ToList
        End If

        ' Setting DialogResult before Close makes ShowDialog return OK to the caller.
        DialogResult = DialogResult.OK
        Close()
    End Sub


    ''' <summary>
    ''' Returns Cancel; _CheckedObjects is not touched here.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Selects or clears every grid row according to the check box via MainForm.SelectAll.
    ''' </summary>
    Private Sub SelectAllCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles SelectAllCheckBox.CheckedChanged
        MainForm.SelectAll(SelectAllCheckBox.Checked, GridView1)
    End Sub

End Class
