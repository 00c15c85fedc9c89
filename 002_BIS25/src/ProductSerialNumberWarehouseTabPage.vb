' Shows serial-numbered product stock by warehouse in a read-only DevExpress grid. Four context
' objects, set through the properties, decide the WHERE clause that RefreshData builds. On load
' the form fetches rows, adds its fixed columns, restores a saved layout or falls back to
' defaults, and then applies date and number formats. The filter box either re-runs the query or
' filters the loaded rows, depending on user settings, and each pass updates the row count in the
' status bar. The menu-item factories store the target column in Tag, and the click handlers read
' it back from there.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.Control
Imports IxroRel
Imports ZENTAVIO.AlriVio

Public Class ProductSerialNumberWarehouseTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' RefreshData checks these four context fields in a fixed order: warehouse, product, serial
    ''' number, warehouse item. The first one that is set decides the filter, and any others are
    ''' ignored.
    ''' </summary>
    Private _WareHouse As ZENTAVIO.Warehouse
    Private _Product As ZENTAVIO.Product
    Private _ProductSN As ZENTAVIO.ProductSerialNumber
    Private _WarehouseItem As ZENTAVIO.WarehouseItem
    ''' <summary>
    ''' The setter reads WarehouseName from the new value to build the tab title, so assigning
    ''' Nothing raises NullReferenceException; the Product and ProductSerialNo setters below work
    ''' the same way.
    ''' </summary>
    Public Property Warehouse As ZENTAVIO.Warehouse
        Set(ByVal value As ZENTAVIO.Warehouse)
            _WareHouse = value
            Me.Text = "Daftar Barang " & _WareHouse.WarehouseName
        End Set
        Get
            Return _WareHouse
        End Get
    End Property
    Public Property Product As ZENTAVIO.Product
        Set(ByVal value As ZENTAVIO.Product)
            _Product = value
            Me.Text = "Gudang Barang " & _Product.ProductName
        End Set
        Get
            Return _Product
        End Get
    End Property
    Public Property ProductSerialNo As ZENTAVIO.ProductSerialNumber
        Set(ByVal value As ZENTAVIO.ProductSerialNumber)
            _ProductSN = value
            Me.Text = "Gudang Barang SN " & _ProductSN.ProductSerialNumberID
        End Set
        Get
            Return _ProductSN
        End Get
    End Property
    ''' <summary>
    ''' Unlike the other setters, this one sets a fixed title and never dereferences the value.
    ''' </summary>
    Public Property WarehouseItem As ZENTAVIO.WarehouseItem
        Set(ByVal value As ZENTAVIO.WarehouseItem)
            _WarehouseItem = value
            Me.Text = "Daftar Barang Gudang"
        End Set
        Get
            Return _WarehouseItem
        End Get
    End Property
    ''' <summary>
    ''' Does nothing until the grid's window handle exists, so calls made before the control is
    ''' created leave the grid unchanged. The loading and ready status markers are skipped while the
    ''' form is initializing.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' With auto-population off, binding a new data source does not create columns; they
            ' come only from AddColumn or a restored layout.
            GridView1.OptionsBehavior.AutoPopulateColumns = False
            Dim Filter As String = ""
            If Not _WareHouse Is Nothing Then
                ' Single quotes are doubled so the value stays inside the SQL string literal. For
                ' example, a warehouse number of AB'1 becomes 'AB''1'.
                Filter = " WHERE " & DbTable.ProductSerialNumberWarehouse & "." & DbColumns.WarehouseNo & "='" & Replace(_WareHouse.WarehouseNo, "'", "''") & "'"
            ElseIf Not _Product Is Nothing Then
                Filter = " WHERE " & DbTable.ProductSerialNumber & "." & DbColumns.ProductNo & "='" & Replace(_Product.ProductNo, "'", "''") & "'"
            ElseIf Not _ProductSN Is Nothing Then
                Filter = " WHERE " & DbTable.ProductSerialNumber & "." & DbColumns.ProductSerialNumberNo & "='" & Replace(_ProductSN.ProductSerialNumberNo, "'", "''") & "'"
            ElseIf Not _WarehouseItem Is Nothing Then
                ' For a warehouse item, both warehouse and product must match, and rows with zero
                ' Qty are dropped. Nonzero negative quantities are still shown.
                Filter = " WHERE " & DbTable.ProductSerialNumberWarehouse & "." & DbColumns.WarehouseNo & "='" & Replace(_WarehouseItem.WarehouseNo, "'", "''") & "' AND " &
                         DbTable.ProductSerialNumber & "." & DbColumns.ProductNo & "='" & Replace(_WarehouseItem.ProductNo, "'", "''") & "' AND " &
                         DbTable.ProductSerialNumber & "." & DbColumns.Qty & "<>0"
            End If
            ' The ORDER BY is always appended. When no context object is set, the query has no
            ' WHERE clause and returns every row sorted by warehouse number.
            Filter &= " ORDER BY " & DbTable.ProductSerialNumberWarehouse & "." & DbColumns.WarehouseNo & " asc"
            GridControl1.DataSource = SQL.SelectInherit(Query.EnumSelectInheritType.ProductSerialNumberWarehouseInherit, Filter, False)
            ' Re-applies the current filter-box text to the new rows and refreshes the count
            ' label.
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub
    ''' <summary>
    ''' When RefreshWhenQuickFilter is on, the database is queried again; otherwise only the rows
    ''' already loaded are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view currently shows after filtering, so the label
        ' tracks the quick filter.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
    End Sub
    ''' <summary>
    ''' Closing the tab disposes the form, so it cannot be shown again after it closes.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    Private Sub MembersTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    ''' <summary>
    ''' Order matters here. Data is bound first, while auto-population is off, then the fixed
    ''' columns are added. A saved layout, if its file exists, then replaces column settings;
    ''' otherwise DefaultHideColumn runs, which is empty here. RenameColumn runs last so the date
    ''' and quantity formats from settings win over whatever the layout stored.
    ''' </summary>
    Private Sub MembersTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalModule.SetFormIcon(Me)
        SetButtonBackColor()
        RefreshData()
        AddColumn(GridView1)
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        GridView1.OptionsBehavior.Editable = False
        ' Multi-select is turned off just below, so the group-row check box has no multi-row
        ' selection to drive.
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
        GridView1.OptionsSelection.MultiSelect = False
        GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        ' Makes SaveLayout persist every column option, not only the layout-related ones, so
        ' RestoreLayout on the next load brings them all back.
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.Appearance.OddRow.BackColor = GlobalModule.TabpageOddRowBackColor
    End Sub

    ''' <summary>
    ''' In press-Enter mode only the Return key starts a search; the TextChanged handler below
    ''' covers the other mode, so each keystroke path triggers Filter exactly once.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
                Filter()
            End If
        End If
    End Sub
    ''' <summary>
    ''' When PressEnterToSearch is off, every text change filters immediately. If
    ''' RefreshWhenQuickFilter is also on, that means one database query per keystroke.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub
    Private Sub SelectAllCheckBox_CheckedChanged(sender As Object, e As EventArgs)
        SelectAll()
    End Sub
    ''' <summary>
    ''' Adds twelve columns at visible indexes 1 through 12. Each FieldName must match a column name
    ''' in the result of the SelectInherit query, or that grid column stays empty.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
        With grid.Columns
            Dim col As New DevExpress.XtraGrid.Columns.GridColumn
            col.VisibleIndex = 1
            col.Caption = "Nama Gudang"
            col.FieldName = DbColumns.WarehouseName
            .Add(col)

            col = New DevExpress.XtraGrid.Columns.GridColumn
            col.VisibleIndex = 2
            col.Caption = "No Produk"
            col.FieldName = DbColumns.ProductID
            .Add(col)

            col = New DevExpress.XtraGrid.Columns.GridColumn
            col.VisibleIndex = 3
            col.Caption = "Nama Produk"
            col.FieldName = DbColumns.ProductName
            .Add(col)

            col = New DevExpress.XtraGrid.Columns.GridColumn
            col.VisibleIndex = 4
            col.Caption = "No Serial"
            col.FieldName = DbColumns.ProductSerialNumberID
            .Add(col)

            col = New DevExpress.XtraGrid.Columns.GridColumn
            col.VisibleIndex = 5
            col.Caption = "Expired Date"
            col.FieldName = DbColumns.ExpiredDate
            .Add(col)

            col = New DevExpress.XtraGrid.Columns.GridColumn
            col.VisibleIndex = 6
            col.Caption = "Qty In Hand"
            col.FieldName = DbColumns.QtyInHand
            .Add(col)

            col = New DevExpress.XtraGrid.Columns.GridColumn
            col.VisibleIndex = 7
            col.Caption = "Qty"
            col.FieldName = DbColumns.Qty
            .Add(col)

            col = New DevExpress.XtraGrid.Columns.GridColumn
            col.VisibleIndex = 8
            col.Caption = "Qty RI"
            col.FieldName = DbColumns.QtyRI
            .Add(col)

            col = New DevExpress.XtraGrid.Columns.GridColumn
            col.VisibleIndex = 9
            col.Caption = "Qty DO"
            col.FieldName = DbColumns.QtyDO
            .Add(col)

            col = New DevExpress.XtraGrid.Columns.GridColumn
            col.VisibleIndex = 10
            col.Caption = "Qty Trf"
            col.FieldName = DbColumns.QtyTrf
            .Add(col)

            col = New DevExpress.XtraGrid.Columns.GridColumn
            col.VisibleIndex = 11
            col.Caption = "Qty Shipping"
            col.FieldName = DbColumns.QtyShipped
            .Add(col)

            col = New DevExpress.XtraGrid.Columns.GridColumn
            col.VisibleIndex = 12
            col.Caption = "Qty Receiving"
            col.FieldName = DbColumns.QtyReceived
            .Add(col)
        End With
    End Sub
    ''' <summary>
    ''' Returns Nothing, so this page offers no item from this factory.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Return Nothing
    End Function

    Public Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    ''' <summary>
    ''' The column travels in the menu item's Tag; FormatColumn reads it back when the item is
    ''' clicked.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim Item As New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        Item.Tag = Column
        Return Item
    End Function

    ''' <summary>
    ''' Gets the format string from FormatColumnResult and picks the format type from the column's
    ''' data type. DateTime maps to DateTime; Integer, Decimal or Byte map to Numeric; any other
    ''' type, such as Double or String, gets None, so the grid applies no typed formatting for it.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            Dim Format As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(DateTime) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or
                    Column.ColumnType Is GetType(Decimal) Or
                    Column.ColumnType Is GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = FormatType
            Column.DisplayFormat.FormatString = Format
            ' Also writes the format to GridView1's column found by the same field name. When the
            ' tagged column is that same object, this assignment repeats the one above.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Format
        End If
    End Sub

    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

    End Sub

    ''' <summary>
    ''' Only removes the column when Tag holds one. A menu item created with a Nothing column does
    ''' nothing when clicked.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the column in Tag for the RemoveField handler wired to this item.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim Item As New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        Item.Tag = Column
        Return Item
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim Item As New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        Item.Tag = Column
        Return Item
    End Function

    ''' <summary>
    ''' Reads the column from the clicked item's Tag and hands it to the shared AddUnboundColumn
    ''' routine.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' The same path is read by the load handler and written by SaveLayout, so the saved layout is
    ''' shared by every instance of this tab.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "ProductSerialNumberWarehouseTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        ' Multi-select is disabled on load, so this normally passes False.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Despite its name, this method only sets display formats. Expiry dates use the DateFormat
    ''' setting and every quantity column uses CurrencyFormat. Looking up a field name the grid
    ''' lacks returns Nothing, so each block is skipped when a restored layout has no such column.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns.Item(DbColumns.ExpiredDate) Is Nothing Then
            grid.Columns.Item(DbColumns.ExpiredDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns.Item(DbColumns.ExpiredDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
        If Not grid.Columns.Item(DbColumns.QtyInHand) Is Nothing Then
            grid.Columns.Item(DbColumns.QtyInHand).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.QtyInHand).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns.Item(DbColumns.Qty) Is Nothing Then
            grid.Columns.Item(DbColumns.Qty).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.Qty).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns.Item(DbColumns.QtyRI) Is Nothing Then
            grid.Columns.Item(DbColumns.QtyRI).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.QtyRI).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns.Item(DbColumns.QtyDO) Is Nothing Then
            grid.Columns.Item(DbColumns.QtyDO).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.QtyDO).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns.Item(DbColumns.QtyTrf) Is Nothing Then
            grid.Columns.Item(DbColumns.QtyTrf).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.QtyTrf).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns.Item(DbColumns.QtyShipped) Is Nothing Then
            grid.Columns.Item(DbColumns.QtyShipped).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.QtyShipped).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns.Item(DbColumns.QtyReceived) Is Nothing Then
            grid.Columns.Item(DbColumns.QtyReceived).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.QtyReceived).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
    End Sub
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
    End Sub

    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
    End Sub

    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
    End Sub
    ''' <summary>
    ''' Writes to LayoutName; the next load restores from this file instead of calling
    ''' DefaultHideColumn.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
        End Get
    End Property

    ''' <summary>
    ''' Hands the key event to SelectCellBySpace for GridView1.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Every key pressed in the grid is forwarded to the shared space-key selection routine.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
End Class
