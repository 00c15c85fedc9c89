' Shows one history list for one record in a tab page: stock movements with average cost, purchase
' or sales lines, warehouse movements, unshipped or unreceived lines, serial-number movements,
' voucher history, or customer and supplier payments. The caller sets Types first and then the
' matching key property, whose setter titles the page. Load builds columns for the type through
' AddColumn, restores or defaults the layout, and applies formats through RenameColumn.
' RefreshData queries by type, key and optional date range, binds the rows, then runs QuickFilter
' and SetInfo. CustomDrawCell reshapes movement values, a double click opens the source document,
' and CalcButton recomputes cost inside a transaction.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.Utils
Imports IxroRel.Linq

Partial Public Class ItemHistoryAVGTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Chooses the behaviour of the whole page: which columns AddColumn creates, which query
    ''' RefreshData runs, which cells CustomDrawCell rewrites and which form a double click opens.
    ''' Several values share work. ItemHistoryPurchase and UnReceivedItems run the same
    ''' purchase-detail query, and UnReceivedItems keeps only lines with QtyLeft above zero; the
    ''' sales pair does the same with UnshippingItems. The two Pembayaran values select payment
    ''' histories and also change the title prefix set by the Customer and Supplier setters.
    ''' </summary>
    Public Enum ItemHistoryType As Byte
        ItemHistoryAVG = 1
        ItemHistoryPurchase = 2
        ItemHistorySales = 3
        WarehouseHistory = 4
        UnshippingItems = 5
        UnReceivedItems = 6
        SNHistoryPurchase = 7
        SNHistorySales = 8
        SNHistorySalesReturn = 9
        SNHistoryPurchaseReturn = 10
        SNHistoryWarehouseTransfer = 11
        SNHistoryAdjustment = 12
        ItemHistoryPurchaseBySupplier = 13
        ItemHistorySalesByCustomer = 14
        SNHistory = 15
        VoucherHistory = 16
        ItemHistoryPembayaranByCustomer = 17
        ItemHistoryPembayaranBySupplier = 18
    End Enum

    ''' <summary>
    ''' Load reads this to pick the columns and to decide whether CalcButton shows, so it must be
    ''' set before the page loads. Changing it afterwards changes the query in RefreshData but keeps
    ''' the columns built for the old type. It is public, so callers can write it directly as well
    ''' as through Types; it stays ItemHistoryAVG when neither is set.
    ''' </summary>
    Public _Types As ItemHistoryType = ItemHistoryType.ItemHistoryAVG
    ''' <summary>
    ''' Key record for the average-cost, purchase and sales types, and the product whose cost
    ''' CalcButton recomputes. RefreshData reads only the key field that matches the current type,
    ''' so the other key fields may stay Nothing.
    ''' </summary>
    Private _Product As Product
    ''' <summary>
    ''' Serial number that every SN type filters on, through its ProductSerialNumberNo.
    ''' </summary>
    Private _SN As ProductSerialNumber
    Private _Supplier As Supplier
    Private _Customer As Customer
    ''' <summary>
    ''' Key record for WarehouseHistory; its WarehouseNo is passed to the query as a string.
    ''' </summary>
    Private _Warehouse As Warehouse
    ''' <summary>
    ''' Key record for VoucherHistory, set through the Voucher property.
    ''' </summary>
    Private _Vouchers As Voucher
    Public Property Types() As ItemHistoryType
        Set(ByVal value As ItemHistoryType)
            Me._Types = value
        End Set
        Get
            Return Me._Types
        End Get
    End Property
    ''' <summary>
    ''' Stores the voucher and titles the page with its VoucherID, so the value must not be Nothing.
    ''' Like the other key setters it loads no data; rows appear on the next RefreshData.
    ''' </summary>
    Public Property Voucher() As Voucher
        Set(ByVal value As Voucher)
            Me._Vouchers = value
            Me.Text = "History Voucher " & Me._Vouchers.VoucherID
        End Set
        Get
            Return Me._Vouchers
        End Get
    End Property
    ''' <summary>
    ''' Titles the page with the product name, so a Nothing value throws here when ProductName is
    ''' read. This product is the key for ItemHistoryAVG, ItemHistoryPurchase, UnReceivedItems,
    ''' ItemHistorySales and UnshippingItems.
    ''' </summary>
    Public Property Product() As Product
        Set(ByVal value As Product)
            Me._Product = value
            Me.Text = "Item History " & Me._Product.ProductName
        End Set
        Get
            Return Me._Product
        End Get
    End Property
    ''' <summary>
    ''' Titles the page with the warehouse name; WarehouseHistory filters on this warehouse's
    ''' WarehouseNo.
    ''' </summary>
    Public Property Warehouse() As Warehouse
        Set(ByVal value As Warehouse)
            Me._Warehouse = value
            Me.Text = "History gudang " & Me._Warehouse.WarehouseName
        End Set
        Get
            Return Me._Warehouse
        End Get
    End Property
    ''' <summary>
    ''' The title prefix depends on _Types, so Types must be assigned before Customer. If they are
    ''' set in the other order, a payment page keeps the generic item-history title.
    ''' ItemHistorySalesByCustomer and ItemHistoryPembayaranByCustomer both filter on this
    ''' customer's CustomerNo.
    ''' </summary>
    Public Property Customer() As Customer
        Set(ByVal value As Customer)
            Me._Customer = value
            If Me._Types = ItemHistoryType.ItemHistoryPembayaranByCustomer Then
                Me.Text = "History Pelunasan " & Me._Customer.CustomerName
            Else
                Me.Text = "Item History " & Me._Customer.CustomerName
            End If
        End Set
        Get
            Return Me._Customer
        End Get
    End Property
    ''' <summary>
    ''' Works like the Customer setter: the title checks _Types, so Types must be set first.
    ''' ItemHistoryPurchaseBySupplier and ItemHistoryPembayaranBySupplier both filter on this
    ''' supplier's SupplierNo.
    ''' </summary>
    Public Property Supplier() As Supplier
        Set(ByVal value As Supplier)
            Me._Supplier = value
            If Me._Types = ItemHistoryType.ItemHistoryPembayaranBySupplier Then
                Me.Text = "History Pembayaran " & Me._Supplier.SupplierName
            Else
                Me.Text = "Item History " & Me._Supplier.SupplierName
            End If
        End Set
        Get
            Return Me._Supplier
        End Get
    End Property
    ''' <summary>
    ''' Unlike the other key setters it leaves the page title unchanged, so a serial-number page
    ''' keeps whatever title it already had.
    ''' </summary>
    Public Property SN() As ProductSerialNumber
        Set(ByVal value As ProductSerialNumber)
            Me._SN = value
        End Set
        Get
            Return Me._SN
        End Get
    End Property
    ''' <summary>
    ''' Guards RefreshData. It stays False until Load starts, so picker and checkbox events raised
    ''' while the form is being built run no query.
    ''' </summary>
    Private IsFormLoad As Boolean = False
    ''' <summary>
    ''' Chooses between a full reload and an in-memory filter, based on the RefreshWhenQuickFilter
    ''' setting. Either way the text filter ends up applied, because RefreshData finishes by calling
    ''' QuickFilter.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            Me.RefreshData()
        Else
            Me.QuickFilter()
        End If
    End Sub
    ''' <summary>
    ''' Filters the rows already bound to GridView1 by the text box contents through MainForm, then
    ''' updates the count so it matches the filtered rows.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(Me.GridView1, Me.FilterMultiTypeTextBox.Text)
        Me.SetInfo()
    End Sub
    ''' <summary>
    ''' The status labels live on MainForm, so this page must rewrite them each time it becomes
    ''' current, as the focus and activation handlers do. DataRowCount counts data rows in the view,
    ''' not group rows.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & Me.GridView1.DataRowCount
    End Sub
    ''' <summary>
    ''' Paints CalcButton in the theme colour held by MainForm; called from Load.
    ''' </summary>
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.CalcButton.BackColor = MainForm.ThemeColor
    End Sub
    ''' <summary>
    ''' Disposes the page as soon as closing begins, releasing its controls.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Refreshes the status bar when the page takes focus, so the count shown belongs to this page.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.SetInfo()
    End Sub
    ''' <summary>
    ''' Does the same refresh when the page is activated, which covers switching back from another
    ''' window.
    ''' </summary>
    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.SetInfo()
    End Sub
    ''' <summary>
    ''' The order of steps matters. IsFormLoad is set first so that refreshes raised by the date
    ''' picker can load data. Columns must exist before a saved layout is applied to them.
    ''' RenameColumn runs after the restore, so the formats from settings are applied last, over
    ''' whatever the restored layout set.
    ''' </summary>
    Private Sub MembersTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.IsFormLoad = True
        GlobalModule.SetFormIcon(Me)
        ' Starts the range on the first of the current month; on the 17th, for example, the From
        ' picker moves back to the 1st. If this changes the value, ValueChanged fires and calls
        ' RefreshData, which still needs the grid handle before it runs.
        Me.FromDateTimePicker.Value = New Date(Today.Year, Today.Month, 1)
        SetButtonBackColor()
        ' The cost recalculation button belongs to the average-cost history, so it is hidden for
        ' every other type.
        If Me._Types = ItemHistoryType.ItemHistoryAVG Then
            CalcButton.Visible = True
        Else
            CalcButton.Visible = False
        End If
        ' Stops binding from adding a column for each data field, so the grid shows the columns
        ' AddColumn creates even when a query returns more fields.
        Me.GridView1.OptionsBehavior.AutoPopulateColumns = False
        Me.AddColumn(Me.GridView1)
        ' LayoutName is the same file for every history type, so when that file exists it is
        ' restored onto whichever column set this type built. When it does not exist,
        ' DefaultHideColumn runs, and on this page it hides nothing.
        If My.Computer.FileSystem.FileExists(Me.LayoutName) Then
            RestoreLayout(Me.GridView1, Me.LayoutName)
        Else
            Me.DefaultHideColumn(Me.GridView1)
        End If
        ' Formats go only to columns that are still present after the restore, because
        ' RenameColumn skips any column it cannot find.
        RenameColumn(GridView1)
        ' Runs before the page-specific options below, so those options are the ones that take
        ' effect.
        MainForm.ApplyListViewSetting(Me.GridView1)
        ' The grid is read-only, so a click opens the source document instead of starting a cell
        ' edit.
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        ' When the layout is saved, every column option is written, not just the layout-related
        ' ones.
        Me.GridView1.OptionsLayout.Columns.StoreAllOptions = True
        Me.GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.False
        Me.GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor

        ' Without the module that shows cost (TampilkanModalPadaProduk), the cost columns are
        ' dropped after the layout restore, so a saved layout cannot bring them back. Only the
        ' ItemHistoryAVG branch of AddColumn creates BasePrice, COGS, Total and TotalBalance.
        If Not SQL.HasOtherModule(OtherModuleItemTypes.TampilkanModalPadaProduk) Then
            Me.GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.BasePrice))
            Me.GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.COGS))
            Me.GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.Total))
            Me.GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.TotalBalance))
            Me.GridView1.Columns.Remove(Me.GridView1.Columns.ColumnByFieldName(DbColumns.TotalIn))
        End If
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, filtering waits for Enter (character 13). The TextChanged
    ''' handler covers the opposite setting, so Filter runs on each keystroke or on each Enter,
    ''' never on both.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Me.Filter()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Filters live on every text change; used only when PressEnterToSearch is off.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Me.Filter()
        End If
    End Sub
    ''' <summary>
    ''' Disabled pickers mean no range: RefreshData then passes Nothing for both dates and the query
    ''' has no date condition. The reload runs at once, so ticking or unticking the box changes the
    ''' rows immediately.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        Me.FromDateTimePicker.Enabled = DateCheckBox.Checked
        Me.ToDateTimePicker.Enabled = DateCheckBox.Checked
        Me.RefreshData()
    End Sub
    ''' <summary>
    ''' Every change to either picker reloads the data, so stepping a date with the keyboard runs
    ''' one query per step.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        Me.RefreshData()
    End Sub
    Private Sub ToDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToDateTimePicker.ValueChanged
        Me.RefreshData()
    End Sub

    ''' <summary>
    ''' Opens the editor for the document behind one movement row. SourceNo picks the document kind,
    ''' and RefNo is its internal number, loaded through SQL.SelectObject on the matching key
    ''' column. AdjPlus and AdjMin open the same adjustment editor. Any other source, OpeningBalance
    ''' among them, matches no case and nothing opens.
    ''' </summary>
    Private Sub EdiItemHistory(ite As BISFramework.ItemHistory)
        Select Case ite.SourceNo
            Case EnumSource.Purchase
                EditPurchaseForm(SQL.SelectObject(Of Purchase)(DbColumns.PurchaseNo, ite.RefNo, ""))
            Case EnumSource.PurchaseReturn
                EditPurchaseReturnForm(SQL.SelectObject(Of PurchaseReturn)(DbColumns.PurchaseReturnNo, ite.RefNo, ""))
            Case EnumSource.Production
                EditProductionForm(SQL.SelectObject(Of Production)(DbColumns.ProductionNo, ite.RefNo, ""))
            Case EnumSource.Sales
                EditSalesForm(SQL.SelectObject(Of Sales)(DbColumns.SalesNo, ite.RefNo, ""))
            Case EnumSource.SalesReturn
                EditSalesReturnForm(SQL.SelectObject(Of SalesReturn)(DbColumns.SalesReturnNo, ite.RefNo, ""))
            Case EnumSource.AdjPlus
                EditAdjustmentForm(SQL.SelectObject(Of Adjustment)(DbColumns.AdjustmentNo, ite.RefNo, ""))
            Case EnumSource.AdjMin
                EditAdjustmentForm(SQL.SelectObject(Of Adjustment)(DbColumns.AdjustmentNo, ite.RefNo, ""))
            Case EnumSource.MaterialRelease
                EditMaterialRelease(SQL.SelectObject(Of MaterialRelease)(DbColumns.MaterialReleaseNo, ite.RefNo, ""))
            Case EnumSource.MaterialResult
                EditMaterialResult(SQL.SelectObject(Of MaterialResult)(DbColumns.MaterialResultNo, ite.RefNo, ""))
        End Select
    End Sub
    ''' <summary>
    ''' Passes the grid event to the interface method, so the drawing rules live in one place.
    ''' </summary>
    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        CustomDrawCell(sender, e)
    End Sub
    ''' <summary>
    ''' Builds the column set for the current _Types, with one branch per enum value. Each column's
    ''' FieldName and Name are the same DbColumns constant, so lookups by field name in Load and
    ''' RenameColumn find it. Display order follows VisibleIndex rather than the order of the Add
    ''' calls.
    ''' </summary>
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
        If _Types = ItemHistoryType.ItemHistoryAVG Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No", .FieldName = DbColumns.OrderNo, .Name = DbColumns.OrderNo})


                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.RefDate, .Name = DbColumns.RefDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "Sumber", .FieldName = DbColumns.SourceName, .Name = DbColumns.SourceName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "No Invoice", .FieldName = DbColumns.RefID, .Name = DbColumns.RefID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "Detail", .FieldName = DbColumns.RefName, .Name = DbColumns.RefName})
                    ' CustomDrawCell draws this cell blank on opening-balance rows.
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 6, .Caption = "Harga / Unit", .FieldName = DbColumns.BasePrice, .Name = DbColumns.BasePrice})
                    ' CustomDrawCell blanks In or Out when it is zero or negative, so only the
                    ' positive side of a movement shows.
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "In", .FieldName = DbColumns.QtyIn, .Name = DbColumns.QtyIn})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "Out", .FieldName = DbColumns.QtyOut, .Name = DbColumns.QtyOut})
                    ' QtyLeft feeds the Total cell, which CustomDrawCell shows as COGS times
                    ' QtyLeft.
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 9, .Caption = "Sisa", .FieldName = DbColumns.QtyLeft, .Name = DbColumns.QtyLeft})

                    ' COGS is drawn as a plain 0 when it is zero or negative, instead of a
                    ' formatted amount.
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 10, .Caption = "COGS", .FieldName = DbColumns.COGS, .Name = DbColumns.COGS})
                    ' The bound value of Total is not what appears. CustomDrawCell replaces the
                    ' text with COGS times QtyLeft, while sorting and summaries still use the
                    ' stored Total.
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 11, .Caption = "Saldo Akhir", .FieldName = DbColumns.Total, .Name = DbColumns.Total})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 12, .Caption = "Total Balance", .FieldName = DbColumns.TotalBalance, .Name = DbColumns.TotalBalance})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 13, .Caption = "Ket", .FieldName = DbColumns.Remarks, .Name = DbColumns.Remarks})

                End With
            End With
        ElseIf _Types = ItemHistoryType.ItemHistoryPurchase Or _Types = ItemHistoryType.ItemHistoryPurchaseBySupplier Then
            With grid
                With .Columns
                    ' PurchaseID is the document number the user sees. A double click instead
                    ' reads PurchaseNo from the underlying row, which does not need to be a grid
                    ' column.
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No Pembelian", .FieldName = DbColumns.PurchaseID, .Name = DbColumns.PurchaseID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.PurchaseDate, .Name = DbColumns.PurchaseDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "No Produk", .FieldName = DbColumns.ProductID, .Name = DbColumns.ProductID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "Nama Produk", .FieldName = DbColumns.ProductName, .Name = DbColumns.ProductName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "Supplier", .FieldName = DbColumns.SupplierName, .Name = DbColumns.SupplierName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 6, .Caption = "Qty", .FieldName = DbColumns.Qty, .Name = DbColumns.Qty})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "Unit", .FieldName = DbColumns.UnitName, .Name = DbColumns.UnitName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "Harga", .FieldName = DbColumns.Price, .Name = DbColumns.Price})

                End With
            End With
        ElseIf _Types = ItemHistoryType.ItemHistorySales Or _Types = ItemHistoryType.ItemHistorySalesByCustomer Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No Penjualan", .FieldName = DbColumns.SalesID, .Name = DbColumns.SalesID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.SalesDate, .Name = DbColumns.SalesDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "No Produk", .FieldName = DbColumns.ProductID, .Name = DbColumns.ProductID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "Nama Produk", .FieldName = DbColumns.ProductName, .Name = DbColumns.ProductName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 6, .Caption = "Qty", .FieldName = DbColumns.Qty, .Name = DbColumns.Qty})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "Unit", .FieldName = DbColumns.UnitName, .Name = DbColumns.UnitName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "Harga", .FieldName = DbColumns.Price, .Name = DbColumns.Price})

                End With
            End With
        ElseIf _Types = ItemHistoryType.WarehouseHistory Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.RefDate, .Name = DbColumns.RefDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "Sumber", .FieldName = DbColumns.SourceName, .Name = DbColumns.SourceName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "No Produk", .FieldName = DbColumns.ProductID, .Name = DbColumns.ProductID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "Nama Produk", .FieldName = DbColumns.ProductName, .Name = DbColumns.ProductName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 6, .Caption = "No Invoice", .FieldName = DbColumns.RefID, .Name = DbColumns.RefID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "In", .FieldName = DbColumns.QtyIn, .Name = DbColumns.QtyIn})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "Out", .FieldName = DbColumns.QtyOut, .Name = DbColumns.QtyOut})
                End With
            End With
        ElseIf _Types = ItemHistoryType.UnshippingItems Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No Retur Penjualan", .FieldName = DbColumns.SalesID, .Name = DbColumns.SalesID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.SalesDate, .Name = DbColumns.SalesDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "No Produk", .FieldName = DbColumns.ProductID, .Name = DbColumns.ProductID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "Nama Produk", .FieldName = DbColumns.ProductName, .Name = DbColumns.ProductName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 6, .Caption = "Pelanggan", .FieldName = DbColumns.CustomerName, .Name = DbColumns.CustomerName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "Gudang", .FieldName = DbColumns.WarehouseName, .Name = DbColumns.WarehouseName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "Sisa", .FieldName = DbColumns.QtyLeft, .Name = DbColumns.QtyLeft})
                End With
            End With
        ElseIf _Types = ItemHistoryType.UnReceivedItems Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No Pembelian", .FieldName = DbColumns.PurchaseID, .Name = DbColumns.PurchaseID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.PurchaseDate, .Name = DbColumns.PurchaseDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "No Produk", .FieldName = DbColumns.ProductID, .Name = DbColumns.ProductID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "Nama Produk", .FieldName = DbColumns.ProductName, .Name = DbColumns.ProductName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 6, .Caption = "Supplier", .FieldName = DbColumns.SupplierName, .Name = DbColumns.SupplierName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "Gudang", .FieldName = DbColumns.WarehouseName, .Name = DbColumns.WarehouseName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "Sisa", .FieldName = DbColumns.QtyLeft, .Name = DbColumns.QtyLeft})
                End With
            End With
        ElseIf _Types = ItemHistoryType.SNHistoryPurchase Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No Pembelian", .FieldName = DbColumns.PurchaseID, .Name = DbColumns.PurchaseID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.PurchaseDate, .Name = DbColumns.PurchaseDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "SN", .FieldName = DbColumns.ProductSerialNumberID, .Name = DbColumns.ProductSerialNumberID})

                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "No Produk", .FieldName = DbColumns.ProductID, .Name = DbColumns.ProductID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "Nama Produk", .FieldName = DbColumns.ProductName, .Name = DbColumns.ProductName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 6, .Caption = "Supplier", .FieldName = DbColumns.SupplierName, .Name = DbColumns.SupplierName})

                    ' Qty is added before Gudang, but Gudang's lower VisibleIndex places it first
                    ' on screen.
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "Qty", .FieldName = DbColumns.Qty, .Name = DbColumns.Qty})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "Gudang", .FieldName = DbColumns.WarehouseName, .Name = DbColumns.WarehouseName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 9, .Caption = "Harga", .FieldName = DbColumns.Price, .Name = DbColumns.Price})

                End With
            End With
        ElseIf _Types = ItemHistoryType.SNHistorySales Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No Penjualan", .FieldName = DbColumns.SalesID, .Name = DbColumns.SalesID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.SalesDate, .Name = DbColumns.SalesDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "SN", .FieldName = DbColumns.ProductSerialNumberID, .Name = DbColumns.ProductSerialNumberID})

                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "No Produk", .FieldName = DbColumns.ProductID, .Name = DbColumns.ProductID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "Nama Produk", .FieldName = DbColumns.ProductName, .Name = DbColumns.ProductName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 6, .Caption = "Gudang", .FieldName = DbColumns.WarehouseName, .Name = DbColumns.WarehouseName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "Pelanggan", .FieldName = DbColumns.CustomerName, .Name = DbColumns.CustomerName})

                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "Qty", .FieldName = DbColumns.Qty, .Name = DbColumns.Qty})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 9, .Caption = "Harga", .FieldName = DbColumns.Price, .Name = DbColumns.Price})

                End With
            End With
        ElseIf _Types = ItemHistoryType.SNHistoryPurchaseReturn Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No Retur Pembelian", .FieldName = DbColumns.PurchaseReturnID, .Name = DbColumns.PurchaseReturnID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.PurchaseReturnDate, .Name = DbColumns.PurchaseReturnDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "SN", .FieldName = DbColumns.ProductSerialNumberID, .Name = DbColumns.ProductSerialNumberID})

                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "No Produk", .FieldName = DbColumns.ProductID, .Name = DbColumns.ProductID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "Nama Produk", .FieldName = DbColumns.ProductName, .Name = DbColumns.ProductName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "Supplier", .FieldName = DbColumns.SupplierName, .Name = DbColumns.SupplierName})

                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "Qty", .FieldName = DbColumns.Qty, .Name = DbColumns.Qty})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 6, .Caption = "Gudang", .FieldName = DbColumns.WarehouseName, .Name = DbColumns.WarehouseName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 9, .Caption = "Harga", .FieldName = DbColumns.Price, .Name = DbColumns.Price})

                End With
            End With
        ElseIf _Types = ItemHistoryType.SNHistorySalesReturn Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No Retur Penjualan", .FieldName = DbColumns.SalesReturnID, .Name = DbColumns.SalesReturnID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.SalesReturnDate, .Name = DbColumns.SalesReturnDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "SN", .FieldName = DbColumns.ProductSerialNumberID, .Name = DbColumns.ProductSerialNumberID})

                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "No Produk", .FieldName = DbColumns.ProductID, .Name = DbColumns.ProductID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "Nama Produk", .FieldName = DbColumns.ProductName, .Name = DbColumns.ProductName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 6, .Caption = "Gudang", .FieldName = DbColumns.WarehouseName, .Name = DbColumns.WarehouseName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "Pelanggan", .FieldName = DbColumns.CustomerName, .Name = DbColumns.CustomerName})

                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "Qty", .FieldName = DbColumns.Qty, .Name = DbColumns.Qty})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 9, .Caption = "Harga", .FieldName = DbColumns.Price, .Name = DbColumns.Price})

                End With
            End With
        ElseIf _Types = ItemHistoryType.SNHistoryAdjustment Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No Penyesuaian", .FieldName = DbColumns.AdjustmentID, .Name = DbColumns.AdjustmentID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.AdjustmentDate, .Name = DbColumns.AdjustmentDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "Jenis Penyesuaian", .FieldName = DbColumns.IsPositive, .Name = DbColumns.IsPositive})

                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "SN", .FieldName = DbColumns.ProductSerialNumberID, .Name = DbColumns.ProductSerialNumberID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "No Produk", .FieldName = DbColumns.ProductID, .Name = DbColumns.ProductID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 6, .Caption = "Nama Produk", .FieldName = DbColumns.ProductName, .Name = DbColumns.ProductName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "Gudang", .FieldName = DbColumns.WarehouseName, .Name = DbColumns.WarehouseName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "Qty", .FieldName = DbColumns.Qty, .Name = DbColumns.Qty})
                End With
            End With
        ElseIf _Types = ItemHistoryType.SNHistoryWarehouseTransfer Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No Mutasi", .FieldName = DbColumns.WarehouseTransferID, .Name = DbColumns.WarehouseTransferID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.WarehouseTransferDate, .Name = DbColumns.WarehouseTransferDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "Dari Gudang", .FieldName = DbColumns.FromWarehouseName, .Name = DbColumns.FromWarehouseName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "Ke Gudang", .FieldName = DbColumns.ToWarehouseName, .Name = DbColumns.ToWarehouseName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "No Produk", .FieldName = DbColumns.ProductID, .Name = DbColumns.ProductID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "Nama Produk", .FieldName = DbColumns.ProductName, .Name = DbColumns.ProductName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "SN", .FieldName = DbColumns.ProductSerialNumberID, .Name = DbColumns.ProductSerialNumberID})
                End With
            End With
        ElseIf _Types = ItemHistoryType.SNHistory Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No", .FieldName = DbColumns.No, .Name = DbColumns.No})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.RefDate, .Name = DbColumns.RefDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "Keterangan", .FieldName = DbColumns.SourceName, .Name = DbColumns.SourceName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "No Invoice", .FieldName = DbColumns.RefID, .Name = DbColumns.RefID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "Gudang", .FieldName = DbColumns.WarehouseName, .Name = DbColumns.WarehouseName})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 6, .Caption = "In", .FieldName = DbColumns.QtyIn, .Name = DbColumns.QtyIn})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "Out", .FieldName = DbColumns.QtyOut, .Name = DbColumns.QtyOut})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "Sisa", .FieldName = DbColumns.QtyLeft, .Name = DbColumns.QtyLeft})
                End With
            End With
        ElseIf _Types = ItemHistoryType.VoucherHistory Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No", .FieldName = DbColumns.No, .Name = DbColumns.No})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "No Voucher", .FieldName = DbColumns.VoucherID, .Name = DbColumns.VoucherID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "Tanggal", .FieldName = DbColumns.RefDate, .Name = DbColumns.RefDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "Keterangan", .FieldName = DbColumns.SourceName, .Name = DbColumns.SourceName})

                End With
            End With
        ElseIf _Types = ItemHistoryType.ItemHistoryPembayaranByCustomer Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Visible = True, .Caption = "No Pelunasan", .FieldName = DbColumns.CustomerPaymentID, .Name = DbColumns.CustomerPaymentID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Visible = True, .Caption = "No Penjualan", .FieldName = DbColumns.SalesID, .Name = DbColumns.SalesID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Visible = True, .Caption = "Tanggal Pelunasan", .FieldName = DbColumns.CustomerPaymentDate, .Name = DbColumns.CustomerPaymentDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Visible = True, .Caption = "Jumlah Bayar", .FieldName = DbColumns.Amount, .Name = DbColumns.Amount})
                End With
            End With
        ElseIf _Types = ItemHistoryType.ItemHistoryPembayaranBySupplier Then
            With grid
                With .Columns
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Visible = True, .Caption = "No Pembayaran", .FieldName = DbColumns.SupplierPaymentID, .Name = DbColumns.SupplierPaymentID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Visible = True, .Caption = "No Pembelian", .FieldName = DbColumns.PurchaseID, .Name = DbColumns.PurchaseID})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Visible = True, .Caption = "Tanggal Pembayaran", .FieldName = DbColumns.SupplierPaymentDate, .Name = DbColumns.SupplierPaymentDate})
                    .Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Visible = True, .Caption = "Jumlah Bayar", .FieldName = DbColumns.Amount, .Name = DbColumns.Amount})
                End With
            End With
        End If
    End Sub
    ''' <summary>
    ''' Returns no menu item, so this page offers no such entry.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Return Nothing
    End Function
    Public Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub
    ''' <summary>
    ''' Changes only the text drawn in a cell, never the bound value, so sorting, filtering and
    ''' summaries still use the stored numbers. Negative row handles, such as group rows, are
    ''' skipped. A row may arrive as a DataRow, a DataRowView or an ItemHistory object, so it is
    ''' first turned into an ItemHistory. Only ItemHistoryAVG and WarehouseHistory are handled.
    ''' </summary>
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
        If e.RowHandle >= 0 Then

            Dim grid As DevExpress.XtraGrid.Views.Grid.GridView = sender
            Dim row As Object = grid.GetRow(e.RowHandle)
            If row IsNot Nothing Then
                If _Types = ItemHistoryType.ItemHistoryAVG Then
                    Dim p As ItemHistory = Nothing
                    ' DataRow and DataRowView are mapped through LinQDataset.DataRowToObject;
                    ' anything else is taken as an ItemHistory already.
                    If TypeOf row Is DataRow Then
                        p = LinQDataset.DataRowToObject(Of ItemHistory)(row)
                    ElseIf TypeOf row Is DataRowView Then
                        p = LinQDataset.DataRowToObject(Of ItemHistory)(CType(row, DataRowView).Row)
                    Else
                        p = row
                    End If
                    ' A zero or negative In is drawn blank, so an outgoing row shows only its Out
                    ' figure.
                    If e.Column.FieldName = BISFramework.DbColumns.QtyIn Then
                        If p.QtyIn <= 0 Then
                            e.DisplayText = ""
                        End If
                    End If
                    If e.Column.FieldName = BISFramework.DbColumns.QtyOut Then
                        If p.QtyOut <= 0 Then
                            e.DisplayText = ""
                        End If
                    End If
                    ' Total is recomputed for display from the row itself. COGS 1,500 with QtyLeft
                    ' 4 shows 6,000 in CurrencyFormat; QtyLeft 0 or below shows 0 even when COGS
                    ' is set.
                    If e.Column.FieldName = BISFramework.DbColumns.Total Then
                        If p.QtyLeft <= 0 Then
                            e.DisplayText = "0"
                        Else
                            e.DisplayText = (p.COGS * p.QtyLeft).ToString(MySettings.CurrencyFormat)
                        End If
                    End If
                    ' A non-positive COGS shows a plain 0 instead of a formatted amount.
                    If e.Column.FieldName = BISFramework.DbColumns.COGS Then
                        If p.COGS <= 0 Then
                            e.DisplayText = "0"
                        Else
                            e.DisplayText = p.COGS.ToString(MySettings.CurrencyFormat)
                        End If
                    End If
                    ' On opening-balance rows the BasePrice cell is drawn blank whatever it holds;
                    ' the other cells of those rows follow the rules above.
                    If p.SourceNo = EnumSource.OpeningBalance Then
                        If e.Column.FieldName = BISFramework.DbColumns.BasePrice Then
                            e.DisplayText = ""
                        End If
                    End If
                ElseIf _Types = ItemHistoryType.WarehouseHistory Then
                    Dim p As ItemHistory = Nothing
                    If TypeOf row Is DataRow Then
                        p = LinQDataset.DataRowToObject(Of ItemHistory)(row)
                    ElseIf TypeOf row Is DataRowView Then
                        p = LinQDataset.DataRowToObject(Of ItemHistory)(CType(row, DataRowView).Row)
                    Else
                        p = row
                    End If
                    If e.Column.FieldName = BISFramework.DbColumns.QtyIn Then
                        If p.QtyIn <= 0 Then
                            e.DisplayText = ""
                        End If
                    End If
                    If e.Column.FieldName = BISFramework.DbColumns.QtyOut Then
                        If p.QtyOut <= 0 Then
                            e.DisplayText = ""
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected


    End Sub

    ''' <summary>
    ''' The column travels in the item's Tag, and FormatColumn reads it back when the item is
    ''' clicked.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As DevExpress.Utils.Menu.DXMenuItem
        item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        item.Tag = Column
        Return item
    End Function
    ''' <summary>
    ''' Applies the format string returned by FormatColumnResult to the tagged column. The format
    ''' type follows the column's data type: DateTime gives a date format; Int32, Decimal and Byte
    ''' give a numeric one; any other type, Double included, gets FormatType.None.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem
            item = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = item.Tag
            Dim FormatString As String = FormatColumnResult(Column)
            Dim ftype As FormatType = FormatType.None
            If Column.ColumnType Is GetType(DateTime) Then
                ftype = FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Int32) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                ftype = FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = ftype
            Column.DisplayFormat.FormatString = FormatString


            ' Writes the string again through the GridView1 column with the same field name; when
            ' the tagged column belongs to GridView1, this is the same column.
            Me.GridView1.Columns.Item(Column.FieldName).DisplayFormat.FormatString = FormatString

        End If
    End Sub
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

    End Sub
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

    End Sub
    ''' <summary>
    ''' Removes the column carried in the menu item's Tag; a Tag holding Nothing is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem
            item = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = item.Tag
            If Column IsNot Nothing Then
                Me.GridView1.Columns.Remove(Column)

            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same Tag pattern as the format item, wired to RemoveField.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As DevExpress.Utils.Menu.DXMenuItem
        item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        item.Tag = Column
        Return item
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As DevExpress.Utils.Menu.DXMenuItem
        item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        item.Tag = Column
        Return item
    End Function
    ''' <summary>
    ''' Passes the tagged column to BISGlobalFunction.AddUnboundColumn, which adds the column.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    ''' <summary>
    ''' One file name under LayoutFolder serves every history type; Load restores the file whenever
    ''' it exists.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "ItemHistoryAVGTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print

    End Sub
    ''' <summary>
    ''' Sets display formats on whichever known columns this type created. Each block checks first,
    ''' because every branch of AddColumn creates a different subset and Columns.Item gives Nothing
    ''' for a field that is not there. Dates use MySettings.DateFormat; BasePrice and the In and Out
    ''' quantities use DecimalFormat; money uses CurrencyFormat.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If Not (grid.Columns.Item(DbColumns.RefDate) Is Nothing) Then
            grid.Columns.Item(DbColumns.RefDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns.Item(DbColumns.RefDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
        If Not (grid.Columns.Item(DbColumns.BasePrice) Is Nothing) Then
            grid.Columns.Item(DbColumns.BasePrice).DisplayFormat.FormatType = FormatType.Numeric
            grid.Columns.Item(DbColumns.BasePrice).DisplayFormat.FormatString = DecimalFormat
        End If
        If Not (grid.Columns.Item(DbColumns.QtyIn) Is Nothing) Then
            grid.Columns.Item(DbColumns.QtyIn).DisplayFormat.FormatType = FormatType.Numeric
            grid.Columns.Item(DbColumns.QtyIn).DisplayFormat.FormatString = DecimalFormat
        End If
        If Not (grid.Columns.Item(DbColumns.QtyOut) Is Nothing) Then
            grid.Columns.Item(DbColumns.QtyOut).DisplayFormat.FormatType = FormatType.Numeric
            grid.Columns.Item(DbColumns.QtyOut).DisplayFormat.FormatString = DecimalFormat
        End If
        If Not (grid.Columns.Item(DbColumns.QtyLeft) Is Nothing) Then
            grid.Columns.Item(DbColumns.QtyLeft).DisplayFormat.FormatType = FormatType.Numeric
            grid.Columns.Item(DbColumns.QtyLeft).DisplayFormat.FormatString = DecimalFormat
        End If
        If Not (grid.Columns.Item(DbColumns.COGS) Is Nothing) Then
            grid.Columns.Item(DbColumns.COGS).DisplayFormat.FormatType = FormatType.Numeric
            grid.Columns.Item(DbColumns.COGS).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not (grid.Columns.Item(DbColumns.Total) Is Nothing) Then
            grid.Columns.Item(DbColumns.Total).DisplayFormat.FormatType = FormatType.Numeric
            grid.Columns.Item(DbColumns.Total).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not (grid.Columns.Item(DbColumns.TotalBalance) Is Nothing) Then
            grid.Columns.Item(DbColumns.TotalBalance).DisplayFormat.FormatType = FormatType.Numeric
            grid.Columns.Item(DbColumns.TotalBalance).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

        If Not (grid.Columns.Item(DbColumns.PurchaseDate) Is Nothing) Then
            grid.Columns.Item(DbColumns.PurchaseDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns.Item(DbColumns.PurchaseDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
        ' Qty is formatted with CurrencyFormat, not with the DecimalFormat used for the movement
        ' quantities.
        If Not (grid.Columns.Item(DbColumns.Qty) Is Nothing) Then
            grid.Columns.Item(DbColumns.Qty).DisplayFormat.FormatType = FormatType.Numeric
            grid.Columns.Item(DbColumns.Qty).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not (grid.Columns.Item(DbColumns.Price) Is Nothing) Then
            grid.Columns.Item(DbColumns.Price).DisplayFormat.FormatType = FormatType.Numeric
            grid.Columns.Item(DbColumns.Price).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not (grid.Columns.Item(DbColumns.SalesDate) Is Nothing) Then
            grid.Columns.Item(DbColumns.SalesDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns.Item(DbColumns.SalesDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
        If Not (grid.Columns.Item(DbColumns.Price) Is Nothing) Then
            grid.Columns.Item(DbColumns.Price).DisplayFormat.FormatType = FormatType.Numeric
            grid.Columns.Item(DbColumns.Price).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not (grid.Columns.Item(DbColumns.RefDate) Is Nothing) Then
            grid.Columns.Item(DbColumns.RefDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns.Item(DbColumns.RefDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If

        ' QtyLeft is set again, this time to CurrencyFormat; because this assignment comes later,
        ' it is the format that stays.
        If Not (grid.Columns.Item(DbColumns.QtyLeft) Is Nothing) Then
            grid.Columns.Item(DbColumns.QtyLeft).DisplayFormat.FormatType = FormatType.Numeric
            grid.Columns.Item(DbColumns.QtyLeft).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

        If Not (grid.Columns.Item(DbColumns.PurchaseReturnDate) Is Nothing) Then
            grid.Columns.Item(DbColumns.PurchaseReturnDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns.Item(DbColumns.PurchaseReturnDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If

        If Not (grid.Columns.Item(DbColumns.SalesReturnDate) Is Nothing) Then
            grid.Columns.Item(DbColumns.SalesReturnDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns.Item(DbColumns.SalesReturnDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If

        If Not (grid.Columns.Item(DbColumns.AdjustmentDate) Is Nothing) Then
            grid.Columns.Item(DbColumns.AdjustmentDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns.Item(DbColumns.AdjustmentDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If

        If Not (grid.Columns.Item(DbColumns.WarehouseTransferDate) Is Nothing) Then
            grid.Columns.Item(DbColumns.WarehouseTransferDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns.Item(DbColumns.WarehouseTransferDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If

        ' RefDate also gets GlobalModule.DateMask as its in-place editor.
        If Not (grid.Columns.Item(DbColumns.RefDate) Is Nothing) Then
            grid.Columns.Item(DbColumns.RefDate).ColumnEdit = GlobalModule.DateMask
        End If

        ' Payment columns go through FormatGridColumn, which is called for every type; Amount uses
        ' the accounting format.
        FormatGridColumn(grid, DbColumns.Amount, FormatType.Numeric, MySettings.AccountingFormat, Nothing, Nothing)
        FormatGridColumn(grid, DbColumns.CustomerPaymentDate, FormatType.DateTime, MySettings.DateFormat, Nothing, Nothing)
        FormatGridColumn(grid, DbColumns.SupplierPaymentDate, FormatType.DateTime, MySettings.DateFormat, Nothing, Nothing)


    End Sub
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
    End Sub
    ''' <summary>
    ''' GridView1_RowCellClick calls this on every single click, so it acts only on a left-button
    ''' click whose Clicks count is 2. It opens the focused row, not the row in e.RowHandle.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row As Object = GridView1.GetFocusedRow()
                ' Movement rows held as ItemHistory objects go to EdiItemHistory, which chooses
                ' the editor from each row's source.
                If TypeOf row Is ItemHistory Then
                    EdiItemHistory(row)
                Else
                    ' Other rows are DataRowViews over the query's DataTable. The document's
                    ' internal number is read from the underlying row by column name, so the query
                    ' must return PurchaseNo even though no grid column shows it. UnReceivedItems
                    ' and SNHistoryPurchase also open the purchase.
                    If _Types = ItemHistoryType.ItemHistoryPurchase Or _Types = ItemHistoryType.UnReceivedItems Or _Types = ItemHistoryType.SNHistoryPurchase Or _Types = ItemHistoryType.ItemHistoryPurchaseBySupplier Then
                        EditPurchaseForm(SQL.SelectObject(Of Purchase)(DbColumns.PurchaseNo, CType(row, DataRowView).Row.Item(DbColumns.PurchaseNo), ""))
                    ElseIf _Types = ItemHistoryType.ItemHistorySales Or _Types = ItemHistoryType.UnshippingItems Or _Types = ItemHistoryType.SNHistorySales Or _Types = ItemHistoryType.ItemHistorySalesByCustomer Then
                        EditSalesForm(SQL.SelectObject(Of Sales)(DbColumns.SalesNo, CType(row, DataRowView).Row.Item(DbColumns.SalesNo), ""))
                    ElseIf _Types = ItemHistoryType.SNHistoryPurchaseReturn Then
                        EditPurchaseReturnForm(SQL.SelectObject(Of PurchaseReturn)(DbColumns.PurchaseReturnNo, CType(row, DataRowView).Row.Item(DbColumns.PurchaseReturnNo), ""))
                    ElseIf _Types = ItemHistoryType.SNHistorySalesReturn Then
                        EditSalesReturnForm(SQL.SelectObject(Of SalesReturn)(DbColumns.SalesReturnNo, CType(row, DataRowView).Row.Item(DbColumns.SalesReturnNo), ""))
                    ElseIf _Types = ItemHistoryType.SNHistoryAdjustment Then
                        EditAdjustmentForm(SQL.SelectObject(Of Adjustment)(DbColumns.AdjustmentNo, CType(row, DataRowView).Row.Item(DbColumns.AdjustmentNo), ""))
                    ElseIf _Types = ItemHistoryType.SNHistoryWarehouseTransfer Then
                        EditWarehouseTransferForm(SQL.SelectObject(Of WarehouseTransfer)(DbColumns.WarehouseTransferNo, CType(row, DataRowView).Row.Item(DbColumns.WarehouseTransferNo), ""))
                    End If
                End If

            End If
        End If

    End Sub
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
    End Sub
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub Save() Implements TabPageInterface.Save


    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout

    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    Public ReadOnly Property thisModule() As Global.ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get

        End Get
    End Property

    ''' <summary>
    ''' One click event feeds both handlers, and each handler filters on its own; the double-click
    ''' handler uses e.Clicks.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Space-key selection is handled by BISGlobalFunction.SelectCellBySpace.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Recomputes cost of goods for the page's product inside one transaction: it commits only when
    ''' CalculateCOGS returns and rolls back on any exception. With the date filter on, it passes
    ''' the full picker values, time of day included, whereas RefreshData uses whole days. The grid
    ''' is not reloaded here, so new costs appear after the next refresh.
    ''' </summary>
    Private Sub CalcButton_Click(sender As System.Object, e As System.EventArgs) Handles CalcButton.Click
        SetStatusLoading()
        SQL.BeginTransaction()


        Try

            If DateCheckBox.Checked Then
                BISGlobalFunction.CalculateCOGS(_Product, FromDateTimePicker.Value, ToDateTimePicker.Value)
            Else
                BISGlobalFunction.CalculateCOGS(_Product, Nothing, Nothing)
            End If
            SQL.Commit()
        Catch ex As Exception
            ' Rolls back first, then restores the status bar and shows the error; Exit Sub stops
            ' the success message from showing.
            SQL.RollBack()
            SetStatusReady()
            MsgBox(ex.Message)
            Exit Sub
        End Try

        SetStatusReady()
        MsgBox("Selesai")
    End Sub

    Private Sub GridControl1_Click(sender As System.Object, e As System.EventArgs) Handles GridControl1.Click

    End Sub
    Private Sub GridControl1_MouseDoubleClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles GridControl1.MouseDoubleClick

    End Sub
    ''' <summary>
    ''' Loads the rows for the page's history type and its product, supplier, customer, warehouse, serial
    ''' number or voucher, limited to the date range while the date filter is on. Movement histories
    ''' come as ItemHistory lists; the others as DataTables, which RowCellDoubleClick reads through
    ''' DataRowView. A page whose key object is not set yet shows nothing.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Runs only after Load has begun and once the grid has a window handle; earlier calls,
        ' such as picker events during construction, return without touching the data.
        If Not Me.IsFormLoad OrElse Not Me.GridControl1.IsHandleCreated Then Exit Sub
        ' The status is switched only outside initialization, matching the same test before
        ' SetStatusReady at the end.
        If Not IsInitializing Then SetStatusLoading()
        Me.GridView1.OptionsBehavior.AutoPopulateColumns = False
        Dim FromDate As Date? = Nothing
        Dim ToDate As Date? = Nothing
        ' The time of day is dropped. Because DateArgs adds a day to ToDate, a range from the 5th
        ' to the 7th covers every moment of the 7th.
        If Me.DateCheckBox.Checked Then
            FromDate = Me.FromDateTimePicker.Value.Date
            ToDate = Me.ToDateTimePicker.Value.Date
        End If

        ' Each case needs its key object. When that object is Nothing, the DataSource is left as
        ' it was, so the grid keeps whatever was bound before.
        Select Case Me._Types
            Case ItemHistoryType.ItemHistoryAVG
                ' ItemHistoryAVG and WarehouseHistory have their own SQL methods; the other types
                ' go through SelectHistory or SelectTable.
                If Me._Product IsNot Nothing Then Me.GridControl1.DataSource = SQL.SelectAvgHistory(Me._Product.ProductNo, FromDate, ToDate)
            Case ItemHistoryType.WarehouseHistory
                If Me._Warehouse IsNot Nothing Then Me.GridControl1.DataSource = SQL.SelectWarehouseHistory(Me._Warehouse.WarehouseNo.ToString, FromDate, ToDate)
            Case ItemHistoryType.ItemHistoryPurchase, ItemHistoryType.UnReceivedItems
                ' UnReceivedItems shares the purchase-detail query; the last argument adds the
                ' QtyLeft > 0 condition for it alone.
                If Me._Product IsNot Nothing Then Me.GridControl1.DataSource = SelectHistory(Query.EnumSelectInheritType.PurchaseDetailInherit, DbTable.PurchaseDetail & "." & DbColumns.ProductNo, Me._Product.ProductNo, DbColumns.PurchaseDate, FromDate, ToDate, Me._Types = ItemHistoryType.UnReceivedItems)
            Case ItemHistoryType.ItemHistoryPurchaseBySupplier
                ' Key columns are qualified with a table name, here the purchase header's
                ' SupplierNo, so the condition refers to that table's column.
                If Me._Supplier IsNot Nothing Then Me.GridControl1.DataSource = SelectHistory(Query.EnumSelectInheritType.PurchaseDetailInherit, DbTable.Purchase & "." & DbColumns.SupplierNo, Me._Supplier.SupplierNo, DbColumns.PurchaseDate, FromDate, ToDate, False)
            Case ItemHistoryType.ItemHistorySales, ItemHistoryType.UnshippingItems
                If Me._Product IsNot Nothing Then Me.GridControl1.DataSource = SelectHistory(Query.EnumSelectInheritType.SalesDetailInherit, DbTable.SalesDetail & "." & DbColumns.ProductNo, Me._Product.ProductNo, DbColumns.SalesDate, FromDate, ToDate, Me._Types = ItemHistoryType.UnshippingItems)
            Case ItemHistoryType.ItemHistorySalesByCustomer
                If Me._Customer IsNot Nothing Then Me.GridControl1.DataSource = SelectHistory(Query.EnumSelectInheritType.SalesDetailInherit, DbTable.Sales & "." & DbColumns.CustomerNo, Me._Customer.CustomerNo, DbColumns.SalesDate, FromDate, ToDate, False)
            Case ItemHistoryType.ItemHistoryPembayaranByCustomer
                If Me._Customer IsNot Nothing Then Me.GridControl1.DataSource = SelectHistory(Query.EnumSelectInheritType.CustomerPaymentDetailInehrit, DbTable.CustomerPayment & "." & DbColumns.CustomerNo, Me._Customer.CustomerNo, DbColumns.CustomerPaymentDate, FromDate, ToDate, False)
            Case ItemHistoryType.ItemHistoryPembayaranBySupplier
                If Me._Supplier IsNot Nothing Then Me.GridControl1.DataSource = SelectHistory(Query.EnumSelectInheritType.SupplierPaymentDetailInehrit, DbTable.SupplierPayment & "." & DbColumns.SupplierNo, Me._Supplier.SupplierNo, DbColumns.SupplierPaymentDate, FromDate, ToDate, False)
            Case ItemHistoryType.SNHistoryPurchase
                ' The serial-number views filter on the unqualified ProductSerialNumberNo, each
                ' with its own document date column.
                If Me._SN IsNot Nothing Then Me.GridControl1.DataSource = SelectHistory(Query.EnumSelectInheritType.PurchaseSNView, DbColumns.ProductSerialNumberNo, Me._SN.ProductSerialNumberNo, DbColumns.PurchaseDate, FromDate, ToDate, False)
            Case ItemHistoryType.SNHistorySales
                If Me._SN IsNot Nothing Then Me.GridControl1.DataSource = SelectHistory(Query.EnumSelectInheritType.SalesSNView, DbColumns.ProductSerialNumberNo, Me._SN.ProductSerialNumberNo, DbColumns.SalesDate, FromDate, ToDate, False)
            Case ItemHistoryType.SNHistoryPurchaseReturn
                If Me._SN IsNot Nothing Then Me.GridControl1.DataSource = SelectHistory(Query.EnumSelectInheritType.PurchaseReturnSNView, DbColumns.ProductSerialNumberNo, Me._SN.ProductSerialNumberNo, DbColumns.PurchaseReturnDate, FromDate, ToDate, False)
            Case ItemHistoryType.SNHistorySalesReturn
                If Me._SN IsNot Nothing Then Me.GridControl1.DataSource = SelectHistory(Query.EnumSelectInheritType.SalesReturnSNView, DbColumns.ProductSerialNumberNo, Me._SN.ProductSerialNumberNo, DbColumns.SalesReturnDate, FromDate, ToDate, False)
            Case ItemHistoryType.SNHistoryAdjustment
                If Me._SN IsNot Nothing Then Me.GridControl1.DataSource = SelectHistory(Query.EnumSelectInheritType.AdjustmentSNView, DbColumns.ProductSerialNumberNo, Me._SN.ProductSerialNumberNo, DbColumns.AdjustmentDate, FromDate, ToDate, False)
            Case ItemHistoryType.SNHistoryWarehouseTransfer
                If Me._SN IsNot Nothing Then Me.GridControl1.DataSource = SelectHistory(Query.EnumSelectInheritType.WarehouseTransferSNView, DbColumns.ProductSerialNumberNo, Me._SN.ProductSerialNumberNo, DbColumns.WarehouseTransferDate, FromDate, ToDate, False)
            Case ItemHistoryType.SNHistory
                ' SelectTable takes numbered placeholders instead of @p names. With a range, the
                ' condition reads key={0} AND RefDate>={1} AND RefDate<{2}, and DateArgs supplies
                ' the three values in that order; without a range, only {0} and a one-element
                ' array remain.
                If Me._SN IsNot Nothing Then Me.GridControl1.DataSource = SQL.SelectTable(Of SNHistory)(DbColumns.ProductSerialNumberNo & "={0}" & DateRange(DbColumns.RefDate, FromDate, "{1}", "{2}"), DateArgs(Me._SN.ProductSerialNumberNo, FromDate, ToDate))
            Case ItemHistoryType.VoucherHistory
                ' Follows the same pattern for vouchers, turning VoucherNo into a string first.
                If Me._Vouchers IsNot Nothing Then Me.GridControl1.DataSource = SQL.SelectTable(Of VoucherHistory)(DbColumns.VoucherNo & "={0}" & DateRange(DbColumns.RefDate, FromDate, "{1}", "{2}"), DateArgs(Me._Vouchers.VoucherNo.ToString, FromDate, ToDate))
        End Select

        ' Re-applies the text filter to the new rows and refreshes the count.
        Me.QuickFilter()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Rows of one inherit query whose key column holds Value, inside the date range when one is given.
    ''' OnlyLeft keeps the lines with a quantity still left (not yet received or shipped).
    ''' </summary>
    Private Function SelectHistory(ID As Query.EnumSelectInheritType, KeyColumn As String, Value As Object, DateColumn As String, FromDate As Date?, ToDate As Date?, OnlyLeft As Boolean) As DataTable
        ' Builds a parameterised WHERE. With a range it reads KeyColumn=@p0 AND DateColumn>=@p1
        ' AND DateColumn<@p2; without one it stops after @p0.
        Dim where As String = " WHERE " & KeyColumn & "=@p0" & DateRange(DateColumn, FromDate, "@p1", "@p2")
        ' Appended after the date condition, so the two combine: only unshipped or unreceived
        ' lines inside the range remain.
        If OnlyLeft Then where = where & " AND " & DbColumns.QtyLeft & ">0"
        ' Each DateArgs value becomes a SqlParameter named by its position: index 0 is @p0 (the
        ' key as a string), 1 is @p1 and 2 is @p2, which is why DateRange is given those names.
        ' Rows come back ordered by the date column.
        Return SQL.SelectInherit(ID, where & " ORDER BY " & DateColumn, DateArgs(Value.ToString, FromDate, ToDate).Select(Function(v, i) CType(New System.Data.SqlClient.SqlParameter("@p" & i, v), System.Data.Common.DbParameter)).ToList, False)
    End Function

    ''' <summary>
    ''' The date condition on DateColumn, its bounds named FromName and ToName (filled from DateArgs); none without a FromDate.
    ''' </summary>
    Private Function DateRange(DateColumn As String, FromDate As Date?, FromName As String, ToName As String) As String
        ' No FromDate means no date condition at all. ToDate is not checked here because
        ' RefreshData always sets the two together.
        If Not FromDate.HasValue Then Return ""
        ' A half-open range: at or after the first day and before the day after the last, which
        ' DateArgs computes.
        Return " AND " & DateColumn & ">=" & FromName & " AND " & DateColumn & "<" & ToName
    End Function

    ''' <summary>
    ''' The key value, then the first day of the range and the day after its last (whole days).
    ''' </summary>
    Private Function DateArgs(Value As Object, FromDate As Date?, ToDate As Date?) As Object()
        ' Must match DateRange: one value when there is no FromDate, three when there is one.
        ' ToDate must then have a value as well.
        If Not FromDate.HasValue Then Return {Value}
        ' From day 1 to day 31 of a month gives the key, day 1 at midnight, and the first of the
        ' next month at midnight.
        Return {Value, FromDate.Value.Date, ToDate.Value.Date.AddDays(1)}
    End Function
End Class
